Imports Microsoft.Win32
Imports System.ComponentModel

''' <summary>
''' Wraps Win32 calls through their ANSI ("A") entry points and hands results back as return values
''' or through ByRef parameters.
''' </summary>
Friend Class Systeem
'API STUFF

    Private Declare Function apiUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    'Results from GetUserName (advapi32.dll)

    Private Declare Function apiCompName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    'Results from GetComputerName (kernel32.dll)

    Private Declare Function apiWindDir Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    'Results from GetWindowsDirectory (kernel32.dll)

    Private Declare Function apiSysDir Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    'Results from GetSystemDirectory (kernel32.dll)

    Private Declare Function apiTempDir Lib "kernel32" Alias "GetTempPathA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    'Results from GetTempPath (kernel32.dll)

    Private Declare Sub apiMemStatus Lib "kernel32" Alias "GlobalMemoryStatus" (ByRef lpBuffer As MEMORYSTATUS)
    'Results from GlobalMemoryStatus (kernel32.dll)

    Private Declare Sub apiSystemInfo Lib "kernel32" Alias "GetSystemInfo" (ByRef lpSystemInfo As SYSTEM_INFO)
    'Results from GetSystemInfo (kernel32.dll)

    Private Declare Function apiDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer
    'Results from GetDriveType (kernel32.dll)

    Private Declare Function apiDiskFreeSpace Lib "kernel32" Alias "GetDiskFreeSpaceA" (ByVal lpRootPathName As String, ByRef lpSectorsPerCluster As Integer, ByRef lpBytesPerSector As Integer, ByRef lpNumberOfFreeClusters As UInt32, ByRef lpTtoalNumberOfClusters As UInt32) As Integer
    'Results from GetDiskFreeSpace (kernel32.dll)

    Private Declare Function apiFastFreeSpace Lib "STKIT432.DLL" Alias "DISKSPACEFREE" () As Integer
    'Results from DISKSPACEFREE (STKIT432.DLL)

    Private Declare Function apiGetDrives Lib "kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    'Results from GetLogicalDriveStrings (kernel32.dll)

    Private Declare Function apiSerialNumber Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
    'Results from GetVolumeInformation (kernel32.dll)

   Private Declare Auto Function GetVolumeInformation Lib "kernel32.dll" (ByVal RootPathName As String, _
        ByVal VolumeNameBuffer As System.Text.StringBuilder, ByVal VolumeNameSize As UInt32, _
            ByRef VolumeSerialNumber As UInt32, ByRef MaximumComponentLength As UInt32, _
            ByRef FileSystemFlags As UInt32, ByVal FileSystemNameBuffer As System.Text.StringBuilder, _
            ByVal FileSystemNameSize As UInt32) As UInt32

    Private Declare Function apiMonitors Lib "winspool.drv" Alias "EnumMonitorsA" (ByVal pName As String, ByVal Level As Integer, ByRef pMonitors As Byte, ByVal cbBuf As Integer, ByRef pcbNeeded As Integer, ByRef pcReturned As Integer) As Integer
    'Results from EnumMonitors (winspool.drv)

    Private Declare Function apiGetVersion Lib "kernel32" Alias "GetVersionExA" (ByRef lpVersionInformation As OSVERSIONINFO) As Integer
    'Results from GetVersionEx (kernel32.dll)

    Private Declare Function apiKeyboardType Lib "user32" Alias "GetKeyboardType" (ByVal nTypeFlag As Integer) As Integer
    'Results from GetKeyboardType (user32.dll)

    Private Structure MONITOR_INFO_1
        Dim pName As String
    End Structure

    Private Structure MONITOR_INFO_2
        Dim pName As String
        Dim pEnvironment As String
        Dim pDLLName As String
    End Structure

    ''' <summary>
    ''' Eight 4-byte fields, 32 bytes in all, which is why FreeMemory sets dwLength to 32. The field
    ''' order must match what GlobalMemoryStatus writes.
    ''' </summary>
    Private Structure MEMORYSTATUS
        Dim dwLength As Integer
        Dim dwMemoryLoad As Integer
        Dim dwTotalPhys As Integer
        Dim dwAvailPhys As Integer
        Dim dwTotalPageFile As Integer
        Dim dwAvailPageFile As Integer
        Dim dwTotalVirtual As Integer
        Dim dwAvailVirtual As Integer
    End Structure

    ''' <summary>
    ''' The field order must match the layout GetSystemInfo fills, so fields must not be reordered
    ''' or removed.
    ''' </summary>
    Private Structure SYSTEM_INFO
       Dim dwOemID As Integer
       Dim dwPageSize as Integer
       Dim lpMinimumApplicationAddress as Integer
       Dim lpMaximumApplicationAddress as Integer
       Dim dwActiveProcessorMask as Integer
       Dim dwNumberOfProcessors as Integer
       Dim dwProcessorType as Integer
       Dim dwAllocationGranularity as Integer
       Dim dwReserved as Integer
    End Structure

    Private Structure OSVERSIONINFO
       Dim dwOSVersionInfoSize as Integer
       Dim dwMajorVersion as Integer
       Dim dwMinorVersion as Integer
       Dim dwBuildNumber as Integer
       Dim dwPlatformId as Integer
       <System.Runtime.InteropServices.MarshalAs( _
        System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=  _
        128), VBFixedString(128)>  Dim szCSDVersion as String
    End Structure
    ''' <summary>
    ''' Both results are in megabytes. For example, 8 sectors * 512 bytes is 4096 bytes per cluster,
    ''' and 1,000,000 clusters / 1048576 is 0.95367431640625, giving 3,906 MB.
    ''' </summary>
    Sub DriveInfo(ByVal strRoot As String, ByRef lngTotalSpace As Integer, ByRef lngFreeSpace As Integer)
        On Error Resume Next
        'Fill the parameters intFreeSpace and intTotalSpace with the free and total space on the specified
        'drive (strRoot)

        Dim intTotalClusters As UInt32
        Dim intFreeClusters As UInt32
        Dim lngSectorsPerCluster As Integer
        Dim lngBytesPerSector As Integer
        Dim lngAPIResult As Integer

        lngAPIResult = apiDiskFreeSpace(strRoot, lngSectorsPerCluster, lngBytesPerSector, intFreeClusters, intTotalClusters)

        ' GetDiskFreeSpace returns zero on failure, and then both outputs are reported as 0.
        If lngAPIResult <> 0 Then
            lngTotalSpace = lngSectorsPerCluster * lngBytesPerSector * (intTotalClusters / 1048576)
            lngFreeSpace = lngSectorsPerCluster * lngBytesPerSector * (intFreeClusters / 1048576)
        Else
            lngTotalSpace = 0
            lngFreeSpace = 0
        End If

    End Sub

    ''' <summary>
    ''' The counters are only ever incremented, never reset, so callers must pass them in as zero.
    ''' Drives whose type DriveType does not recognise are not counted.
    ''' </summary>
    Sub Drives(ByRef intRemovable As Short, ByRef intNotRemovable As Short, ByRef intCD As Short, ByRef intRAM As Short, ByRef intNetwork As Short)
        'Check what types of drives this system has
        'Fill the parameters intRemovable, intNotRemovable, intCD, intRam with the number of the drive types

        Dim lngAPIResult As Integer
        Dim lngBuffer As Integer
        Dim strBufferSpace As String
        Dim strDriveNames As String 'String with all the drivenames ("A?\ \C?\ \D?\ \E?\...")
        Dim strDriveType As String 'E.g. "Fixed Drive"
        Dim strSingleDrive As String 'E.g. "C"
        Dim intDriveCount As Short
        Dim intCounter As Short

        'Build a buffer
        lngBuffer = 10

        'We don't know how much room we need for all the drivenames
        'so we check the needed length first

        Do
            strBufferSpace = Space(lngBuffer)

            'Get all Drives and put the result into our buffer (API function StrBufferSpace)
            lngAPIResult = apiGetDrives(lngBuffer, strBufferSpace)

            'If API-result is > then our buffer we resize our buffer and try again (Do Loop)
            If lngAPIResult > lngBuffer Then
                ' When the buffer is too small, GetLogicalDriveStrings returns the length it
                ' needs, so the call is repeated with that size.
                lngBuffer = lngAPIResult
            Else
                Exit Do
            End If
        Loop

        strDriveNames = strBufferSpace 'Fill the string

        'Check every drive's type
        For intDriveCount = 1 To (lngAPIResult - 3) Step 4
            intCounter = intCounter + 1

            'Get drive letter
            strSingleDrive = Mid(strDriveNames, intDriveCount, 3)

            ' These texts must match DriveType's return values exactly. An empty result matches no
            ' Case and is not counted.
            Select Case DriveType(strSingleDrive)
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
        Next intDriveCount
    End Sub

    ''' <summary>
    ''' Maps GetDriveType codes 2 to 6 to text. Any other code, including 0 and 1, gives "".
    ''' Changing a text here means changing Drives as well.
    ''' </summary>
    Function DriveType(ByVal strRoot As String) As String
        'Returns the drive type of the dive specified by strRoot

        Select Case apiDriveType(strRoot)
            Case 2
                DriveType = "Removable drive"
            Case 3
                DriveType = "Fixed drive"
            Case 4
                DriveType = "Network drive"
            Case 5
                DriveType = "CD-ROM drive"
            Case 6
                DriveType = "RAM-disk"
            Case Else
                DriveType = ""
        End Select

    End Function

    Function PutPoints(ByVal lngNumber As Integer) As String
        'Split a number into thousands with a point every three digits
        'E.g. Call PutPoints(2780666) returns "2.780.666"

        Dim i As Short 'Counter
        Dim intDummy As Short
        Dim lngCurrentPosition As Integer 'Current position of point
        Dim strHelp As String

        If Len(lngNumber) > 3 Then
            'We calculate the number of points depending on the number's length
            i = Len(CStr(lngNumber)) \ 3
            ' When the digit count is an exact multiple of 3, one fewer point is needed. For
            ' example, 6 digits need 1 point, not 2.
            If i = Len(CStr(lngNumber)) / 3 Then i = i - 1

            For intDummy = 0 To i - 1
                'Calculate the position of the point
                lngCurrentPosition = Len(CStr(lngNumber)) - ((intDummy * 3) + 2)

                'Insert the point
                strHelp = "." & Mid(lngNumber, lngCurrentPosition, 3) & PutPoints
                PutPoints = strHelp
            Next

            'Calculate the size of the leftmost part (number with less than three digits)
            lngCurrentPosition = Len(CStr(lngNumber)) - (((intDummy - 1) * 3) + 2) - 1

            strHelp = Left(lngNumber, lngCurrentPosition) & PutPoints
        Else
            strHelp = lngNumber
        End If

        PutPoints = strHelp

    End Function

    Function FastDiskSpace(ByVal strRoot As String) As Integer
        'Uses a dll-function (see API stuff above)
        On Error GoTo handler

        'Declare DiskSpaceFree (Root As string, SpaceFree As Long) Lib "stkit432.dll"
        'See MS Q137038

        Dim intSpaceFree As Integer
        Dim strCurrentDrive As String 'To memorize the current drive

        strCurrentDrive = CurDir() 'Remember current path/drive
        ' DISKSPACEFREE takes no root and measures the current drive, so the drive is switched
        ' before the call. The current drive is process-wide while switched.
        ChDrive(strRoot) 'Change drive to specified drive

        intSpaceFree = apiFastFreeSpace() 'Call the API function
        ' Left(..., 2) takes the drive part, such as "C:" from "C:\Temp", and restores it before
        ' the full path.
        ChDrive(Left(strCurrentDrive, 2)) 'Restore old Drive/Path
        ChDir(strCurrentDrive)

        FastDiskSpace = intSpaceFree 'Return value

        Exit Function
