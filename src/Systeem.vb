Imports System.Runtime.InteropServices

''' <summary>
''' Wraps Win32 calls that read details of the local machine. Buffers passed as ByVal String use the
''' ANSI ("A") entry points and are filled in place by the API.
''' </summary>
Friend Class Systeem

    Private Declare Function apiUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Private Declare Function apiCompName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Private Declare Function apiWindDir Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Private Declare Function apiSysDir Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    ''' <summary>
    ''' The argument order differs from GetWindowsDirectory and GetSystemDirectory: the buffer
    ''' length comes first and the buffer second.
    ''' </summary>
    Private Declare Function apiTempDir Lib "kernel32" Alias "GetTempPathA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    Private Declare Sub apiMemStatus Lib "kernel32" Alias "GlobalMemoryStatus" (ByRef lpBuffer As MEMORYSTATUS)
    Private Declare Sub apiSystemInfo Lib "kernel32" Alias "GetSystemInfo" (ByRef lpSystemInfo As SYSTEM_INFO)
    Private Declare Function apiDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer
    Private Declare Function apiDiskFreeSpace Lib "kernel32" Alias "GetDiskFreeSpaceA" (ByVal lpRootPathName As String, ByRef lpSectorsPerCluster As Integer, ByRef lpBytesPerSector As Integer, ByRef lpNumberOfFreeClusters As Integer, ByRef lpTotalNumberOfClusters As Integer) As Integer
    Private Declare Function apiFastFreeSpace Lib "STKIT432.DLL" Alias "DISKSPACEFREE" () As Integer
    Private Declare Function apiGetDrives Lib "kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    Private Declare Function apiSerialNumber Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
    Private Declare Function apiMonitors Lib "winspool.drv" Alias "EnumMonitorsA" (ByVal pName As String, ByVal Level As Integer, ByRef pMonitors As Byte, ByVal cbBuf As Integer, ByRef pcbNeeded As Integer, ByRef pcReturned As Integer) As Integer
    Private Declare Function apiGetVersion Lib "kernel32" Alias "GetVersionExA" (ByRef lpVersionInformation As OSVERSIONINFO) As Integer
    Private Declare Function apiKeyboardType Lib "user32" Alias "GetKeyboardType" (ByVal nTypeFlag As Integer) As Integer

#Region "Types"
    ''' <summary>
    ''' Eight 4-byte fields make 32 bytes. This is the value FreeMemory puts in dwLength, so adding,
    ''' removing or reordering fields breaks that call.
    ''' </summary>
    Private Structure MEMORYSTATUS
        Dim dwLength As Integer
        Dim dwMemoryLoad As Integer
        Dim dwTotalPhys As UInteger
        Dim dwAvailPhys As UInteger
        Dim dwTotalPageFile As Integer
        Dim dwAvailPageFile As Integer
        Dim dwTotalVirtual As Integer
        Dim dwAvailVirtual As Integer
    End Structure

    Private Structure MONITOR_INFO_1
        Dim pName As String
    End Structure

    Private Structure MONITOR_INFO_2
        Dim pName As String
        Dim pEnvironment As String
        Dim pDLLName As String
    End Structure

    ''' <summary>
    ''' szCSDVersion is fixed at 128 characters so the structure keeps the fixed size and layout the
    ''' native call expects.
    ''' </summary>
    Private Structure OSVERSIONINFO
        Dim dwOSVersionInfoSize As Integer
        Dim dwMajorVersion As Integer
        Dim dwMinorVersion As Integer
        Dim dwBuildNumber As Integer
        Dim dwPlatformId As Integer
        <MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=128), VBFixedString(128)> Dim szCSDVersion As String
    End Structure

    ''' <summary>
    ''' Field order and count must match the native layout, because the API writes the fields by
    ''' position.
    ''' </summary>
    Private Structure SYSTEM_INFO
        Dim dwOemID As Integer
        Dim dwPageSize As Integer
        Dim lpMinimumApplicationAddress As Integer
        Dim lpMaximumApplicationAddress As Integer
        Dim dwActiveProcessorMask As Integer
        Dim dwNumberOfProcessors As Integer
        Dim dwProcessorType As Integer
        Dim dwAllocationGranularity As Integer
        Dim dwReserved As Integer
    End Structure
