Imports System.IO
Imports StringResources

Namespace FileAndText
Module FileHelper
    Public Function TruncateAfterLastSeparator(ByVal sPath As String) As String
        Dim sTemp As String

        sTemp = sPath.Replace(StringTable.GetString(8830), StringTable.GetString(8836))
        ' InStrRev is 1-based, so subtracting 1 gives the length before the last separator. With
        ' no separator the result is an empty string.
        sTemp = sTemp.Substring(0, Math.Max(0, InStrRev(sTemp, StringTable.GetString(8842)) - 1))
        Return sTemp
    End Function
    Public Function GetLastPathSegment(ByVal sPath As String) As String
        Dim sTemp As String

        sTemp = sPath.Replace(StringTable.GetString(8848), StringTable.GetString(8854))
        ' The 1-based position, used as a 0-based start, lands just past the separator. For a
        ' 7-character path with the separator at 2 this is Substring(2, 5). With no separator the
        ' whole string comes back.
        sTemp = sTemp.Substring(InStrRev(sTemp, StringTable.GetString(8860)), sTemp.Length - InStrRev(sTemp, StringTable.GetString(8866)))
        Return sTemp
    End Function
    Public Function GetLastSegmentOrEmpty(ByVal sPath As String) As String
        Dim sTemp As String

        sTemp = sPath.Replace(StringTable.GetString(8872), StringTable.GetString(8878))
        sTemp = sTemp.Substring(InStrRev(sTemp, StringTable.GetString(8884)), sTemp.Length - InStrRev(sTemp, StringTable.GetString(8890)))

        ' A segment that contains this resource string is treated as having no last segment.
        If InStr(sTemp, StringTable.GetString(8896)) > 0 Then sTemp = ""
        Return (sTemp)
    End Function
    Public Function HasNoForbiddenChars(ByVal piSrc As String) As Boolean
        Dim lLen As Long

        ' An empty string counts as failing the check. A Nothing argument throws here.
        If piSrc.Length <= 0 Then Return False
        For lLen = 1 To piSrc.Length
            If InStr(StringTable.GetString(8902), Mid(piSrc, lLen, 1)) > 0 Then Return False
        Next lLen
        Return True
    End Function
    Public Function FileExists(ByVal sPath As String) As Boolean
        Dim fi As FileInfo

        If sPath.Length <= 0 Then Return False
        fi = New FileInfo(sPath)
        Return fi.Exists
    End Function
    Public Function DirectoryExists(ByVal sPath As String) As Boolean
        Dim dir As DirectoryInfo

        If sPath.Length <= 0 Then Return False
        dir = New DirectoryInfo(sPath)
        Return dir.Exists
    End Function
    Public Function ReadFileBytes(ByVal sPath As String) As Byte()
        Dim stream As FileStream = Nothing
        Dim bytes() As Byte

        Try
            stream = New FileStream(sPath, FileMode.Open, FileAccess.Read)
            ' The VB bound is the upper index, so it is the file length minus one.
            bytes = New Byte(stream.Length - 1) {}
            stream.Read(bytes, 0, stream.Length)
            stream.Close()

            Return bytes
        Catch ex As Exception
            ' A file that cannot be read is the caller's error, not data.
            Throw
        Finally
            If stream IsNot Nothing Then stream.Close()
        End Try
    End Function

    Public Function WriteFileBytes(ByVal sPath As String, ByVal pBytes() As Byte) As Boolean
        Dim stream As FileStream
        Try
            ' File.Create replaces an existing file. The buffer size is at least 1, so an empty
            ' array writes an empty file.
            stream = File.Create(sPath, Math.Max(1, pBytes.Length))
            stream.Write(pBytes, 0, pBytes.Length)
            stream.Close()

            Return True
        Catch
            Return False
        End Try
    End Function
    Public Function GetFileSize(ByVal sFile As String) As Integer
        Dim f As FileInfo

        Try
            f = New FileInfo(sFile)
            ' A missing file, or a length above Integer.MaxValue (CInt overflow), is caught and
            ' returns 0.
            Return CInt(f.Length)
        Catch
            Return 0
        End Try
    End Function
End Module
End Namespace
