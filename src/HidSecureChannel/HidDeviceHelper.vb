' Finds a USB HID key through Windows SetupAPI, exchanges HID feature reports with it, and builds
' a challenge-response check on top of that. FindDevice lists the HID interfaces that are present
' and counts those whose vendor and product IDs match. OpenDevice turns an empty path (first
' match) or an explicit path into a read/write handle. Most private command routines open the
' device, send a report whose byte 1 is a command code, read a reply report, close the handle and
' map failures to negative codes. The public device wrappers hold a system-wide named semaphore
' around these routines. EncipherBlock, DecipherBlock and the hex helpers are a local 64-bit block
' cipher that VerifyDevice compares against encryption done by the key itself.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Security.Cryptography

Namespace HidSecureChannel
Friend Module HidDeviceHelper

    ''' <summary>
    ''' FindDevice compares these two IDs against the HidD_GetAttributes result. They are stored as
    ''' signed 16-bit values, so an ID above 32767 is written as a negative number with the same
    ''' bits.
    ''' </summary>
    Private Const HID_VENDOR_ID As Short = 13961
    Private Const HID_PRODUCT_ID As Short = -30878
    Private Const DIGCF_PRESENT As Short = 2
    Private Const DIGCF_DEVICEINTERFACE As Short = 16
    ''' <summary>
    ''' Compared with 32-bit handles from SetupDiGetClassDevs and CreateFile. The Short -1 widens to
    ''' Integer -1, the all-ones handle value.
    ''' </summary>
    Private Const INVALID_HANDLE_VALUE As Short = -1
    ''' <summary>
    ''' FindDevice checks this after each enumeration call to end the interface loop.
    ''' </summary>
    Private Const ERROR_NO_MORE_ITEMS As Short = 259
    ''' <summary>
    ''' An unsuffixed hex literal that fits in 32 bits is an Integer, so this value is negative with
    ''' only the top bit set. OpenDevice ORs it with GENERIC_WRITE to ask for read and write access.
    ''' </summary>
    Private Const GENERIC_READ As Integer = &H80000000
    Private Const GENERIC_WRITE As Integer = &H40000000
    Private Const FILE_SHARE_READ As Short = 1
    Private Const FILE_SHARE_WRITE As Short = 2
    Private Const OPEN_EXISTING As Short = 3
    Private Const FILE_ATTRIBUTE_NORMAL As Short = 128
    ''' <summary>
    ''' Widened to Integer -1 when passed to WaitForSingleObject, which makes each wrapper wait with
    ''' no timeout until it gets the semaphore.
    ''' </summary>
    Private Const INFINITE As Short = -1
    ''' <summary>
    ''' Highest end offset the data range checks allow. The password blocks at &amp;H1F0 and
    ''' &amp;H1F8 lie past it, so only WriteSecureBlockA/B reach them.
    ''' </summary>
    Private Const MAX_OFFSET As Short = 495

    ''' <summary>
    ''' Three declarations of RtlMoveMemory that differ only in marshalling. The first copies
    ''' between byte arrays. The second copies from the ANSI copy of a .NET string into bytes. The
    ''' third copies bytes into a StringBuilder's native ANSI buffer.
    ''' </summary>
    Private Declare Sub CopyMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Byte, ByRef source As Byte, ByVal length As Integer)
    Private Declare Sub CopyMemoryFromString Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Byte, ByVal source As String, ByVal length As Integer)
    Private Declare Sub CopyMemoryToBuilder Lib "kernel32.dll" Alias "RtlMoveMemory" (ByVal destination As System.Text.StringBuilder, ByRef source As Byte, ByVal length As Integer)

    ''' <summary>
    ''' Receives vendor and product IDs from HidD_GetAttributes. FindDevice reads only VendorId and
    ''' ProductId.
    ''' </summary>
    Private Structure HidAttributes
        Public Size As Integer
        Public VendorId As Short
        Public ProductId As Short
        Public VersionNumber As Short
    End Structure

    ''' <summary>
    ''' A GUID kept as 16 raw bytes. HidD_GetHidGuid fills it, and the same value is then the
    ''' interface-class filter for both SetupDi calls.
    ''' </summary>
    Private Structure DeviceGuid
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public Data1() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public Data2() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public Data3() As Byte
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public Data4() As Byte
    End Structure

    ''' <summary>
    ''' Filled by HidP_GetCaps. Only FeatureReportByteLength is read; it sets the byte count of
    ''' every feature report sent or received.
    ''' </summary>
    Private Structure HidCapabilities
        Public Usage As Short
        Public UsagePage As Short
        Public InputReportByteLength As Short
        Public OutputReportByteLength As Short
        Public FeatureReportByteLength As Short
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)> Public Reserved() As Short
        Public NumberLinkCollectionNodes As Short
        Public NumberInputButtonCaps As Short
        Public NumberInputValueCaps As Short
        Public NumberInputDataIndices As Short
        Public NumberOutputButtonCaps As Short
        Public NumberOutputValueCaps As Short
        Public NumberOutputDataIndices As Short
        Public NumberFeatureButtonCaps As Short
        Public NumberFeatureValueCaps As Short
        Public NumberFeatureDataIndices As Short
    End Structure

    ''' <summary>
    ''' Fixed-size path buffer for SetupDiGetDeviceInterfaceDetailA. FindDevice turns DevicePath
    ''' into a string with New String(chars).
    ''' </summary>
    Private Structure DeviceInterfaceDetailData
        Public Size As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=255)> Public DevicePath() As Char
    End Structure

    ''' <summary>
    ''' Size must hold the structure length before enumeration starts; FindDevice sets it with Len.
    ''' </summary>
    Private Structure DeviceInterfaceData
        Public Size As Integer
        Public InterfaceClassGuid As DeviceGuid
        Public Flags As Integer
        Public Reserved As Integer
    End Structure

    Private Structure DeviceInterfaceRecord
        Public Size As Integer
        Public InterfaceClassGuid As DeviceGuid
        Public Flags As Integer
        Public Reserved As Integer
    End Structure


    Private Declare Function HidD_GetAttributes Lib "HID.dll" Alias "HidD_GetAttributes" (ByVal hidDeviceObject As Integer, ByRef attributes As HidAttributes) As Boolean
    Private Declare Function HidD_GetHidGuid Lib "HID.dll" Alias "HidD_GetHidGuid" (ByRef hidGuid As DeviceGuid) As Integer
    Private Declare Function HidD_GetPreparsedData Lib "HID.dll" Alias "HidD_GetPreparsedData" (ByVal hidDeviceObject As Integer, ByRef preparsedData As Integer) As Boolean
    Private Declare Function HidP_GetCaps Lib "HID.dll" Alias "HidP_GetCaps" (ByVal preparsedData As Integer, ByRef capabilities As HidCapabilities) As Integer
    Private Declare Function HidD_FreePreparsedData Lib "HID.dll" Alias "HidD_FreePreparsedData" (ByVal preparsedData As Integer) As Boolean
    Private Declare Function HidD_SetFeature Lib "HID.dll" Alias "HidD_SetFeature" (ByVal hidDeviceObject As Integer, ByRef reportBuffer As Byte, ByVal reportBufferLength As Integer) As Boolean
    Private Declare Function HidD_GetFeature Lib "HID.dll" Alias "HidD_GetFeature" (ByVal hidDeviceObject As Integer, ByRef reportBuffer As Byte, ByVal reportBufferLength As Integer) As Boolean
    ''' <summary>
    ''' The ANSI entry points (A suffix) are used for the class list, the detail query and
    ''' CreateFile, so device paths move between the calls as ANSI text.
    ''' </summary>
    Private Declare Function SetupDiGetClassDevs Lib "SetupApi.dll" Alias "SetupDiGetClassDevsA" (ByRef classGuid As DeviceGuid, ByVal enumerator As Integer, ByVal hwndParent As Integer, ByVal flags As Integer) As Integer
    Private Declare Function SetupDiDestroyDeviceInfoList Lib "SetupApi.dll" Alias "SetupDiDestroyDeviceInfoList" (ByVal deviceInfoSet As Integer) As Boolean
    Private Declare Function SetupDiGetDeviceInterfaceDetail Lib "SetupApi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" (ByVal deviceInfoSet As Integer, ByRef deviceInterfaceData As DeviceInterfaceData, ByRef deviceInterfaceDetailData As DeviceInterfaceDetailData, ByVal deviceInterfaceDetailDataSize As Integer, ByRef requiredSize As Integer, ByVal deviceInfoData As Integer) As Boolean
    Private Declare Function SetupDiEnumDeviceInterfaces Lib "SetupApi.dll" Alias "SetupDiEnumDeviceInterfaces" (ByVal deviceInfoSet As Integer, ByVal deviceInfoData As Integer, ByRef interfaceClassGuid As DeviceGuid, ByVal memberIndex As Integer, ByRef deviceInterfaceData As DeviceInterfaceData) As Boolean
    Private Declare Function CreateFile Lib "kernel32.dll" Alias "CreateFileA" (ByVal fileName As String, ByVal desiredAccess As Integer, ByVal shareMode As Integer, ByVal securityAttributes As Integer, ByVal creationDisposition As Integer, ByVal flagsAndAttributes As Integer, ByVal templateFile As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32.dll" Alias "CloseHandle" (ByVal handle As Integer) As Integer
    Private Declare Function GetLastError Lib "kernel32.dll" Alias "GetLastError" () As Integer
    Private Declare Function lstrcpy Lib "kernel32.dll" Alias "lstrcpyA" (ByVal destination As String, ByRef source As Byte) As Integer
    ''' <summary>
    ''' With a name, CreateSemaphore opens the existing object if another process has already
    ''' created it. Every wrapper therefore shares one semaphore with a maximum count of 1.
    ''' </summary>
    Private Declare Function CreateSemaphore Lib "kernel32.dll" Alias "CreateSemaphoreA" (ByVal semaphoreAttributes As Integer, ByVal initialCount As Integer, ByVal maximumCount As Integer, ByVal name As String) As Integer
    Private Declare Function WaitForSingleObject Lib "kernel32.dll" Alias "WaitForSingleObject" (ByVal handle As Integer, ByVal milliseconds As Integer) As Integer
    Private Declare Function ReleaseSemaphore Lib "kernel32.dll" (ByVal semaphore As Integer, ByVal releaseCount As Integer, ByRef previousCount As Integer) As Integer
    ''' <summary>
    ''' Returns the byte length of the ANSI conversion of a string. EncryptHex, WriteSecureString
    ''' and ReadEncryptedHex use it to size buffers for the CopyMemoryFromString copies.
    ''' </summary>
    Public Declare Function LstrlenA Lib "kernel32.dll" Alias "lstrlenA" (ByVal text As String) As Integer

    ''' <summary>
    ''' Returns True as soon as any of the first three matching keys passes two steps. First, its
    ''' readable storage must contain the marker for that slot. Second, its encryption of a fresh
    ''' random challenge must equal the local EncipherBlock result under verifyKey. If no key
    ''' passes, it returns False.
    ''' </summary>
    Public Function VerifyDevice() As Boolean
        Dim devicePath, deviceData, challenge As String
        Dim devicePassword, verifyKey As String

        ' ReadSecureString gets characters 0-7 of this string as pwd1 and characters 8-15 as pwd2.
        ' The string must therefore have at least 16 characters, or Substring throws.
        devicePassword = "YOUR_DONGLE_PASSWORD"
        ' Hex key for the local EncipherBlock path. The final comparison can only match if the key
        ' inside the device encrypts the same way.
        verifyKey = "YOUR_HEX_KEY"
        devicePath = ""
        deviceData = ""
        ' A 19-digit decimal challenge. With its terminator it makes 20 bytes. EncryptHex and
        ' ReadEncryptedHex each encipher bytes 0-7 and 8-15, keep bytes 16-19 as they are, and
        ' give 40 hex characters.
        challenge = RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit()
        ' Slot 0: get the path of the first matching key, then read 100 bytes from storage offset
        ' 0 with the two password halves.
        If (GetDevicePathLocked(0, devicePath) = 0) Then
            If (ReadSecureString(deviceData, 0, 100, devicePassword.Substring(0, 8), devicePassword.Substring(8, 8), devicePath) = 0) Then
                ' InStr with CompareMethod.Text ignores case. A result of 0 means the marker is
                ' absent, so this slot is skipped.
                If (InStr(deviceData, "HID", CompareMethod.Text) > 0) Then
                    ' deviceData is reused here. It now receives the device's hex encryption of
                    ' the challenge, replacing the storage text read above.
                    If (ReadEncryptedHex(challenge, deviceData, devicePath) = 0) Then
                        If (EncryptHex(challenge, verifyKey) = deviceData) Then
                            Return True
                        End If
                    End If
                End If
            End If
        End If
        ' The same steps for the second matching key, with a different marker.
        If (GetDevicePathLocked(1, devicePath) = 0) Then
            If (ReadSecureString(deviceData, 0, 100, devicePassword.Substring(0, 8), devicePassword.Substring(8, 8), devicePath) = 0) Then
                If (InStr(deviceData, "PID_2A24", CompareMethod.Text) > 0) Then
                    If (ReadEncryptedHex(challenge, deviceData, devicePath) = 0) Then
                        If (EncryptHex(challenge, verifyKey) = deviceData) Then
                            Return True
                        End If
                    End If
                End If
            End If
        End If
        ' The same steps for the third matching key, with its own marker.
        If (GetDevicePathLocked(2, devicePath) = 0) Then
            If (ReadSecureString(deviceData, 0, 100, devicePassword.Substring(0, 8), devicePassword.Substring(8, 8), devicePath) = 0) Then
                If (InStr(deviceData, "CAM24E64", CompareMethod.Text) > 0) Then
                    If (ReadEncryptedHex(challenge, deviceData, devicePath) = 0) Then
                        If (EncryptHex(challenge, verifyKey) = deviceData) Then
                            Return True
                        End If
                    End If
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Gets one byte from a cryptographic RNG and returns its value mod 10 as a one-character
    ''' string. For example, byte 237 gives "7". A new generator is created and disposed for each
    ''' digit.
    ''' </summary>
    Private Function RandomDigit() As String
        Dim randomBytes(0) As Byte
        Using generator As RandomNumberGenerator = RandomNumberGenerator.Create()
            generator.GetBytes(randomBytes)
        End Using
        Return CStr(randomBytes(0) Mod 10)
    End Function

    ''' <summary>
    ''' Parses a hex string by walking from the last character to the first, multiplying the place
    ''' value by 16 at each step. Example: "1F" gives F at place 1 = 15, then 1 at place 16 = 16,
    ''' total 31. Case is ignored because of UCase. Callers always pass two-character pairs.
    ''' </summary>
    Private Function HexToInt(ByVal StrIn As String) As Integer

        Dim sTemp As String
        Dim iAns, i As Integer
        Dim iTempByte, iMul As Integer
        sTemp = UCase(StrIn)
        Dim S As String


        S = "0123456789ABCDEF"

        iMul = 1
        iAns = 0
        For i = sTemp.Length To 1 Step -1
            Dim strTmp As String
            strTmp = Mid(sTemp, i, 1)
            iTempByte = 0

            ' Scans the whole 16-character table. A character not found in it keeps iTempByte at
            ' 0, so "G5" parses as 5.
            For x = 1 To 16
                If (strTmp = Mid(S, x, 1)) Then
                    iTempByte = (x - 1)
                End If
            Next
            iAns = iAns + (iTempByte * iMul)
            iMul = iMul * 16
        Next
        HexToInt = iAns
    End Function
    ''' <summary>
    ''' Enciphers one 8-byte block with a 128-bit key given as 32 hex digits. It runs 32 rounds, and
    ''' each round adds the constant delta to a running sum and updates the two 32-bit halves in
    ''' turn. myContext must have at least 8 bytes, and outBuff receives 8.
    ''' </summary>
    Public Sub EncipherBlock(ByVal myContext() As Byte, ByRef outBuff() As Byte, ByVal vKeyString As String)
        Dim delta As UInt32
        Dim TempY(0 To 16) As UInt32
        Dim Q, Ldy, Rdy As Integer
        Dim Sum As ULong
        Dim tmpNum As Integer
        Dim sHexStr As String

        delta = &H9E3779B9UI

        Sum = 0
        ' Each pair of hex digits becomes one key byte in TempY. A key shorter than 32 digits
        ' leaves the later key bytes at 0.
        Ldy = vKeyString.Length
        Q = 0
        For tmpNum = 1 To Ldy Step 2
            sHexStr = vKeyString.Substring(tmpNum - 1, 2)
            TempY(Q) = HexToInt(sHexStr)
            Q = Q + 1
        Next

        Dim RDValueL, RDValueR As UInt32
        RDValueL = 0
        RDValueR = 0
        Dim miX1, miX2 As UInt32
        miX1 = 0
        miX2 = 0


        ' Packs key bytes little-endian into four 32-bit words. Example: bytes 01 02 03 04 give
        ' RDValueL = &H04030201. Bytes 4-7, 8-11 and 12-15 go into RDValueR, miX1 and miX2.
        For Rdy = 0 To 3
            RDValueL = (TempY(Rdy) << (Rdy * 8)) Or RDValueL
            RDValueR = (TempY(Rdy + 4) << (Rdy * 8)) Or RDValueR
            miX1 = (TempY(Rdy + 8) << (Rdy * 8)) Or miX1
            miX2 = (TempY(Rdy + 12) << (Rdy * 8)) Or miX2
        Next

        Dim TmpBuffL, TmpBuffR As UInt32
        TmpBuffL = 0
        TmpBuffR = 0
        Dim Tmp1 As UInt32
        ' The data block is packed little-endian the same way: bytes 0-3 form the left word and
        ' bytes 4-7 form the right word.
        For Rdy = 0 To 3
            Tmp1 = myContext(Rdy)
            TmpBuffL = (Tmp1 << (Rdy * 8)) Or TmpBuffL
            Tmp1 = myContext(Rdy + 4)
            TmpBuffR = (Tmp1 << (Rdy * 8)) Or TmpBuffR
        Next

        Dim TmpL, TmpR As ULong
        For Q = 32 To 1 Step -1
            ' Sum grows by delta before each round, so round n uses n times delta. It is reduced
            ' to 32 bits where it meets the data below.
            Sum = delta + Sum
            ' Left-half update: ((R shl 4) + RDValueL) xor (R + Sum) xor ((R shr 5) + RDValueR),
            ' added to L.
            TmpL = (TmpBuffR << 4 And &HFFFFFFFF)
            TmpL = (TmpL + RDValueL) And &HFFFFFFFF
            TmpR = (TmpBuffR + Sum) And &HFFFFFFFF
            TmpL = (TmpL Xor TmpR) And &HFFFFFFFF
            TmpR = (TmpBuffR >> 5 And &HFFFFFFFF)
            TmpR = (TmpR + RDValueR) And &HFFFFFFFF
            TmpL = (TmpL Xor TmpR) And &HFFFFFFFF
            TmpL = (TmpL + TmpBuffL) And &HFFFFFFFF
            TmpBuffL = TmpL And &HFFFFFFFFUL
            ' Right-half update. It uses the new left word with miX1 and miX2, and the result is
            ' added to R.
            TmpL = (TmpBuffL << 4 And &HFFFFFFFF)
            TmpL = (TmpL + miX1) And &HFFFFFFFF
            TmpR = (TmpBuffL + Sum) And &HFFFFFFFF
            TmpL = (TmpL Xor TmpR) And &HFFFFFFFF
            TmpR = (TmpBuffL >> 5 And &HFFFFFFFF)
            TmpR = (TmpR + miX2) And &HFFFFFFFF
            TmpL = (TmpL Xor TmpR) And &HFFFFFFFF
            TmpL = (TmpBuffR + TmpL) And &HFFFFFFFF
            TmpBuffR = TmpL And &HFFFFFFFFUL
        Next

        ' Unpacks both words little-endian into outBuff, so EncipherBlock and DecipherBlock agree
        ' on byte order.
        For Q = 0 To 3
            outBuff(Q) = (TmpBuffL >> (Q * 8)) And &HFF&
            outBuff(Q + 4) = (TmpBuffR >> (Q * 8)) And &HFF&
        Next

    End Sub
    ''' <summary>
    ''' Inverse of EncipherBlock under the same key and byte layout. It starts from the final round
    ''' sum, undoes each round in reverse order, and steps the sum back by delta each time.
    ''' </summary>
    Public Sub DecipherBlock(ByVal myContext() As Byte, ByRef outBuff() As Byte, ByVal vKeyString As String)
        Dim delta As UInt32
        Dim TempY(0 To 16) As UInt32
        Dim Q, Ldy, Rdy As Integer
        Dim Sum As Long
        Dim tmpNum As Integer
        Dim sHexStr As String

        delta = &H9E3779B9UI

        ' Equals 32 times delta modulo 2^32: &H9E3779B9 * 32 = &H13C6EF3720, and the low 32 bits
        ' are &HC6EF3720. This is the sum EncipherBlock reaches in its last round.
        Sum = &HC6EF3720L
        Ldy = vKeyString.Length
        Q = 0
        For tmpNum = 1 To Ldy Step 2
            sHexStr = Mid(vKeyString, tmpNum, 2)
            TempY(Q) = HexToInt(sHexStr)
            Q = Q + 1
        Next

        Dim RDValueL, RDValueR As UInt32
        RDValueL = 0
        RDValueR = 0
        Dim miX1, miX2 As UInt32
        miX1 = 0
        miX2 = 0


        For Rdy = 0 To 3
            RDValueL = (TempY(Rdy) << (Rdy * 8)) Or RDValueL
            RDValueR = (TempY(Rdy + 4) << (Rdy * 8)) Or RDValueR
            miX1 = (TempY(Rdy + 8) << (Rdy * 8)) Or miX1
            miX2 = (TempY(Rdy + 12) << (Rdy * 8)) Or miX2
        Next

        Dim TmpBuffL, TmpBuffR As UInt32
        TmpBuffL = 0
        TmpBuffR = 0
        Dim Tmp1 As UInt32
        For Rdy = 0 To 3
            Tmp1 = myContext(Rdy)
            TmpBuffL = (Tmp1 << (Rdy * 8)) Or TmpBuffL
            Tmp1 = myContext(Rdy + 4)
            TmpBuffR = (Tmp1 << (Rdy * 8)) Or TmpBuffR
        Next

        Dim TmpL, TmpR As Long
        ' Each pass undoes the right-half update first, then the left-half update, which is the
        ' reverse of their order in EncipherBlock.
        For Q = 32 To 1 Step -1
            TmpL = (TmpBuffL << 4 And &HFFFFFFFF)
            TmpL = (TmpL + miX1) And &HFFFFFFFF
            TmpR = (TmpBuffL + Sum) And &HFFFFFFFF
            TmpL = (TmpL Xor TmpR) And &HFFFFFFFF
            TmpR = (TmpBuffL >> 5 And &HFFFFFFFF)
            TmpR = (TmpR + miX2) And &HFFFFFFFF
            TmpL = (TmpL Xor TmpR) And &HFFFFFFFF
            TmpR = TmpBuffR
            ' The halves are worked in Long so subtraction can go below zero. The Long mask at the
            ' following store wraps the result into 32 bits, so 5 - 7 is stored as 4294967294.
            TmpL = (TmpR - TmpL) And &HFFFFFFFF
            TmpBuffR = TmpL And &HFFFFFFFFL
            TmpL = (TmpBuffR << 4 And &HFFFFFFFF)
            TmpL = (TmpL + RDValueL) And &HFFFFFFFF
            TmpR = (TmpBuffR + Sum) And &HFFFFFFFF
            TmpL = (TmpL Xor TmpR) And &HFFFFFFFF
            TmpR = (TmpBuffR >> 5 And &HFFFFFFFF)
            TmpR = (TmpR + RDValueR) And &HFFFFFFFF
            TmpL = (TmpL Xor TmpR) And &HFFFFFFFF
            TmpR = TmpBuffL
            TmpL = (TmpR - TmpL) And &HFFFFFFFF
            TmpBuffL = TmpL And &HFFFFFFFFL
            TmpL = Sum
            TmpR = delta
            ' Steps the sum back by delta. After 32 passes it returns to 0, matching
            ' EncipherBlock's start.
            Sum = (TmpL - TmpR) And &HFFFFFFFF
        Next
        For Q = 0 To 3
            outBuff(Q) = (TmpBuffL >> (Q * 8)) And &HFF&
            outBuff(Q + 4) = (TmpBuffR >> (Q * 8)) And &HFF&
        Next

    End Sub
    ''' <summary>
    ''' Enciphers an ANSI string's bytes plus its terminator in 8-byte blocks and returns the whole
    ''' buffer as uppercase hex. Buffers shorter than 8 bytes are padded with zeros to 8. Bytes
    ''' after the last full block are copied unchanged.
    ''' </summary>
    Public Function EncryptHex(ByVal sStr As String, ByVal strKey As String) As String
        Dim i, j, byteNum, keyByteNum As Integer
        Dim strTrace As String
        Dim outByte(0 To 8) As Byte
        Dim myBusBuff(0 To 8) As Byte
        Dim myKeyBuff As Byte()
        Dim keyByteBuf As Byte()
        ' The +1 includes the terminating zero byte. Example: a 19-character string gives byteNum
        ' 20.
        byteNum = LstrlenA(sStr) + 1
        If byteNum < 8 Then
            keyByteNum = 8
        Else
            keyByteNum = byteNum
        End If
        ReDim myKeyBuff(0 To keyByteNum)
        ReDim keyByteBuf(0 To keyByteNum)
        ' Copies byteNum bytes of the string's ANSI form, including its terminator, into the key
        ' buffer. keyByteBuf starts as a copy so that bytes no block covers still appear in the
        ' output.
        CopyMemoryFromString(myKeyBuff(0), sStr, byteNum)
        myKeyBuff.CopyTo(keyByteBuf, 0)
        ' Blocks start at 0, 8, ... while i is at most keyByteNum-8. For 20 bytes that means i = 0
        ' and 8; i = 16 would reach past byte 19, so bytes 16-19 stay as copied.
        For i = 0 To (keyByteNum - 8) Step 8
            For j = 0 To 7
                outByte(j) = myKeyBuff(j + i)
            Next
            EncipherBlock(outByte, myBusBuff, strKey)
            For j = 0 To 7
                keyByteBuf(j + i) = myBusBuff(j)
            Next
        Next
        strTrace = ""
        ' Two uppercase hex digits per byte, for keyByteNum bytes. Example: 20 bytes give 40
        ' characters.
        For i = 0 To keyByteNum - 1
            strTrace = strTrace + keyByteBuf(i).ToString("X2")
        Next
        EncryptHex = strTrace
    End Function
    ''' <summary>
    ''' Reverses EncryptHex's cipher step: parses hex pairs into bytes, deciphers each full 8-byte
    ''' block, and returns the bytes as an ANSI string. Any trailing bytes that do not fill a block
    ''' are left undeciphered.
    ''' </summary>
    Public Function DecryptHex(ByVal sStr As String, ByVal strKey As String) As String
        Dim i, j, sLen, strbuflen As Integer
        Dim strTempData As String
        Dim outByte(0 To 8) As Byte
        Dim myBusBuff(0 To 8) As Byte
        Dim byteBuf As Byte()
        Dim byteBuf2 As Byte()
        sLen = sStr.Length
        If sLen < 16 Then
            strbuflen = 16
        End If
        ' One byte per two hex digits. Example: 40 digits give 20 bytes.
        strbuflen = sLen / 2
        ReDim byteBuf(0 To strbuflen)
        ReDim byteBuf2(0 To strbuflen)
        j = 0
        For i = 1 To sLen Step 2
            strTempData = sStr.Substring(i - 1, 2)
            byteBuf(j) = HexToInt(strTempData)
            j = j + 1
        Next
        byteBuf.CopyTo(byteBuf2, 0)
        ' Deciphers blocks at 0, 8, ... up to strbuflen-8. For 20 bytes that is i = 0 and 8.
        For i = 0 To (strbuflen - 1) - 7 Step 8
            For j = 0 To 7
                outByte(j) = byteBuf(j + i)
            Next
            DecipherBlock(outByte, myBusBuff, strKey)
            For j = 0 To 7
                byteBuf2(j + i) = myBusBuff(j)
            Next
        Next
        Dim strResult As New System.Text.StringBuilder("", strbuflen)
        ' The bytes are copied into the builder's native ANSI buffer. The string read back ends at
        ' the first zero byte, normally the original terminator.
        CopyMemoryToBuilder(strResult, byteBuf2(0), strbuflen)
        DecryptHex = strResult.ToString()
    End Function

    ''' <summary>
    ''' Parses hex pairs into a new array of length/2 + 1 entries and returns the byte count.
    ''' VerifyDeviceCode then reads 16 bytes from it, so StrHex needs at least 32 hex digits.
    ''' </summary>
    Private Function HexToBytes(ByVal strIn As String, ByRef bytebuf() As Byte) As Long
        Dim lenth As Integer
        Dim i, j As Integer
        Dim tempstr As String
        Dim strbuflen As Long
        lenth = Len(strIn)
        If lenth < 16 Then
            strbuflen = 16
        End If
        strbuflen = lenth / 2
        ReDim bytebuf(0 To strbuflen)
        j = 0
        For i = 1 To lenth Step 2
            tempstr = Mid(strIn, i, 2)
            bytebuf(j) = HexToInt(tempstr)
            j = j + 1
        Next
        HexToBytes = strbuflen
    End Function
    ''' <summary>
    ''' Reads one feature report from the open handle, using the length from the device's
    ''' capabilities. On success it copies the first iLen bytes of the reply into pBuff, starting at
    ''' index 0. It returns False and leaves pBuff alone if any HID call fails.
    ''' </summary>
    Private Function GetFeatureReport(ByVal iPort As Integer, ByRef pBuff() As Byte, ByVal iLen As Short) As Boolean
        Dim myHidCap As HidCapabilities
        Dim mybuffer(0 To 512) As Byte
        Dim blReturn As Boolean
        Dim j As Short
        Dim preparsedData As Integer

        If Not HidD_GetPreparsedData(iPort, preparsedData) Then
            GetFeatureReport = False
            Exit Function
        End If
        If HidP_GetCaps(preparsedData, myHidCap) = 0 Then
            HidD_FreePreparsedData(preparsedData)
            GetFeatureReport = False
            Exit Function
        End If

        Dim iRet As Boolean
        iRet = True

        ' Byte 0 of a feature-report buffer names the report ID, here 1. Callers then read their
        ' status or data from index 0 onward of the returned buffer.
        mybuffer(0) = &H1
        ' The read length comes from the capabilities, not from iLen. mybuffer holds 513 bytes, so
        ' reports up to that size fit.
        blReturn = HidD_GetFeature(iPort, mybuffer(0), myHidCap.FeatureReportByteLength)
        If (blReturn = True) Then
            For j = 0 To iLen - 1
                pBuff(j) = mybuffer(j)
            Next j
        End If
        iRet = iRet And blReturn
        ' Preparsed data is freed on every path after it was obtained, including the early exit
        ' above.
        HidD_FreePreparsedData(preparsedData)
        GetFeatureReport = iRet
    End Function
    ''' <summary>
    ''' Sends one feature report with report ID 2. The caller's bytes at indices 1..iLen are copied
    ''' to the same positions, and pBuff(0) is ignored. The full capability length is sent, with
    ''' unused bytes left at zero.
    ''' </summary>
    Private Function SetFeatureReport(ByVal iPort As Integer, ByRef pBuff() As Byte, ByVal iLen As Short) As Boolean
        Dim myHidCap As HidCapabilities
        Dim myBuffer(0 To 512) As Byte
        Dim i As Short
        Dim preparsedData As Integer
        Dim iRet As Boolean
        Dim blReturn As Boolean

        If Not HidD_GetPreparsedData(iPort, preparsedData) Then
            SetFeatureReport = False
            Exit Function
        End If
        If HidP_GetCaps(preparsedData, myHidCap) = 0 Then
            HidD_FreePreparsedData(preparsedData)
            SetFeatureReport = False
            Exit Function
        End If

        iRet = True

        ' Report ID 2 goes in byte 0. Callers therefore put their command code in index 1 and
        ' parameters after it.
        myBuffer(0) = 2
        ' Copies indices 1 through iLen. Example: ReadBlock passes 13 and sends indices 1-13: the
        ' command, three address/length bytes, eight password bytes and one zero byte.
        For i = 0 To iLen - 1
            myBuffer(i + 1) = pBuff(i + 1)
        Next
        blReturn = HidD_SetFeature(iPort, myBuffer(0), myHidCap.FeatureReportByteLength)
        iRet = iRet And blReturn
        HidD_FreePreparsedData(preparsedData)
        SetFeatureReport = iRet
    End Function

    ''' <summary>
    ''' Walks the present HID interfaces and counts those whose vendor and product IDs match. It
    ''' returns True when the count reaches i8Index, with that interface's path in hidDetail.
    ''' i8Member is the running count, and callers start it at 0.
    ''' </summary>
    Private Function FindDevice(ByVal i8Index As Short, _
                                ByRef i8Member As Short, _
                                ByRef hidDetail As System.Text.StringBuilder) As Boolean
        Dim hubDevInterface As DeviceGuid
        Dim myDeviceInterfaceData As DeviceInterfaceData
        Dim myBufferData As DeviceInterfaceDetailData
        Dim myHidAttr As HidAttributes
        Dim iSession As Integer
        Dim hDevFile As Integer
        Dim iRes As Integer
        Dim iMemIdx As Integer

        ' The HID interface-class GUID filters both the class list and the enumeration.
        HidD_GetHidGuid(hubDevInterface)
        ' DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE (2 Or 16 = 18) limits the list to connected
        ' devices, listed by interface.
        iSession = SetupDiGetClassDevs(hubDevInterface, 0, 0, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)
        If iSession <> INVALID_HANDLE_VALUE Then
            myDeviceInterfaceData.Size = Len(myDeviceInterfaceData)

            ' iMemIdx walks interface slots from 0. Every interface advances it, whether or not it
            ' matches.
            Do While SetupDiEnumDeviceInterfaces(iSession, 0, hubDevInterface, iMemIdx, myDeviceInterfaceData)
                If GetLastError() = ERROR_NO_MORE_ITEMS Then Exit Do

                myBufferData.Size = 5
                'Return the detailed data for the found interface.
                If Not SetupDiGetDeviceInterfaceDetail(iSession, myDeviceInterfaceData, myBufferData, 300, iRes, 0) Then
                    SetupDiDestroyDeviceInfoList(iSession)
                    Return False
                End If


                ' The fixed 255-char buffer becomes a string. The zero characters after the path
                ' end it as CreateFileA sees it.
                hidDetail = New System.Text.StringBuilder(New String(myBufferData.DevicePath), 260)
                ' Access 0 opens the device only for queries, which is enough for
                ' HidD_GetAttributes and avoids claiming read or write rights during the scan.
                hDevFile = CreateFile(hidDetail.ToString(), 0, FILE_SHARE_READ Or FILE_SHARE_WRITE, 0, OPEN_EXISTING, 0, 0)

                If INVALID_HANDLE_VALUE <> hDevFile Then
                    If HidD_GetAttributes(hDevFile, myHidAttr) AndAlso myHidAttr.ProductId = HID_PRODUCT_ID And myHidAttr.VendorId = HID_VENDOR_ID Then
                        ' A match with a count below i8Index is counted and the scan goes on.
                        ' Example: for i8Index 1, the first match raises the count to 1 and the
                        ' second match returns.
                        If i8Member = i8Index Then
                            ' The class list and the probe handle are both released before
                            ' returning, so only the path string leaves this function.
                            SetupDiDestroyDeviceInfoList(iSession)
                            CloseHandle(hDevFile)
                            Return True
                        End If
                        i8Member = i8Member + 1
                    End If
                    CloseHandle(hDevFile)
                End If

                iMemIdx = iMemIdx + 1
            Loop

            SetupDiDestroyDeviceInfoList(iSession)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns 0 and the i8Index-th matching path in sResult, or -92 when there is no such device.
    ''' sResult is left unchanged on failure.
    ''' </summary>
    Private Function GetDevicePath(ByVal i8Index As Short, ByRef sResult As String) As Integer
        Dim hidDetail As System.Text.StringBuilder
        Dim iMember As Short = 0
        hidDetail = New System.Text.StringBuilder("", 260)
        If Not FindDevice(i8Index, iMember, hidDetail) Then
            GetDevicePath = -92
            Exit Function
        End If
        sResult = hidDetail.ToString()
        GetDevicePath = 0
    End Function


    ''' <summary>
    ''' For each index from iBeginIndex up to 256, it locates a device, writes iPwd through
    ''' WriteInfoNumberA, reads the info number back and compares it with iFID. On a match it
    ''' returns 0 with the device path in strSerial. It returns -92 when the devices run out, or the
    ''' first write or read error.
    ''' </summary>
    Private Function FindDeviceByKey(ByVal iBeginIndex As Short, ByVal iPwd As Integer, ByVal iFID As Integer, ByRef strSerial As String) As Integer
        Dim deviceMember As Short
        Dim strDetail As System.Text.StringBuilder
        Dim m_Sn As Integer
        Dim i, iRes As Short

        strDetail = New System.Text.StringBuilder("", 260)
        For i = iBeginIndex To 256
            If Not FindDevice(i, deviceMember, strDetail) Then
                FindDeviceByKey = -92
                Exit Function
            End If

            iRes = WriteInfoNumberA(iPwd, strSerial)
            If iRes <> 0 Then
                FindDeviceByKey = iRes
                Exit Function
            End If

            iRes = ReadInfoNumber(m_Sn, strSerial)
            If iRes <> 0 Then
                FindDeviceByKey = iRes
                Exit Function
            End If
            If m_Sn = iFID Then
                strSerial = strDetail.ToString()
                FindDeviceByKey = 0
                Exit Function
            End If
        Next
        FindDeviceByKey = -92
    End Function


    ''' <summary>
    ''' Opens a matching key for read and write with shared access, returning 0 and the handle in
    ''' hHost, or -92. The caller owns the handle and must CloseHandle it; every command routine
    ''' here does so on each path after a successful open.
    ''' </summary>
    Private Function OpenDevice(ByRef hHost As Integer, ByVal strSerial As String) As Integer
        Dim bReturn As Boolean
        Dim i As Short
        Dim sDetail As System.Text.StringBuilder

        ' An empty path means the first matching device (index 0). Any other string is passed to
        ' CreateFile as a device path.
        If Len(strSerial) < 1 Then
            sDetail = New System.Text.StringBuilder("", 260)
            bReturn = FindDevice(0, i, sDetail)
            If Not bReturn Then
                OpenDevice = -92
                Exit Function
            End If
            hHost = CreateFile(sDetail.ToString, GENERIC_READ Or GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, 0, OPEN_EXISTING, FILE_ATTRIBUTE_NORMAL, 0)
            If hHost = INVALID_HANDLE_VALUE Then
                OpenDevice = -92
                Exit Function
            End If
        Else
            hHost = CreateFile(strSerial, GENERIC_READ Or GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, 0, OPEN_EXISTING, FILE_ATTRIBUTE_NORMAL, 0)
            If hHost = INVALID_HANDLE_VALUE Then
                OpenDevice = -92
                Exit Function
            End If
        End If
        OpenDevice = 0
    End Function

    ''' <summary>
    ''' Reads four info bytes straight from the current feature report without sending a command
    ''' first. Bytes 0-3 of the reply become c, pn, f and sn.
    ''' </summary>
    Private Function ReadInfoBytes(ByRef c As Byte, ByRef pn As Byte, ByRef f As Byte, ByRef sn As Byte, ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim iRet, hHost As Integer

        iRet = OpenDevice(hHost, strSerial)

        If iRet <> 0 Then
            ReadInfoBytes = -92
            Exit Function
        End If

        If Not GetFeatureReport(hHost, myBuf, 5) Then
            CloseHandle(hHost)
            ReadInfoBytes = -93
            Exit Function
        End If
        CloseHandle(hHost)

        c = myBuf(0)
        pn = myBuf(1)
        f = myBuf(2)
        sn = myBuf(3)

        ReadInfoBytes = 0
    End Function

    ''' <summary>
    ''' Command 3: stores four info bytes. iLen 5 sends indices 1-5, which are the command and the
    ''' four values.
    ''' </summary>
    Private Function WriteInfoBytesA(ByVal c As Byte, ByVal pn As Byte, ByVal f As Byte, ByVal sn As Byte, ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim iRet, hHost As Integer

        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            WriteInfoBytesA = -92
            Exit Function
        End If

        myBuf(1) = 3
        myBuf(2) = c
        myBuf(3) = pn
        myBuf(4) = f
        myBuf(5) = sn
        If Not SetFeatureReport(hHost, myBuf, 5) Then
            CloseHandle(hHost)
            WriteInfoBytesA = -93
            Exit Function
        End If
        CloseHandle(hHost)

        WriteInfoBytesA = 0
    End Function

    ''' <summary>
    ''' Command 4. The frame is laid out the same way as in WriteInfoBytesA.
    ''' </summary>
    Private Function WriteInfoBytesB(ByVal c As Byte, ByVal pn As Byte, ByVal f As Byte, ByVal sn As Byte, ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim iRet, hHost As Integer

        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            WriteInfoBytesB = -92
            Exit Function
        End If

        myBuf(1) = 4
        myBuf(2) = c
        myBuf(3) = pn
        myBuf(4) = f
        myBuf(5) = sn
        If Not SetFeatureReport(hHost, myBuf, 5) Then
            CloseHandle(hHost)
            WriteInfoBytesB = -93
            Exit Function
        End If
        CloseHandle(hHost)

        WriteInfoBytesB = 0
    End Function

    ''' <summary>
    ''' Command 1 selects the mode query. The next reply's byte 0 is returned widened to Short, so
    ''' it ranges from 0 to 255.
    ''' </summary>
    Private Function ReadMode(ByRef mode As Short, ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim iRet, hHost As Integer

        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            ReadMode = -92
            Exit Function
        End If

        myBuf(1) = &H1
        If Not SetFeatureReport(hHost, myBuf, 1) Then
            CloseHandle(hHost)
            ReadMode = -93
            Exit Function
        End If
        If Not GetFeatureReport(hHost, mybuff, 1) Then
            CloseHandle(hHost)
            ReadMode = -93
            Exit Function
        End If
        CloseHandle(hHost)

        mode = mybuff(0)
        ReadMode = 0
    End Function

    ''' <summary>
    ''' Command 2 selects the serial query. The reply holds eight bytes, read as two big-endian
    ''' 32-bit numbers.
    ''' </summary>
    Private Function ReadSerialPair(ByRef snH As Integer, ByRef snL As Integer, ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim myto(0 To 8) As Integer
        Dim iRet As Integer
        Dim hHost As Integer


        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            ReadSerialPair = -92
            Exit Function
        End If

        myBuf(1) = &H2
        If Not SetFeatureReport(hHost, myBuf, 1) Then
            CloseHandle(hHost)
            ReadSerialPair = -93
            Exit Function
        End If
        If Not GetFeatureReport(hHost, mybuff, 8) Then
            CloseHandle(hHost)
            ReadSerialPair = -93
            Exit Function
        End If
        CloseHandle(hHost)

        myto(0) = mybuff(0)
        myto(1) = mybuff(1)
        myto(2) = mybuff(2)
        myto(3) = mybuff(3)
        myto(4) = mybuff(4)
        myto(5) = mybuff(5)
        myto(6) = mybuff(6)
        myto(7) = mybuff(7)

        ' Byte 0 is the most significant. Example: 00 00 01 02 gives snH = &H0102 = 258. A first
        ' byte of &H80 or more makes the Integer negative.
        snH = myto(3) Or myto(2) << 8 Or myto(1) << 16 Or myto(0) << 24
        snL = myto(7) Or myto(6) << 8 Or myto(5) << 16 Or myto(4) << 24

        ReadSerialPair = 0

    End Function

    ''' <summary>
    ''' Reads up to 16 bytes from device storage at offset, authorized by the 8 password bytes in
    ''' hardwareID. The data is stored in buffOut starting at tmpoffset. Return codes: -81 bad
    ''' offset, -87 too long, -88 end out of range, -92 open failed, -93 send failed, -94 reply
    ''' failed, -83 nonzero device status.
    ''' </summary>
    Private Function ReadBlock(ByRef buffOut() As Byte, ByVal offset As Short, ByVal length As Short, ByRef hardwareID As Byte(), ByVal strSerial As String, ByVal tmpoffset As Short) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim notEncryptedOffset As Short
        Dim notEncrypted_length As Short

        If offset > MAX_OFFSET Or offset < 0 Then
            ReadBlock = -81
            Exit Function
        End If
        If length > 16 Then
            ReadBlock = -87
            Exit Function
        End If
        Dim tmp As Short = offset + length
        If tmp > MAX_OFFSET Then
            ReadBlock = -88
            Exit Function
        End If

        ' Splits the offset across two bytes: twice its high byte, then its low byte. Example:
        ' offset 300 = &H12C gives 2 and &H2C = 44.
        notEncryptedOffset = (offset >> &H8) * 2
        notEncrypted_length = offset And &HFF

        Dim iRet, hHost As Integer
        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            ReadBlock = -92
            Exit Function
        End If

        ' Command &H12 in index 1, then the address bytes, the length and the eight password bytes
        ' at indices 5-12.
        myBuf(1) = &H12
        myBuf(2) = CByte(notEncryptedOffset)
        myBuf(3) = CByte(notEncrypted_length)
        myBuf(4) = CByte(length)
        For i = 0 To 7
            myBuf(5 + i) = hardwareID(i)
        Next
        If Not SetFeatureReport(hHost, myBuf, 13) Then
            CloseHandle(hHost)
            ReadBlock = -93
            Exit Function
        End If
        ' The reply holds a status byte followed by length data bytes, so length + 1 bytes are
        ' copied.
        If Not GetFeatureReport(hHost, mybuff, length + 1) Then
            CloseHandle(hHost)
            ReadBlock = -94
            Exit Function
        End If
        CloseHandle(hHost)

        ' Only status 0 counts as success. Otherwise buffOut is left unchanged.
        If mybuff(0) <> &H0 Then
            ReadBlock = -83
            Exit Function
        End If

        ' Reply bytes 1..length go to buffOut(tmpoffset) onward. This lets the chunking callers
        ' fill one buffer piece by piece.
        For i = 0 To length - 1
            buffOut(i + tmpoffset) = mybuff(i + 1)
        Next

        ReadBlock = 0
    End Function

    ''' <summary>
    ''' Writes up to 8 bytes from buffOut(tmpOffset) to device storage at offset, authorized by
    ''' hardwareID. It uses the same address encoding as ReadBlock and returns -82 if the device's
    ''' status byte is not 0.
    ''' </summary>
    Private Function WriteBlock(ByRef buffOut() As Byte, ByVal offset As Short, ByVal length As Short, ByRef hardwareID As Byte(), ByVal strSerial As String, ByVal tmpOffset As Short) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim notEncryptedOffset As Short
        Dim notEncryptedLength As Short

        If length > 8 Then
            WriteBlock = -87
            Exit Function
        End If
        ' This check allows an end offset up to 512, past MAX_OFFSET, which is what lets the
        ' password blocks at &H1F0 and &H1F8 be written.
        If (offset + length - 1) > 512 Or offset < 0 Then
            WriteBlock = -81
            Exit Function
        End If

        notEncryptedOffset = (offset >> &H8) * 2
        notEncryptedLength = offset And &HFF
        Dim iRet, hHost As Integer

        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            WriteBlock = -92
            Exit Function
        End If
        myBuf(1) = &H13
        myBuf(2) = CByte(notEncryptedOffset)
        myBuf(3) = CByte(notEncryptedLength)
        myBuf(4) = CByte(length)
        For i = 0 To 7
            myBuf(5 + i) = hardwareID(i)
        Next

        ' Data bytes follow the password at index 13. The frame sent is indices 1 to 13 + length.
        For i = 0 To length - 1
            myBuf(13 + i) = buffOut(i + tmpOffset)
        Next

        If Not SetFeatureReport(hHost, myBuf, 13 + length) Then
            CloseHandle(hHost)
            WriteBlock = -93
            Exit Function
        End If
        ' The device's reply to the write is read back. Its byte 0 is the status.
        If Not GetFeatureReport(hHost, mybuff, 2) Then
            CloseHandle(hHost)
            WriteBlock = -94
            Exit Function
        End If
        CloseHandle(hHost)
        If mybuff(0) <> &H0 Then
            WriteBlock = -82
            Exit Function
        End If

        WriteBlock = 0
    End Function


    ''' <summary>
    ''' Command 8: the device enciphers the 8 bytes at buffIn(offset) and returns them. The result
    ''' goes to buffOut(offset), so ReadEncryptedHex can walk one buffer 8 bytes at a time.
    ''' </summary>
    Private Function EncryptOnDevice(ByRef buffIn() As Byte, ByRef buffOut() As Byte, ByVal strSerial As String, ByVal offset As Short) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim iRet, hHost As Integer

        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            EncryptOnDevice = -92
            Exit Function
        End If

        myBuf(1) = &H8
        For i = 2 To 9
            myBuf(i) = buffIn(i - 2 + offset)
        Next
        If Not SetFeatureReport(hHost, myBuf, 9) Then
            CloseHandle(hHost)
            EncryptOnDevice = -93
            Exit Function
        End If

        If Not GetFeatureReport(hHost, mybuff, 9) Then
            CloseHandle(hHost)
            EncryptOnDevice = -93
            Exit Function
        End If
        CloseHandle(hHost)

        ' The output is copied before the marker check. buffOut therefore changes even when -20 is
        ' returned.
        For i = 0 To 7
            buffOut(i + offset) = mybuff(i)
        Next
        ' Byte 8 of the reply must be &H55 for the result to be accepted; any other value returns
        ' -20.
        If mybuff(8) <> &H55 Then
            EncryptOnDevice = -20
            Exit Function
        End If

        EncryptOnDevice = 0

    End Function

    ''' <summary>
    ''' Command 9: sends a frame ID and 8 bytes from buffIn(offset). Device status byte 0 must be 0,
    ''' or -82 is returned.
    ''' </summary>
    Private Function WriteIdFrame(ByRef buffIn() As Byte, ByVal FrameID As Byte, ByVal strSerial As String, ByVal offset As Short) As Integer
        Dim myBuf As Byte()
        Dim mybuff(0 To 25) As Byte
        Dim iRet, hHost As Integer

        ReDim myBuf(0 To 30)
        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then WriteIdFrame = -92 : Exit Function

        myBuf(1) = 9
        myBuf(2) = FrameID
        For i = 0 To 7
            myBuf(3 + i) = buffIn(i + offset)
        Next

        If Not SetFeatureReport(hHost, myBuf, 11) Then
            CloseHandle(hHost)
            WriteIdFrame = -93
            Exit Function
        End If

        If Not GetFeatureReport(hHost, mybuff, 2) Then
            CloseHandle(hHost)
            WriteIdFrame = -94
            Exit Function
        End If
        CloseHandle(hHost)

        If mybuff(0) <> 0 Then
            WriteIdFrame = -82
            Exit Function
        End If

        WriteIdFrame = 0
    End Function

    ''' <summary>
    ''' Combines the four info bytes little-endian, with the first byte lowest. If the read fails,
    ''' the bytes stay 0, so LonNUM becomes 0 and the error code is returned.
    ''' </summary>
    Private Function ReadInfoNumber(ByRef LonNUM As Integer, ByVal strSerial As String) As Integer
        Dim hHostNum, lHostNum, hLogicNum, lLogicNum As Byte
        Dim iRet As Integer
        iRet = ReadInfoBytes(hHostNum, lHostNum, hLogicNum, lLogicNum, strSerial)
        Dim val1 As Integer = hHostNum
        Dim val2 As Integer = lHostNum
        Dim val3 As Integer = hLogicNum
        Dim val4 As Integer = lLogicNum
        LonNUM = val1 Or (val2 << &H8) Or (val3 << &H10) Or (val4 << &H18)
        ReadInfoNumber = iRet
    End Function

    ''' <summary>
    ''' Splits LonNUM lowest byte first into the c, pn, f and sn slots. Example: &amp;H01020304
    ''' sends 04, 03, 02, 01, which ReadInfoNumber puts back together as &amp;H01020304.
    ''' </summary>
    Private Function WriteInfoNumberA(ByVal LonNUM As Integer, ByVal strSerial As String) As Integer
        Dim hHostNum, lHostNum, hLogicNum, lLogicNum As Byte

        lLogicNum = (LonNUM And &HFF)
        hLogicNum = (LonNUM >> &H8) And &HFF
        lHostNum = (LonNUM >> &H10) And &HFF
        hHostNum = (LonNUM >> &H18) And &HFF
        WriteInfoNumberA = WriteInfoBytesA(lLogicNum, hLogicNum, lHostNum, hHostNum, strSerial)
    End Function

    ''' <summary>
    ''' Same split as WriteInfoNumberA, but sent with command 4 through WriteInfoBytesB.
    ''' </summary>
    Private Function WriteInfoNumberB(ByVal LonNUM As Integer, ByVal strSerial As String) As Integer
        Dim hHostNum, lHostNum, hLogicNum, lLogicNum As Byte

        lLogicNum = (LonNUM And &HFF)
        hLogicNum = (LonNUM >> &H8) And &HFF
        lHostNum = (LonNUM >> &H10) And &HFF
        hHostNum = (LonNUM >> &H18) And &HFF
        WriteInfoNumberB = WriteInfoBytesB(lLogicNum, hLogicNum, lHostNum, hHostNum, strSerial)
    End Function

    ''' <summary>
    ''' Each public device wrapper follows this pattern. It opens the shared "HIDKEY" semaphore,
    ''' waits for it with no timeout, runs one private routine, releases the count and closes the
    ''' handle. Only one caller across processes talks to the key at a time.
    ''' </summary>
    Public Function ReadDeviceId(ByRef iMode As Short, ByVal strSerial As String) As Integer
        Dim iMutexHandle, iRet As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        iRet = ReadMode(iMode, strSerial)

        ' The release must come before CloseHandle. Otherwise the count stays taken and other
        ' callers would wait forever while the object exists.
        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        ReadDeviceId = iRet
    End Function

    ''' <summary>
    ''' Serialized ReadSerialPair. snH and snL are set only on success.
    ''' </summary>
    Public Function ReadDeviceSerialPair(ByRef snH As Integer, ByRef snL As Integer, ByVal strSerial As String) As Integer
        Dim iMutexHandle, iRet As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        iRet = ReadSerialPair(snH, snL, strSerial)
        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        ReadDeviceSerialPair = iRet
    End Function

    ''' <summary>
    ''' Serialized ReadInfoNumber.
    ''' </summary>
    Public Function ReadDeviceCode(ByRef LonNUM As Integer, ByVal strSerial As String) As Integer
        Dim iMutexHandle, iRet As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = ReadInfoNumber(LonNUM, strSerial)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        ReadDeviceCode = iRet
    End Function


    ''' <summary>
    ''' Serialized WriteInfoNumberA.
    ''' </summary>
    Public Function WriteConfigRecordA(ByVal LonNUM As Integer, ByVal strSerial As String) As Integer
        Dim iMutexHandle, iRet As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = WriteInfoNumberA(LonNUM, strSerial)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteConfigRecordA = iRet
    End Function


    ''' <summary>
    ''' Writes length bytes of buffOut to storage at offset in WriteBlock pieces of at most 8 bytes.
    ''' The first part runs up to the next 16-byte boundary and the rest follows in the same way. It
    ''' stops at the first error.
    ''' </summary>
    Public Function WriteEncryptedChunks(ByRef buffOut() As Byte, ByVal offset As Short, ByVal length As Short, ByVal pwd1 As String, ByVal pwd2 As String, ByVal strSerial As String) As Integer
        Dim iRet, iMutexHandle As Integer
        Dim tmpoffset As Short
        Dim tmpLen As Short
        Dim i As Short
        Dim arr(0 To 8) As Byte

        ' The password bytes are built before the range check passes and before the semaphore is
        ' taken. An out-of-range request returns -81 without touching the device.
        If offset + length - 1 > MAX_OFFSET Or offset < 0 Then
            WriteEncryptedChunks = -81
            Exit Function
        End If

        PasswordToBytes(pwd1, pwd2, arr)

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        ' Example: offset 20, length 30. tmpoffset is 4, so tmpLen is 12: an 8-byte write at 20
        ' and a 4-byte write at 28. After that, 18 bytes remain from 32: writes at 32 and 40, then
        ' 2 bytes at 48.
        tmpoffset = offset Mod 16
        tmpLen = 16 - tmpoffset

        If (tmpLen > length) Then tmpLen = length
        If tmpLen > 0 Then
            ' When tmpLen is under 8 the loop does not run and i stays 0. After a full loop, i is
            ' one past the last value, which the remainder test below depends on.
            For i = 0 To (tmpLen \ 8 - 1)

                iRet = WriteBlock(buffOut, offset + i * 8, 8, arr, strSerial, (i * 8))

                If iRet <> 0 Then
                    ReleaseSemaphore(iMutexHandle, 1, 0)
                    CloseHandle(iMutexHandle)
                    WriteEncryptedChunks = iRet
                    Exit Function
                End If
            Next

            ' Writes the part of the first segment that is not a whole 8 bytes, at the next buffer
            ' and device position.
            If (tmpLen - 8 * i) > 0 Then
                iRet = WriteBlock(buffOut, offset + i * 8, (tmpLen - i * 8), arr, strSerial, (i * 8))
                If iRet <> 0 Then
                    ReleaseSemaphore(iMutexHandle, 1, 0)
                    CloseHandle(iMutexHandle)
                    WriteEncryptedChunks = iRet
                    Exit Function
                End If
            End If
        End If

        ' Moves past the first segment. If length was smaller than the gap to the boundary, length
        ' is now 0 and nothing more is written.
        length = length - tmpLen
        offset = offset + tmpLen

        If length > 0 Then
            For i = 0 To (length \ 8 - 1)
                ' The buffer index continues from tmpLen, so buffer and device offsets stay
                ' matched.
                iRet = WriteBlock(buffOut, offset + i * 8, 8, arr, strSerial, (tmpLen + 8 * i))
                If iRet <> 0 Then
                    ReleaseSemaphore(iMutexHandle, 1, 0)
                    CloseHandle(iMutexHandle)
                    WriteEncryptedChunks = iRet
                    Exit Function
                End If
            Next
            If (length - 8 * i) > 0 Then
                iRet = WriteBlock(buffOut, offset + i * 8, (length - i * 8), arr, strSerial, (tmpLen + 8 * i))
                If iRet <> 0 Then
                    ReleaseSemaphore(iMutexHandle, 1, 0)
                    CloseHandle(iMutexHandle)
                    WriteEncryptedChunks = iRet
                    Exit Function
                End If
            End If
        End If
        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)
        ' iRet is 0 when every piece succeeded. It also stays 0 when length is 0 and no piece was
        ' written.
        WriteEncryptedChunks = iRet

    End Function

    ''' <summary>
    ''' Reads length bytes from storage at offset into buffOut with ReadBlock in 16-byte chunks plus
    ''' one shorter final chunk, under the shared semaphore. Example: offset 10, length 40 reads 16
    ''' at 10, 16 at 26 and 8 at 42.
    ''' </summary>
    Public Function WriteEncryptedBlocks(ByRef buffOut() As Byte, ByVal offset As Short, ByVal length As Short, ByVal pwd1 As String, ByVal pwd2 As String, ByVal strSerial As String) As Integer
        Dim iRet, iMutexHandle As Integer
        Dim i As Short
        Dim arr(0 To 8) As Byte

        If offset + length - 1 > MAX_OFFSET Or offset < 0 Then
            WriteEncryptedBlocks = -81
            Exit Function
        End If

        PasswordToBytes(pwd1, pwd2, arr)

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        For i = 0 To (length \ 16 - 1)
            iRet = ReadBlock(buffOut, offset + i * 16, 16, arr, strSerial, (i * 16))
            If iRet <> 0 Then
                ReleaseSemaphore(iMutexHandle, 1, 0)
                CloseHandle(iMutexHandle)
                WriteEncryptedBlocks = iRet
                Exit Function
            End If
        Next

        ' The remainder read uses i as left by the loop, one past the last full chunk. buffOut
        ' index 16 * i matches the device offset.
        If (length - 16 * i) > 0 Then
            iRet = ReadBlock(buffOut, offset + i * 16, (length - 16 * i), arr, strSerial, (16 * i))
            If iRet <> 0 Then
                ReleaseSemaphore(iMutexHandle, 1, 0)
                CloseHandle(iMutexHandle)
                WriteEncryptedBlocks = iRet
                Exit Function
            End If
        End If
        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)
        WriteEncryptedBlocks = iRet

    End Function

    ''' <summary>
    ''' Serialized FindDeviceByKey. The whole scan and its writes run under one hold of the
    ''' semaphore.
    ''' </summary>
    Public Function FindDeviceByKeyLocked(ByVal iBeginIndex As Short, ByVal iPwd As Integer, ByVal iFID As Integer, ByRef strSerial As String) As Integer
        Dim iMutexHandle, iRet As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = FindDeviceByKey(iBeginIndex, iPwd, iFID, strSerial)


        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        FindDeviceByKeyLocked = iRet

    End Function

    ''' <summary>
    ''' Serialized GetDevicePath. The path it returns is later used without the lock held.
    ''' </summary>
    Public Function GetDevicePathLocked(ByVal i8Index As Short, ByRef sResult As String) As Integer
        Dim iMutexHandle, iRet As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = GetDevicePath(i8Index, sResult)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        GetDevicePathLocked = iRet

    End Function

    ''' <summary>
    ''' Serialized WriteInfoNumberB.
    ''' </summary>
    Public Function WriteConfigRecordB(ByVal iHostIDHigh As Integer, ByVal strSerial As String) As Integer
        Dim iMutexHandle, iRet As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = WriteInfoNumberB(iHostIDHigh, strSerial)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteConfigRecordB = iRet
    End Function

    ''' <summary>
    ''' Left-pads with "0" to 8 characters. Example: "1A2B" becomes "00001A2B". Strings of 8 or more
    ''' characters come back unchanged.
    ''' </summary>
    Private Function PadPassword(ByVal strIn As String) As String

        Dim slen, i As Short
        slen = Len(strIn)
        For i = slen To 7
            strIn = "0" & strIn
        Next
        PadPassword = strIn
    End Function

    ''' <summary>
    ''' Turns two hex password strings into the 8-byte authorization sent with storage commands.
    ''' pwd1 fills bytes 0-3 and pwd2 fills bytes 4-7. Example: "1A2B" gives 00 00 1A 2B. Only the
    ''' first 8 characters of each string are used.
    ''' </summary>
    Private Sub PasswordToBytes(ByVal pwd1 As String, ByVal pwd2 As String, ByRef arr() As Byte)

        pwd1 = PadPassword(pwd1)
        pwd2 = PadPassword(pwd2)

        For i = 0 To 3
            arr(i) = HexToInt(Mid(pwd1, 1 + i * 2, 2))
        Next i
        For i = 0 To 3
            arr(i + 4) = HexToInt(Mid(pwd2, 1 + i * 2, 2))
        Next i
    End Sub

    ''' <summary>
    ''' Reads one byte at a storage address from 0 to MAX_OFFSET under the semaphore, authorized by
    ''' the two password strings. byte_a is set only on success.
    ''' </summary>
    Public Function ReadProtectedByte(ByRef byte_a As Byte, ByVal BlockNum As Integer, ByVal pwd1 As String, ByVal pwd2 As String, ByVal strSerial As String) As Integer
        Dim iRet, iMutexHandle As Integer
        Dim arr(0 To 8) As Byte
        If BlockNum > MAX_OFFSET Or BlockNum < 0 Then
            ReadProtectedByte = -81
            Exit Function
        End If

        PasswordToBytes(pwd1, pwd2, arr)

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        iRet = ReadByteAt(byte_a, BlockNum, arr, strSerial)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        ReadProtectedByte = iRet
    End Function

    ''' <summary>
    ''' Command &amp;H10 single-byte read. Addresses from 0 to 255 use head byte &amp;H80, and
    ''' higher ones use &amp;HA0 with 256 subtracted. Example: 300 gives &amp;HA0 and 44.
    ''' </summary>
    Private Function ReadByteAt(ByRef byte_a As Byte, ByVal BlockNum As Short, ByRef hardwareid() As Byte, ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim headID As Byte = 0
        Dim iRet, hHost As Integer

        If BlockNum > MAX_OFFSET Or BlockNum < 0 Then
            ReadByteAt = -81
            Exit Function
        End If

        headID = &H80
        If BlockNum > 255 Then
            headID = &HA0
            BlockNum = BlockNum - 256

        End If


        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            ReadByteAt = -92
            Exit Function
        End If

        myBuf(1) = &H10
        myBuf(2) = headID
        ' The same low address byte goes in both slots.
        myBuf(3) = BlockNum
        myBuf(4) = BlockNum
        For i = 0 To 7
            myBuf(5 + i) = hardwareid(i)
        Next
        If Not SetFeatureReport(hHost, myBuf, 13) Then
            CloseHandle(hHost)
            ReadByteAt = -93
            Exit Function
        End If
        If Not GetFeatureReport(hHost, mybuff, 2) Then
            CloseHandle(hHost)
            ReadByteAt = -94
            Exit Function
        End If
        CloseHandle(hHost)

        ' The reply must start with &H53. The data byte follows it.
        If mybuff(0) <> &H53 Then
            ReadByteAt = -83
            Exit Function
        End If

        byte_a = mybuff(1)

        ReadByteAt = 0
    End Function

    ''' <summary>
    ''' Writes one byte at a storage address from 0 to MAX_OFFSET under the semaphore, authorized by
    ''' the two password strings.
    ''' </summary>
    Public Function WriteProtectedByte(ByVal byte_a As Byte, ByVal BlockNum As Integer, ByVal pwd1 As String, ByVal pwd2 As String, ByVal strSerial As String) As Integer
        Dim iRet, iMutexHandle As Integer
        Dim arr(0 To 8) As Byte
        If BlockNum > MAX_OFFSET Or BlockNum < 0 Then
            WriteProtectedByte = -81
            Exit Function
        End If

        PasswordToBytes(pwd1, pwd2, arr)

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        iRet = WriteByteAt(byte_a, BlockNum, arr, strSerial)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteProtectedByte = iRet
    End Function

    ''' <summary>
    ''' Command &amp;H11 single-byte write. The head byte is &amp;H40, or &amp;H60 for addresses of
    ''' 256 and above, with 256 subtracted. Example: 260 gives &amp;H60 and 4. This routine itself
    ''' accepts addresses up to 511.
    ''' </summary>
    Private Function WriteByteAt(ByVal byte_a As Byte, ByVal BlockNum As Short, ByRef hardwareid() As Byte, ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim headID As Byte = 0
        Dim iRet, hHost As Integer

        If BlockNum > 511 Or BlockNum < 0 Then
            WriteByteAt = -81
            Exit Function
        End If

        headID = &H40
        If BlockNum > 255 Then
            headID = &H60
            BlockNum = BlockNum - 256

        End If

        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            WriteByteAt = -92
            Exit Function
        End If

        myBuf(1) = &H11
        myBuf(2) = headID
        myBuf(3) = BlockNum
        myBuf(4) = byte_a
        For i = 0 To 7
            myBuf(5 + i) = hardwareid(i)
        Next
        If Not SetFeatureReport(hHost, myBuf, 13) Then
            CloseHandle(hHost)
            WriteByteAt = -93
            Exit Function
        End If
        If Not GetFeatureReport(hHost, mybuff, 2) Then
            CloseHandle(hHost)
            WriteByteAt = -94
            Exit Function
        End If
        CloseHandle(hHost)
        ' Success here is shown by reply byte 1 equal to 1, not by byte 0 as in the block
        ' routines.
        If mybuff(1) <> &H1 Then
            WriteByteAt = -82
            Exit Function
        End If

        WriteByteAt = 0
    End Function



    ''' <summary>
    ''' Writes the new password's 8 bytes as a storage block at &amp;H1F0 (496), authorized by the
    ''' old password bytes. It runs under the semaphore and returns WriteBlock's code.
    ''' </summary>
    Public Function WriteSecureBlockA(ByVal oldpwd1 As String, ByVal oldpwd2 As String, ByVal newpwd1 As String, ByVal newpwd2 As String, ByVal strSerial As String) As Integer
        Dim iRet As Integer
        Dim arr(0 To 8) As Byte
        Dim barr(0 To 8) As Byte

        PasswordToBytes(oldpwd1, oldpwd2, arr)
        PasswordToBytes(newpwd1, newpwd2, barr)

        Dim BlockNum As Short

        BlockNum = &H1F0

        Dim iMutexHandle As Integer
        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        ' 496 + 8 - 1 = 503, which passes WriteBlock's 512 limit but lies past MAX_OFFSET. The
        ' public data routines cannot overwrite this block.
        iRet = WriteBlock(barr, BlockNum, 8, arr, strSerial, 0)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteSecureBlockA = iRet
    End Function


    ''' <summary>
    ''' Same as WriteSecureBlockA, but the block goes to &amp;H1F8 (504). That ends at 511, the last
    ''' address WriteBlock accepts.
    ''' </summary>
    Public Function WriteSecureBlockB(ByVal oldpwd1 As String, ByVal oldpwd2 As String, ByVal newpwd1 As String, ByVal newpwd2 As String, ByVal strSerial As String) As Integer
        Dim iRet As Integer
        Dim arr(0 To 8) As Byte
        Dim barr(0 To 8) As Byte

        PasswordToBytes(oldpwd1, oldpwd2, arr)
        PasswordToBytes(newpwd1, newpwd2, barr)

        Dim BlockNum As Short

        BlockNum = &H1F8

        Dim iMutexHandle As Integer
        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        iRet = WriteBlock(barr, BlockNum, 8, arr, strSerial, 0)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteSecureBlockB = iRet
    End Function

    ''' <summary>
    ''' Writes a string's ANSI bytes, without a terminator, to storage at des_byteOffset. It uses
    ''' the same boundary-and-8-byte chunking as WriteEncryptedChunks. It returns -81 for a negative
    ''' offset, -47 if the end passes MAX_OFFSET, or the first WriteBlock error.
    ''' </summary>
    Public Function WriteSecureString(ByVal strTmp As String, ByVal des_byteOffset As Short, ByVal pwd1 As String, ByVal pwd2 As String, ByVal strSerial As String) As Integer

        Dim iRet, iMutexHandle As Integer
        Dim arr(0 To 8) As Byte

        Dim i As Short
        Dim des_len, NotEncryptedOffset As Short
        Dim NotEncryptedLength As Short

        Dim mybuf() As Byte
        Dim mylen As Short

        If des_byteOffset < 0 Then
            WriteSecureString = -81
            Exit Function
        End If

        PasswordToBytes(pwd1, pwd2, arr)

        ' The byte count of the ANSI form, which can differ from the .NET character count. Only
        ' these bytes are copied, so no terminator is stored.
        mylen = LstrlenA(strTmp)

        ReDim mybuf(0 To mylen)
        CopyMemoryFromString(mybuf(0), strTmp, mylen)


        des_len = des_byteOffset + mylen

        ' The check is on offset + length itself. Example: offset 480 with a 16-byte string gives
        ' 496, which is refused.
        If des_len > MAX_OFFSET Then
            WriteSecureString = -47
            Exit Function
        End If

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        ' Example: offset 5, 20 bytes. The first segment is 11 bytes, written as 8 at 5 and 3 at
        ' 13. The remaining 9 bytes from 16 are written as 8 at 16 and 1 at 24.
        NotEncryptedOffset = des_byteOffset Mod 16
        NotEncryptedLength = 16 - NotEncryptedOffset

        If NotEncryptedLength > mylen Then NotEncryptedLength = mylen
        If NotEncryptedLength > 0 Then

            For i = 0 To (NotEncryptedLength \ 8 - 1)

                iRet = WriteBlock(mybuf, des_byteOffset + i * 8, 8, arr, strSerial, i * 8)

                If iRet <> 0 Then
                    ReleaseSemaphore(iMutexHandle, 1, 0)
                    CloseHandle(iMutexHandle)
                    WriteSecureString = iRet
                    Exit Function
                End If
            Next

            If (NotEncryptedLength - 8 * i) > 0 Then
                iRet = WriteBlock(mybuf, des_byteOffset + i * 8, (NotEncryptedLength - 8 * i), arr, strSerial, 8 * i)
                If iRet <> 0 Then
                    ReleaseSemaphore(iMutexHandle, 1, 0)
                    CloseHandle(iMutexHandle)
                    WriteSecureString = iRet
                    Exit Function
                End If
            End If
        End If

        ' Moves past the first segment. Later buffer indices start at NotEncryptedLength so the
        ' string stays in order.
        mylen = mylen - NotEncryptedLength
        des_byteOffset = des_byteOffset + NotEncryptedLength

        If mylen > 0 Then

            For i = 0 To (mylen \ 8 - 1)

                iRet = WriteBlock(mybuf, des_byteOffset + i * 8, 8, arr, strSerial, NotEncryptedLength + 8 * i)

                If iRet <> 0 Then
                    ReleaseSemaphore(iMutexHandle, 1, 0)
                    CloseHandle(iMutexHandle)
                    WriteSecureString = iRet
                    Exit Function
                End If
            Next

            If (mylen - 8 * i) > 0 Then
                iRet = WriteBlock(mybuf, des_byteOffset + i * 8, (mylen - 8 * i), arr, strSerial, NotEncryptedLength + 8 * i)
                If iRet <> 0 Then
                    ReleaseSemaphore(iMutexHandle, 1, 0)
                    CloseHandle(iMutexHandle)
                    WriteSecureString = iRet
                    Exit Function
                End If
            End If
        End If

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteSecureString = iRet

    End Function

    ''' <summary>
    ''' Reads Length bytes from storage at des_byteOffset in 16-byte ReadBlock chunks under the
    ''' semaphore, then returns them as an ANSI string in strResult. It returns -81, -47 or the
    ''' first ReadBlock error, and strResult is set only on success.
    ''' </summary>
    Public Function ReadSecureString(ByRef strResult As String, ByVal des_byteOffset As Short, ByVal Length As Integer, ByVal pwd1 As String, ByVal pwd2 As String, ByVal strSerial As String) As Short
        Dim iRet, iMutexHandle As Integer
        Dim arr(0 To 8) As Byte

        Dim mybuf() As Byte
        Dim i, j As Short
        Dim des_len As Short

        ' One spare byte past Length is zero and stays zero.
        ReDim mybuf(0 To Length)

        PasswordToBytes(pwd1, pwd2, arr)

        If des_byteOffset < 0 Then
            ReadSecureString = -81
            Exit Function
        End If

        des_len = des_byteOffset + Length
        If des_len > MAX_OFFSET Then
            ReadSecureString = -47
            Exit Function
        End If

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        ' Example: Length 100 gives six 16-byte reads at offsets 0-80, then a 4-byte read at 96.
        For i = 0 To (Length \ 16 - 1)
            iRet = ReadBlock(mybuf, des_byteOffset + i * 16, 16, arr, strSerial, i * 16)
            If iRet <> 0 Then
                ReleaseSemaphore(iMutexHandle, 1, 0)
                CloseHandle(iMutexHandle)
                ReadSecureString = iRet
                Exit Function
            End If
        Next

        If (Length - 16 * i) > 0 Then
            iRet = ReadBlock(mybuf, des_byteOffset + i * 16, (Length - 16 * i), arr, strSerial, 16 * i)
            If iRet <> 0 Then
                ReleaseSemaphore(iMutexHandle, 1, 0)
                CloseHandle(iMutexHandle)
                ReadSecureString = iRet
                Exit Function
            End If
        End If

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        ' The builder is filled with Length "0" characters so its native buffer holds Length
        ' bytes. The raw storage bytes are then copied over it, and the text ends at the first
        ' zero byte read from storage.
        Dim strbuf = New System.Text.StringBuilder("", Length)
        For j = 1 To Length
            strbuf.Append(0)
        Next
        CopyMemoryToBuilder(strbuf, mybuf(0), Length)

        strResult = strbuf.ToString()
        ReadSecureString = iRet

    End Function

    ''' <summary>
    ''' Parses StrHex into bytes and sends two ID frames under the semaphore. Frame 0 carries bytes
    ''' 8-15, and frame 1 carries bytes 0-7 only if frame 0 succeeded. pwd is what OpenDevice
    ''' receives as the device path.
    ''' </summary>
    Public Function VerifyDeviceCode(ByVal StrHex As String, ByVal pwd As String) As Integer
        Dim iRet, iMutexHandle As Integer
        Dim bytearr(0 To 8) As Byte
        Dim ToByte() As Byte


        HexToBytes(StrHex, ToByte)

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = WriteIdFrame(ToByte, &H0, pwd, &H8)
        If iRet = 0 Then
            iRet = WriteIdFrame(ToByte, &H1, pwd, 0)
        End If

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        VerifyDeviceCode = iRet


    End Function
    ''' <summary>
    ''' Serialized EncryptOnDevice for the single 8-byte block at index 0 of buffIn and buffOut.
    ''' </summary>
    Public Function ReadEncryptedBlock(ByRef buffIn() As Byte, ByRef buffOut() As Byte, ByVal strSerial As String) As Integer

        Dim iRet, iMutexHandle As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = EncryptOnDevice(buffIn, buffOut, strSerial, &H0)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        ReadEncryptedBlock = iRet
    End Function

    ''' <summary>
    ''' The device counterpart of EncryptHex. The string's bytes plus terminator are enciphered
    ''' block by block by the key found through StrHex, which is used as the device path. The whole
    ''' buffer is returned as uppercase hex in strResult, with the last EncryptOnDevice code as the
    ''' result.
    ''' </summary>
    Public Function ReadEncryptedHex(ByVal sStr As String, ByRef strResult As String, ByVal StrHex As String) As Integer
        Dim i, iMutexHandle As Integer

        Dim sLen As Integer
        Dim strbuflen, temp As Integer
        ' The +1 counts the terminator. Example: the 19-digit challenge gives 20 bytes, sent as
        ' blocks at 0 and 8, while bytes 16-19 are kept as copied.
        sLen = LstrlenA(sStr) + 1
        Dim myArray() As Byte
        Dim myArray2() As Byte

        strbuflen = sLen
        If sLen < 8 Then
            strbuflen = 8
        Else
            strbuflen = strbuflen
        End If

        ReDim myArray(0 To strbuflen)
        ReDim myArray2(0 To strbuflen)

        ' myArray2 starts as a copy, so bytes no block covers still appear in the hex output, the
        ' same as in EncryptHex.
        CopyMemoryFromString(myArray(0), sStr, sLen)
        myArray.CopyTo(myArray2, 0)


        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        ' Stops at the first failed block and returns its code. Blocks after it stay unenciphered
        ' in the output.
        For i = 0 To (strbuflen - 8) Step 8
            temp = EncryptOnDevice(myArray, myArray2, StrHex, i)
            If temp <> 0 Then
                Exit For
            End If
        Next


        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)


        strResult = ""
        ' The hex string is built even after a failure, so callers must check the return code
        ' before using strResult.
        For i = 0 To (strbuflen - 1)
            strResult = strResult + myArray2(i).ToString("X2")
        Next
        Return temp

    End Function
    ''' <summary>
    ''' Writes a number with command 3 and, if that succeeds, reads the info number back within one
    ''' hold of the semaphore. No other caller can change it in between.
    ''' </summary>
    Public Function WriteConfigAndReadA(ByVal iBeginIndex As Integer, ByRef iSerialH As Integer, ByVal strSerial As String) As Integer
        Dim iRet, iMutexHandle As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = WriteInfoNumberA(iBeginIndex, strSerial)
        If iRet = 0 Then
            iRet = ReadInfoNumber(iSerialH, strSerial)
        End If

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteConfigAndReadA = iRet
    End Function

    ''' <summary>
    ''' Same as WriteConfigAndReadA, but the write uses command 4.
    ''' </summary>
    Public Function WriteConfigAndReadB(ByVal iBeginIndex As Integer, ByRef iSerialH As Integer, ByVal strSerial As String) As Integer
        Dim iRet, iMutexHandle As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)


        iRet = WriteInfoNumberB(iBeginIndex, strSerial)
        If iRet = 0 Then
            iRet = ReadInfoNumber(iSerialH, strSerial)
        End If

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteConfigAndReadB = iRet
    End Function

    ''' <summary>
    ''' Serialized ResetDeviceCore.
    ''' </summary>
    Public Function ResetDevice(ByVal strSerial As String) As Integer
        Dim iRet, iMutexHandle As Integer

        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        iRet = ResetDeviceCore(strSerial)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        ResetDevice = iRet
    End Function

    ''' <summary>
    ''' Sends command &amp;H20 and succeeds only if reply byte 0 is 0. Otherwise it returns -82, or
    ''' -93 if sending or reading the report failed.
    ''' </summary>
    Private Function ResetDeviceCore(ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim hHost, iRet As Integer

        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            ResetDeviceCore = -92
            Exit Function
        End If

        myBuf(1) = &H20
        If Not SetFeatureReport(hHost, myBuf, 2) Then
            CloseHandle(hHost)
            ResetDeviceCore = -93
            Exit Function
        End If
        If Not GetFeatureReport(hHost, mybuff, 2) Then
            CloseHandle(hHost)
            ResetDeviceCore = -93
            Exit Function
        End If
        CloseHandle(hHost)


        If mybuff(0) <> &H0 Then
            ResetDeviceCore = -82
            Exit Function
        End If

        ResetDeviceCore = 0

    End Function

    ''' <summary>
    ''' Command 6: sends up to 8 bytes from buffIn with the 8 authorization bytes from buffOut.
    ''' Address bytes 2 and 3 are always 0, and reply byte 0 must be 0.
    ''' </summary>
    Private Function WriteKeyBlock(ByRef buffIn() As Byte, ByVal offset As Short, ByVal length As Short, ByRef buffOut() As Byte, ByVal strSerial As String) As Integer
        Dim myBuf(0 To 25) As Byte
        Dim mybuff(0 To 25) As Byte
        Dim iRet, hHost As Integer

        If length > 8 Then
            WriteKeyBlock = -87
            Exit Function
        End If

        iRet = OpenDevice(hHost, strSerial)
        If iRet <> 0 Then
            WriteKeyBlock = -92
            Exit Function
        End If
        myBuf(1) = &H6
        myBuf(2) = &H0
        myBuf(3) = &H0
        myBuf(4) = CByte(length)
        ' buffOut here is the authorization (old password) and buffIn is the new data. This is the
        ' opposite of what the names suggest.
        For i = 0 To 7
            myBuf(5 + i) = buffOut(i)
        Next
        For i = 0 To length - 1
            myBuf(13 + i) = buffIn(i)
        Next
        If Not SetFeatureReport(hHost, myBuf, 13 + length) Then
            CloseHandle(hHost)
            WriteKeyBlock = -93
            Exit Function
        End If
        If Not GetFeatureReport(hHost, mybuff, 2) Then
            CloseHandle(hHost)
            WriteKeyBlock = -93
            Exit Function
        End If
        CloseHandle(hHost)

        If mybuff(0) <> &H0 Then
            WriteKeyBlock = -82
            Exit Function
        End If

        WriteKeyBlock = 0
    End Function

    ''' <summary>
    ''' Replaces the key-level password through WriteKeyBlock. The old password bytes authorize the
    ''' command and the new bytes are sent as data, all within one hold of the semaphore.
    ''' </summary>
    Public Function WriteSecureBlockC(ByVal oldpwd1 As String, ByVal oldpwd2 As String, ByVal newpwd1 As String, ByVal newpwd2 As String, ByVal strSerial As String) As Integer

        Dim iRet As Integer
        Dim arr(0 To 8) As Byte
        Dim barr(0 To 8) As Byte

        PasswordToBytes(oldpwd1, oldpwd2, arr)
        PasswordToBytes(newpwd1, newpwd2, barr)

        Dim BlockOffset As Short

        BlockOffset = &H0

        Dim iMutexHandle As Integer
        iMutexHandle = CreateSemaphore(0, 1, 1, "HIDKEY")
        WaitForSingleObject(iMutexHandle, INFINITE)

        iRet = WriteKeyBlock(barr, BlockOffset, 8, arr, strSerial)

        ReleaseSemaphore(iMutexHandle, 1, 0)
        CloseHandle(iMutexHandle)

        WriteSecureBlockC = iRet

    End Function

End Module
End Namespace