' Errors from ChDrive or from the DLL call land here. The result is then 0 and the old drive and
' path are put back.
handler:
        FastDiskSpace = 0
        ChDrive(Left(strCurrentDrive, 2)) 'Restore old Drive/Path
        ChDir(strCurrentDrive)
    End Function
    ''' <summary>
    ''' Both amounts are in kilobytes. For example, 8,388,608 bytes gives 8192. btePercentUsed is
    ''' the memory load in the range 0 to 100.
    ''' </summary>
    Sub FreeMemory(ByRef btePercentUsed As Byte, ByRef lngTotalRam As Integer, ByRef lngFreeRam As Integer)
        'Fills the parameter btePercentUsed with the information got from GlobalMemoryStatus from kernel32.dll
        '(see API stuff above), lngTotalRam and lngFreeRam from ComputerInfo, whose amounts also pass 4 GB

       Dim udtMemoryStatus As MEMORYSTATUS 'User defined type used with call to apiGlobalMemoryStatus

        'Get memory information
        udtMemoryStatus.dwLength = 32 'Unused in apiGlobalMemoryStatus but needed
        apiMemStatus(udtMemoryStatus)

        btePercentUsed = udtMemoryStatus.dwMemoryLoad
        Dim ci As New Microsoft.VisualBasic.Devices.ComputerInfo
        lngTotalRam = ci.TotalPhysicalMemory / 1024
        lngFreeRam = ci.AvailablePhysicalMemory / 1024

    End Sub

    Function FunctionKeys() As Byte
        'Returns the number of function keys (either 10 or 12)

        FunctionKeys = apiKeyboardType(2)
    End Function

    Function KeyboardType() As String
        'Returns the a string telling what type of keyboard this is

        Dim strKeyboardType As String = ""

        ' Flag 0 asks for the keyboard type, and flag 2 in FunctionKeys asks for the function-key
        ' count. Codes outside 1 to 7 give "".
        Select Case apiKeyboardType(0)
            Case 1
                strKeyboardType = "IBM PC/XT or compatible (83 key)"
            Case 2
                strKeyboardType = "Olivetti ""ico"" (102 key)"
            Case 3
                strKeyboardType = "IBM PC/AT or compatible (84 key)"
            Case 4
                strKeyboardType = "IBM enhanced (101 or 102 key)"
            Case 5
                strKeyboardType = "Nokia 1050 or compatible"
            Case 6
                strKeyboardType = "Nokia 9140 or compatible"
            Case 7
                strKeyboardType = "Japanese"
        End Select

        KeyboardType = strKeyboardType

    End Function
    ''' <summary>
    ''' lngActiveProcessor receives a bit mask, not an index. For example, &amp;HF means processors
    ''' 0 to 3. strProcessor is left unchanged for processor types other than 386, 486 and 586.
    ''' </summary>
    Sub SystemInfo(ByRef strProcessor As String, ByRef lngNumOfProcessors As Integer, ByRef lngActiveProcessor As Integer, ByRef OEMid As Integer)
        'Fills the parameters strCPU, lngActiveProcessor, OEMid and lngNumOfProcessors with the information provided by GetSystemInfo (kernel32.dll)
        'In case of a multiprocessor-System you should call this with every CPU (lngActiveProcessor)

        Dim udtSystemInfo As SYSTEM_INFO 'User defined type used with call to apiGetSystemInfo

        apiSystemInfo(udtSystemInfo)

        lngActiveProcessor = udtSystemInfo.dwActiveProcessorMask
        lngNumOfProcessors = udtSystemInfo.dwNumberOfProcessors
        OEMid = udtSystemInfo.dwOemID
        Select Case udtSystemInfo.dwProcessorType
            Case 386
                strProcessor = "80386"
            Case 486
                strProcessor = "80486"
            Case 586
                strProcessor = "Intel Pentium"
        End Select

    End Sub

    Function TempDir() As String
        'Returns the temporary path for Windows

        Dim strBuffer As String
        Dim lngAPIResult As Integer

        ' The buffer starts as 50 spaces. RTrim drops the spaces left after the API's null, and
        ' StripTerminator then cuts at the null itself.
        strBuffer = Space(50)
        lngAPIResult = apiTempDir(50, strBuffer)
        If lngAPIResult > 50 Then strBuffer = Space(lngAPIResult) : lngAPIResult = apiTempDir(lngAPIResult, strBuffer)

        If lngAPIResult > 0 Then 'If successfull DLL-call
            TempDir = strBuffer
            TempDir = RTrim(TempDir) 'Cut off trailing spaces
            TempDir = StripTerminator(TempDir) 'Cut off trailing nulls

            ' Adds the separator only when it is missing, so callers can append a file name
            ' directly.
            If Right(TempDir, 1) <> System.IO.Path.DirectorySeparatorChar Then TempDir = (TempDir & System.IO.Path.DirectorySeparatorChar)
        Else
            TempDir = ""
        End If
    End Function

    Function SystemDir() As String
        'Returns the Windows system-path  (e.g. \Windows\System32)

        Dim strBuffer As String
        Dim lngAPIResult As Integer
        strBuffer = Space(50)
        lngAPIResult = apiSysDir(strBuffer, 50)

        If lngAPIResult > 0 Then 'If successfull DLL-call
            SystemDir = strBuffer
            SystemDir = RTrim(SystemDir) 'Cut off trailing spaces
            SystemDir = StripTerminator(SystemDir) 'Cut off trailing nulls

            If Right(SystemDir, 1) <> System.IO.Path.DirectorySeparatorChar Then SystemDir = (SystemDir & System.IO.Path.DirectorySeparatorChar)
        Else
            SystemDir = ""
        End If
    End Function

    Function ComputerName() As String
        'Returns the name of this computer

        Dim strBuffer As String 'Buffer for API call
        Dim lngBuffer As Integer
        Dim lngAPIResult As Integer

        strBuffer = Space(50)
        lngBuffer = 50

        ' nSize is passed ByRef. The API reads it as the buffer size and writes a length back into
        ' it.
        lngAPIResult = apiCompName(strBuffer, lngBuffer)

        If lngAPIResult > 0 Then 'If successfull DLL-call
            ComputerName = strBuffer
            ComputerName = RTrim(ComputerName) 'Cut off trailing spaces
            ComputerName = StripTerminator(ComputerName) 'Cut off trailing nulls
        Else
            ComputerName = ""
        End If
    End Function

    ''' <summary>
    ''' Returns everything before the first null. Input without a null, or an empty string, comes
    ''' back unchanged.
    ''' </summary>
    Private Function StripTerminator(ByVal strString As String) As String
        'Chop-off the vbNullChar from parameter strString

        Dim intZeroPos As Short

        intZeroPos = InStr(strString, vbNullChar)

        If intZeroPos > 0 Then
            StripTerminator = Left(strString, intZeroPos - 1)
        Else
            StripTerminator = strString
        End If
    End Function

    Function UserName() As String
        'Returns the current user name

        Dim strBuffer As String
        Dim lngBuffer As Integer
        Dim lngAPIResult As Integer

        strBuffer = Space(50)
        lngBuffer = 50

        lngAPIResult = apiUserName(strBuffer, lngBuffer)

        If lngAPIResult > 0 Then 'If successfull DLL-call
            UserName = strBuffer
            UserName = RTrim(UserName) 'Cut off trailing spaces
            UserName = StripTerminator(UserName) 'Cut off trailing nulls
        Else
            UserName = ""
        End If
    End Function

   Public Function GetVolumeInfo(ByVal FolderPath As String, ByRef VolumeName As String, ByRef VolumeSerialNumber As String, ByRef VolumeSerialNumber2 As UInt32, ByRef MaxComponentLength As UInt32, ByRef FileSystemFlags As UInt32, ByRef FileSystemName As String) As UInt32
        ' Reduces a path to its root with a trailing backslash, so "C:\Data\x" becomes "C:\". A
        ' relative path has no root and becomes "\".
        Dim FolderPathRoot As String = System.IO.Path.GetPathRoot(FolderPath)
        If Not FolderPathRoot.EndsWith("\") Then
            FolderPathRoot &= "\"
        End If

        Dim VolumeNameBuffer As New System.Text.StringBuilder(261)
        Dim FileSystemNameBuffer As New System.Text.StringBuilder(261)

        Dim apiResult As UInt32 = GetVolumeInformation(FolderPathRoot, VolumeNameBuffer, VolumeNameBuffer.Capacity, VolumeSerialNumber2, MaxComponentLength, FileSystemFlags, FileSystemNameBuffer, FileSystemNameBuffer.Capacity)
        ' GetVolumeInformation returns zero on failure. The error code is read right after the
        ' call and raised as a Win32Exception.
        If apiResult = 0 Then
            Throw New Win32Exception(Err.LastDllError)
        Else
            VolumeName = VolumeNameBuffer.ToString
            FileSystemName = FileSystemNameBuffer.ToString

            ' The first group holds the upper 16 bits and the second the lower 16 bits. For
            ' example, &H1234ABCD becomes "1234-ABCD".
            Dim serialNumberHighWord As Integer = VolumeSerialNumber2 \ 65536
            Dim serialNumberLowWord As Integer = VolumeSerialNumber2 - (serialNumberHighWord * 65536)

            VolumeSerialNumber = Hex(serialNumberHighWord).PadLeft(4, "0"c) & "-" & Hex(serialNumberLowWord).PadLeft(4, "0"c)
            Return apiResult
        End If
    End Function

      ''' <summary>
      ''' Goes through GetVolumeInfo, so a failure raises a Win32Exception instead of returning.
      ''' </summary>
      Function SerialNumber(ByVal strRoot As String, ByRef SerNum As String, ByRef SerNum2 As UInt32) As String
        'Fills SerNum and SerNum2 with the serial number of the disk indicated in the parameter strRoot

        Dim strVolumename As String = ""
        Dim lngMaxComponentLength As Integer
        Dim lngFileSystemFlags As Integer
        Dim strFileSystemnamebuffer As String = ""
        Dim lngAPIResult As UInt32

        lngAPIResult = GetVolumeInfo(strRoot, strVolumename, SerNum, SerNum2, lngMaxComponentLength, lngFileSystemFlags, strFileSystemnamebuffer)
    End Function

    Function VolumeLabel(ByVal strRoot As String) As String
        'Returns the volumelabel of the drive indicated by strRoot

        On Error GoTo handler

        Dim strVolume As String

        'Optional param in Microsoft.VisualBasic.FileSystem.Dir set to VBFileAttributeEnum.vbVolume returns the volume which...
        strVolume = Microsoft.VisualBasic.FileSystem.Dir(strRoot, FileAttribute.Volume)

        'We should take care of terminating Nulls!
        strVolume = StripTerminator(strVolume)

        ' An unlabelled drive gives "NoName", while any error gives "" through the handler.
        If strVolume = "" Then
            strVolume = "NoName"
        End If

        VolumeLabel = strVolume

        Exit Function
handler:
        VolumeLabel = ""
    End Function

    Function WinDir() As String
        'Returns the Windows-path  (e.g. \Windows)

        Dim strBuffer As String
        Dim lngAPIResult As Integer

        strBuffer = Space(50)
        lngAPIResult = apiWindDir(strBuffer, 50)

        If lngAPIResult > 0 Then 'If successfull DLL-call
            WinDir = strBuffer
            WinDir = RTrim(WinDir) 'Cut off trailing spaces
            WinDir = StripTerminator(WinDir) 'Cut off trailing nulls

            If Right(WinDir, 1) <> System.IO.Path.DirectorySeparatorChar Then WinDir = (WinDir & System.IO.Path.DirectorySeparatorChar)
        Else
            WinDir = ""
        End If
    End Function

    Sub WinVer(ByRef intMajor As Short, ByRef intMinor As Short, ByRef strPlatform As String, ByRef strBuild As String)
        'Fills the Windows major- and minor-version, the platform name and the build number

        Dim strTemp As String
        Dim objWMI As New WMI
        Dim strVersion(2) As String
        strTemp = objWMI.GetOSVersion()
        ' Expects at least three dot-separated parts. Fewer than three raise an error, and any ";"
        ' is removed from the build part.
        strVersion = Split(strTemp, ".")
        intMajor = strVersion(0)
        intMinor = strVersion(1)
        strBuild = Replace(strVersion(2), ";", "")
        Dim strOSPlatform As String = Environment.OSVersion.Platform.ToString
        Select Case strOSPlatform
            Case Is = "Win32NT"
                If intMajor = 4 Then
                    strPlatform = "Windows NT 4.0"
                ElseIf intMajor = 5 And intMinor = 0 Then
                    strPlatform = "Windows 2000"
                ElseIf intMajor = 5 And intMinor = 1 Then
                    strPlatform = "Windows XP"
                ElseIf intMajor = 5 And intMinor = 2 Then
                    strPlatform = "Windows Server 2003"
                ElseIf intMajor = 6 And intMinor = 0 Then
                    strPlatform = "Windows Vista"
                ElseIf intMajor = 6 And intMinor = 1 Then
                    strPlatform = "Windows 7"
                ElseIf intMajor = 6 And intMinor = 2 Then
                    strPlatform = "Windows 8"
                ElseIf intMajor = 6 And intMinor = 3 Then
                    strPlatform = "Windows 8.1"
                ElseIf intMajor = 10 And intMinor = 0 And CType(strBuild, Int16) < 22000 Then
                    strPlatform = "Windows 10"
                ElseIf intMajor = 10 And intMinor = 0 And CType(strBuild, Int16) >= 22000 Then
                    strPlatform = "Windows 11"
                End If
            Case Else
                ' On platforms other than Win32NT both numbers become 0. For Win32NT versions not
                ' listed, strPlatform is left unchanged.
                intMajor = Nothing
                intMinor = Nothing
                strPlatform = ""
        End Select
    End Sub
End Class
