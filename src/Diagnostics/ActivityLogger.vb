Namespace Diagnostics
Module ActivityLogger
    ''' <summary>
    ''' Appends the error to ErrorLog.txt in the program's folder and, when show is True, shows
    ''' the text in a message box with the given icon. A log file that cannot be written is skipped.
    ''' </summary>
    Public Sub WriteLogEntry(ByVal errNumber As Integer, ByVal text As String, ByVal source As String, ByVal icon As MessageBoxIcon, ByVal show As Boolean)
        Try
            IO.File.AppendAllText(IO.Path.Combine(Application.StartupPath, "ErrorLog.txt"),
                                  Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & errNumber & vbTab & source & vbTab & text & vbCrLf)
        Catch
        End Try
        If show Then MessageBox.Show(text, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, icon)
    End Sub
End Module
End Namespace
