Namespace Environment2
''' <summary>
''' This machine's hardware information, read once when the module is first used. HardwareFlag is
''' "#" once the information was read, and CurrentState is "Nothing" when no reading is under way.
''' </summary>
Module PathHelper
    Public HardwareFlag As String = ""
    Public HardwareInfo1 As String = ""
    Public HardwareInfo2 As String = ""
    Public HardwareInfo3 As String = ""
    Public HardwareInfo4 As String = ""
    Public HardwareInfo5 As String = ""
    Public HardwareInfo6 As String = ""
    Public HardwareInfo7 As String = ""
    Public HardwareInfo8 As String = ""
    Public CurrentState As String = "Reading"
    Public CheckLimitValue As String = ""

    Sub New()
        Try
            HardwareInfo1 = ReadProcFileValue("/proc/cpuinfo", "model name")
            HardwareInfo2 = ReadProcFileValue("/etc/machine-id", "")
            HardwareInfo3 = Environment.MachineName
            HardwareInfo4 = CStr(Environment.ProcessorCount)
            HardwareInfo5 = Environment.OSVersion.VersionString
            HardwareInfo6 = ReadProcFileValue("/proc/meminfo", "MemTotal")
            For Each nic As Net.NetworkInformation.NetworkInterface In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If nic.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Loopback Then
                    HardwareInfo7 = nic.GetPhysicalAddress().ToString()
                    Exit For
                End If
            Next
            HardwareInfo8 = CStr(New IO.DriveInfo(IO.Path.GetPathRoot(Application.StartupPath)).TotalSize)
            HardwareFlag = "#"
        Catch
        End Try
        CurrentState = "Nothing"
    End Sub
    ''' <summary>
    ''' The folder that the data-file dialogs open in: the program's Data folder, made first when
    ''' createIfMissing is True (a dialog that saves a new file).
    ''' </summary>
    Public Function GetDirectory(ByVal createIfMissing As Boolean) As String
        Dim folder As String = IO.Path.Combine(Application.StartupPath, "Data")
        If createIfMissing AndAlso Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>The type of the drive that a path ("E:") lies on: 2 removable, 3 fixed, 4 network, 5 CD (IO.DriveType).</summary>
    Public Function GetDriveType(ByVal path As String) As Integer
        Return CInt(New IO.DriveInfo(path).DriveType)
    End Function
    ''' <summary>The text after the first "name:" line of the file, or its first line when name is "".</summary>
    Private Function ReadProcFileValue(ByVal path As String, ByVal name As String) As String
        If Not IO.File.Exists(path) Then Return ""
        For Each line As String In IO.File.ReadAllLines(path)
            If name.Length = 0 Then Return line.Trim()
            If line.StartsWith(name) AndAlso line.Contains(":") Then Return line.Substring(line.IndexOf(":") + 1).Trim()
        Next
        Return ""
    End Function
End Module
End Namespace