#End Region

    ''' <summary>
    ''' Results are in kilobytes. On Error Resume Next skips a failing step instead of raising it,
    ''' so the outputs can keep whatever values the caller passed in.
    ''' </summary>
    Public Sub DriveInfo(strRoot As String, ByRef lngTotalSpace As Integer, ByRef lngFreeSpace As Integer)
        'Returns the total size of and available space on a given drive

        On Error Resume Next

        Dim lngFreeClusters As Integer
        Dim lngTotalClusters As Integer
        Dim lngSectorsPerCluster As Integer
        Dim lngBytesPerSector As Integer

        If apiDiskFreeSpace(strRoot, lngSectorsPerCluster, lngBytesPerSector, lngFreeClusters, _
            lngTotalClusters) Then
            ' Worked example: 8 sectors per cluster × 512 bytes = 4096 bytes per cluster, and
            ' 1,000,000 clusters / 1024 = 976.5625, giving 4,000,000 KB.
            lngTotalSpace = ((lngSectorsPerCluster * lngBytesPerSector) * (lngTotalClusters / 1024))
            lngFreeSpace = ((lngSectorsPerCluster * lngBytesPerSector) * (lngFreeClusters / 1024))
        Else
            ' A failed API call reports both sizes as zero.
            lngTotalSpace = 0
            lngFreeSpace = 0
        End If

    End Sub

    ''' <summary>
    ''' Each count is added to the value the caller passes in and is never reset here, so callers
    ''' must pass zeros to get a plain count.
    ''' </summary>
    Public Sub Drives(ByRef intRemovable As Short, ByRef intNotRemovable As Short, ByRef intCD As Short, ByRef intRAM As Short, ByRef intNetwork As Short)
        'Counts all removable, non-removable, network, RAM, and CD-ROM drives in the system

        Dim lngReturn As Integer
        Dim lngBuffer As Integer
        Dim strBuffer As String
        Dim strCurrentDrive As String
        Dim intCurrentChar As Short
        Dim intDrives As Short

        'GetLogicalDriveStrings requires a buffer size, but you don't know how large the
        'buffer needs to be until after you get the drive strings. To solve the chicken-'n'-egg
        'problem, start with a reasonable buffer size. If this size is not enough, the return
        'value is the required buffer size.

        'Start with size 10 (enough space for two drives: "C:\" + Chr(0) for each)
        lngBuffer = 10

        ' Worked example: three drives need 3 × 4 = 12 characters plus a final null. The first
        ' call with 10 returns 13, and the second call with 13 returns 12, which ends the loop.
        Do
            'strBuffer is initialized to a string of length lngBuffer
            strBuffer = Space(lngBuffer)

            'strBuffer will be filled with drive info
            lngReturn = apiGetDrives(lngBuffer, strBuffer)
            'On return, lngReturn contains the size required for strBuffer

            If lngReturn <= lngBuffer Then Exit Do
            lngBuffer = lngReturn
        Loop

        'After the loop, lngReturn will equal the number of drives * 4
        intDrives = 0

        'Parse the contents of strBuffer into its individual drives
        For intCurrentChar = 1 To lngReturn - 3 Step 4
            intDrives = intDrives + 1
            ' Each entry is "X:\" followed by a null, so a root starts at positions 1, 5, 9 and so
            ' on. Mid takes only the three-character root.
            strCurrentDrive = Mid(strBuffer, intCurrentChar, 3)
            ' Matching relies on the exact texts returned by DriveType. A drive whose type gives
            ' an empty string is not counted.
            Select Case DriveType(strCurrentDrive)
                Case "Removable drive"
                    intRemovable = intRemovable + 1
                Case "Fixed drive"
                    intNotRemovable = intNotRemovable + 1
                Case "Network drive"
                    intNetwork = intNetwork + 1
                Case "CD-ROM drive"
                    intCD = intCD + 1
                Case "RAM-disk"
                    intRAM = intRAM + 1
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Return values 0 and 1 (type unknown, or the root path is invalid) fall through to the empty
    ''' string.
    ''' </summary>
    Public Function DriveType(strRoot As String) As String
        'Returns a string describing a given drive

        Select Case apiDriveType(strRoot)
            Case 2
                'The drive is a removable disk drive.
                DriveType = "Removable drive"
            Case 3
                'The drive is a fixed disk drive.
                DriveType = "Fixed drive"
            Case 4
                'The drive is a remote (network) drive.
                DriveType = "Network drive"
            Case 5
                'The drive is a CD-ROM drive.
                DriveType = "CD-ROM drive"
            Case 6
                'The drive is a RAM disk.
                DriveType = "RAM-disk"
            Case Else
                'The drive type cannot be determined
                DriveType = ""
        End Select
    End Function

    ''' <summary>
    ''' Inserts a dot before every group of three digits, counted from the right. For example,
    ''' 1234567 gives "1.234.567" and 123 stays "123".
    ''' </summary>
    Public Function PutPoints(lngNumber As Integer) As String
        Dim strFormNumber As String
        Dim pntPoint As Short
        Dim pntNumber As Short
        Dim strRet As String = ""
        If Len(lngNumber) > 3 Then
            ' Digits are counted without a minus sign.
            pntPoint = Len(CStr(Math.Abs(CLng(lngNumber)))) \ 3
            ' When the digit count is a multiple of three, one dot fewer is needed so the result
            ' does not start with a dot. For example, 6 digits give 6 \ 3 = 2 groups but only 1
            ' dot.
            If pntPoint = Len(CStr(Math.Abs(CLng(lngNumber)))) / 3 Then pntPoint = pntPoint - 1
            For pntNumber = 0 To pntPoint - 1
                strFormNumber = "." & Mid(lngNumber, Len(CStr(lngNumber)) - (pntNumber * 3 + 2), 3) & strRet
                strRet = strFormNumber
            Next pntNumber
            ' After the loop pntNumber equals the number of dots, so this is the length of the
            ' leading group: 7 digits give 1 and 6 digits give 3.
            pntPoint = Len(CStr(lngNumber)) - ((pntNumber - 1) * 3 + 2) - 1
            strFormNumber = Left(lngNumber, pntPoint) & strRet
        Else
            strFormNumber = lngNumber
        End If

        PutPoints = strFormNumber
    End Function

    ''' <summary>
    ''' The DLL call takes no drive argument and reports on the current drive. The process-wide
    ''' current drive is therefore switched for the duration of the call, and any other code reading
    ''' the current directory meanwhile sees the other drive.
    ''' </summary>
    Public Function FastDiskSpace(strRoot As String) As Integer
        'Uses a Microsoft-supplied DLL instead of the low-level API to retrieve the 
        '_AVAILABLE_ space on a drive. Space is returned in k.

        Dim lngRet As Integer
        Dim strCurrentDrive As String

        Try
            'Save the current default directory
            strCurrentDrive = CurDir()

            'Change drives, using a Visual Basic built-in
            'Note: the ChDrive method in VB.NET only takes one argument
            ChDrive(strRoot)

            'Call the API
            lngRet = apiFastFreeSpace()

            'Return to the original drive
            ChDrive(Left(strCurrentDrive, 2))

            'Unfortunately, since CurDir() only returns the current directory (and not
            'the current drive, too) on the current drive, we still have to change back
            'to that directory
            ChDir(strCurrentDrive)
        Catch Exc As Exception
            StoreDebugInfoFile("Function: FastDiskSpace - Message   : ", Exc.Message, "", "", "", "")
            StoreDebugInfoFile("Function: FastDiskSpace - Source    : ", Exc.Source, "", "", "", "")
            StoreDebugInfoFile("Function: FastDiskSpace - StackTrace: ", Exc.StackTrace, "", "", "", "")
            ' Nothing assigned to an Integer is 0, so a failure returns 0.
            lngRet = Nothing
        Finally
            ' Runs after an exception as well, so the original drive and directory are restored in
            ' both cases.
            ChDrive(Left(strCurrentDrive, 2))
            ChDir(strCurrentDrive)
        End Try

        FastDiskSpace = lngRet
    End Function

    Public Sub FreeMemory(ByRef btePercentUsed As Byte, ByRef lngTotalRam As Integer, ByRef lngFreeRam As Integer)

        Dim udtMem As MEMORYSTATUS

        ' The size must be set before the call and matches the eight 4-byte fields of
        ' MEMORYSTATUS.
        udtMem.dwLength = 32
        apiMemStatus(udtMem)

        btePercentUsed = udtMem.dwMemoryLoad
        ' Bytes are converted to kilobytes and rounded to an Integer. For example, 2,147,483,647
        ' bytes gives 2,097,152 KB.
        lngTotalRam = (udtMem.dwTotalPhys / 1024)
        lngFreeRam = (udtMem.dwAvailPhys / 1024)

    End Sub

    Public Function FunctionKeys() As Byte
        'Returns the number of function keys on the user's keyboard

        FunctionKeys = apiKeyboardType(2)
    End Function

    Public Function KeyboardType() As String
        'Returns the user's keyboard type as a string

        KeyboardType = ""
        ' Type flag 0 asks for the keyboard type. A value outside 1 to 7 leaves the empty string.
        Select Case apiKeyboardType(0)
            Case 1
                KeyboardType = "IBM PC/XT or compatible (83 key)"
            Case 2
                KeyboardType = "Olivetti ""ico"" (102 key)"
            Case 3
                KeyboardType = "IBM PC/AT or compatible (84 key)"
            Case 4
                KeyboardType = "IBM enhanced (101 or 102 key)"
            Case 5
                KeyboardType = "Nokia 1050 or compatible"
            Case 6
                KeyboardType = "Nokia 9140 or compatible"
            Case 7
                KeyboardType = "Japanese"
        End Select

    End Function

    Public Sub SystemInfo(ByRef strProcessor As String, ByRef lngNumOfProcessors As Integer, ByRef lngActiveProcessor As Integer, ByRef OEMid As Integer)

        Dim udtSystem As SYSTEM_INFO

        apiSystemInfo(udtSystem)

        ' A bit mask of active processors. For example, 15 (binary 1111) means processors 0 to 3.
        lngActiveProcessor = udtSystem.dwActiveProcessorMask
        lngNumOfProcessors = udtSystem.dwNumberOfProcessors
        OEMid = udtSystem.dwOemID

        ' For any other processor type value strProcessor is not assigned, so the caller keeps its
        ' own initial value.
        Select Case udtSystem.dwProcessorType
            Case 386
                strProcessor = "80386"
            Case 486
                strProcessor = "80486"
            Case 586
                strProcessor = "Intel Pentium"
        End Select

    End Sub

    Public Function TempDir() As String
        'Returns the path to the system's temp directory

        Dim intReturn As Integer
        Dim strTempDir As String

        strTempDir = Space(50)
        ' The buffer holds 50 characters. A longer path gives its needed size, and the call is
        ' made again with a buffer of that size.
        intReturn = apiTempDir(50, strTempDir)
        If intReturn > 50 Then strTempDir = Space(intReturn) : intReturn = apiTempDir(intReturn, strTempDir)

        If intReturn > 0 Then
            TempDir = strTempDir
            'Strip null terminator
            TempDir = RTrim(TempDir)
            TempDir = StripTerminator(TempDir)
            'add a trailing \ if necessary
            If Right(TempDir, 1) <> System.IO.Path.DirectorySeparatorChar Then
                TempDir = TempDir & System.IO.Path.DirectorySeparatorChar
            End If
        Else
            TempDir = ""
        End If

    End Function

    Public Function SystemDir() As String
        'Returns the path to the Windows System Directory
        '(normally \Windows\System under 95/98/ME, \WinNT\System32 under NT/2000

        Dim intReturn As Integer
        Dim strSysDir As String

        strSysDir = Space(50)
        intReturn = apiSysDir(strSysDir, 50)

        If intReturn > 0 Then
            SystemDir = strSysDir
            'Strip null terminator
            SystemDir = RTrim(SystemDir)
            SystemDir = StripTerminator(SystemDir)
            'add a trailing \ if necessary
            If Right(SystemDir, 1) <> System.IO.Path.DirectorySeparatorChar Then
                SystemDir = SystemDir & System.IO.Path.DirectorySeparatorChar
            End If
        Else
            SystemDir = ""
        End If
    End Function

    Public Function ComputerName() As String
        'Returns the computer name

        Dim strBuffer As String
        Dim lngBufferLen As Integer
        Dim intReturn As Integer

        'assumption: NetBIOS names (except for DNS names)
        'are limited to 15 characters
        lngBufferLen = 50
        strBuffer = Space(lngBufferLen)

        ' nSize goes in as the buffer size, and the API overwrites it with the number of
        ' characters it copied.
        intReturn = apiCompName(strBuffer, lngBufferLen)
        If intReturn > 0 Then
            ComputerName = strBuffer
            'Strip null terminator
            ComputerName = RTrim(ComputerName)
            ComputerName = StripTerminator(ComputerName)
        Else
            ComputerName = ""
        End If
    End Function

    ''' <summary>
    ''' Returns the text before the first null character. A string without a null is returned
    ''' unchanged.
    ''' </summary>
    Private Function StripTerminator(strString As String) As String
        Dim intZeroPos As Short
        intZeroPos = InStr(strString, Chr(0))
        If intZeroPos > 0 Then
            StripTerminator = Left(strString, intZeroPos - 1)
        Else
            StripTerminator = strString
        End If
    End Function

    Public Function UserName() As String
        'Returns the network login name

        Dim lngBufferLen As Integer
        Dim lngReturn As Integer
        Dim strUser As String

        'In Win 95, apiUserName will always return a
        'zero length string. This is because networking
        'is an optional installation.

        'Initialize the buffer to a string of 50 spaces
        strUser = Space(50)

        'Set the max length of the returned string
        lngBufferLen = 50

        lngReturn = apiUserName(strUser, lngBufferLen)

        If lngReturn > 0 Then
            UserName = strUser
            'Strip null terminator
            UserName = RTrim(UserName)
            UserName = StripTerminator(UserName)
        Else
            UserName = ""
        End If

    End Function

    Public Function SerialNumber(strRoot As String) As String
        'Returns the serial number of the specified drive, if formatted
        '(2000/XP/2003/Vista/7 or NT/95/98/ME)

        Dim lngSerialNum As Integer, lngNotUsed1 As Integer
        Dim lngNotUsed2 As Integer
        Dim strTemp As String = "", strNotUsed4 As String = ""

        ' Empty buffers of length 0 are passed for the volume name and file system name because
        ' only the serial number is used.
        If apiSerialNumber(strRoot, strNotUsed4, Len(strNotUsed4), lngSerialNum, lngNotUsed1, lngNotUsed2, strTemp, Len(strTemp)) Then
            'Turn the serial number into Hex and format
            'with upper zeros
            strTemp = Right("00000000" & Hex(lngSerialNum), 8)
            ' Worked example: a serial of &H1234ABCD becomes "1234ABCD" and then "1234-ABCD".
            SerialNumber = Left(strTemp, 4) & "-" & Right(strTemp, 4)
        Else
            ' Any failed call gives this fixed text instead of an error.
            SerialNumber = "0000-0000"
        End If
    End Function

    Public Function VolumeLabel(strRoot As String) As String
        'Returns the volume label, if any
        Try
            ' Dir with the Volume attribute returns the label of the given root.
            VolumeLabel = Dir(strRoot, FileAttribute.Volume)
            VolumeLabel = StripTerminator(VolumeLabel)
            ' "NoName" marks a volume without a label. The empty string is kept for the error
            ' case, so callers can tell the two apart.
            If VolumeLabel = "" Then VolumeLabel = "NoName"
        Catch Exc As Exception
            StoreDebugInfoFile("Function: VolumeLabel - Message   : ", Exc.Message, "", "", "", "")
            StoreDebugInfoFile("Function: VolumeLabel - Source    : ", Exc.Source, "", "", "", "")
            StoreDebugInfoFile("Function: VolumeLabel - StackTrace: ", Exc.StackTrace, "", "", "", "")
            VolumeLabel = ""
        End Try
    End Function

    Public Function WinDir() As String
        'Returns the path to the Windows directory

        Dim intReturn As Integer
        Dim strWinDir As String

        strWinDir = Space(50)
        intReturn = apiWindDir(strWinDir, 50)

        If intReturn > 0 Then
            WinDir = strWinDir
            'Strip null terminator
            WinDir = RTrim(WinDir)
            WinDir = StripTerminator(WinDir)
            'add a trailing \ if necessary
            If Right(WinDir, 1) <> System.IO.Path.DirectorySeparatorChar Then WinDir = WinDir & System.IO.Path.DirectorySeparatorChar
        Else
            WinDir = ""
        End If

    End Function

    Public Sub WinVer(ByRef intMajor As Short, ByRef intMinor As Short, ByRef strPlatform As String)
        'Returns the major and minor versions and platforms of the current operating system

        intMajor = System.Environment.OSVersion.Version.Major.ToString
        intMinor = System.Environment.OSVersion.Version.Minor.ToString

        Select Case System.Environment.OSVersion.Platform.ToString
            Case "Win32Windows"
                ' Minor versions other than 10 and 90 leave strPlatform as the caller passed it.
                If intMinor = 10 Then
                    'Windows 98
                    strPlatform = "Windows 98"
                Else
                    If intMinor = 90 Then
                        'windows 95 is for dinosaurs
                        strPlatform = "Windows ME"
                    End If
                End If
            Case "Win32NT"
                ' Major and minor combinations not listed here leave strPlatform unchanged.
                If intMajor = 4 Then
                    strPlatform = "Windows NT 4.0"
                Else
                    If (intMajor = 5) And (intMinor = 0) Then
                        strPlatform = "Windows 2000"
                    Else
                        If (intMajor = 5) And (intMinor = 1) Then
                            strPlatform = "Windows XP"
                        Else
                            If (intMajor = 5) And (intMinor = 2) Then
                                strPlatform = "Windows Server 2003"
                            Else
                                If (intMajor = 6) And (intMinor = 0) Then
                                    strPlatform = "Windows Vista"
                                Else
                                    If (intMajor = 6) And (intMinor = 1) Then
                                        strPlatform = "Windows 7"
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Case Else
                ' Any other platform resets both numbers to 0 and the platform to an empty string.
                intMajor = Nothing
                intMinor = Nothing
                strPlatform = ""
        End Select
    End Sub

End Class
