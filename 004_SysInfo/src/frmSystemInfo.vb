' Collects facts about the local machine and shows them as aligned "label = value" lines in the
' SysInfoText box. The box can be saved to a text file, or replaced by a list of registered COM
' classes whose names point to database or office components. SysInfo runs on load and from its
' button. It fills the form-level fields through the Systeem helper, formats them, then calls
' Drives to append one block per logical drive. Drives only appends text, so it relies on SysInfo
' having written the general section first.
Option Explicit On
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Net.NetworkInformation


Public Class frmSystemInfo
    Inherits System.Windows.Forms.Form

    '' Registry declarations
    Dim regClasses As RegistryKey = Registry.ClassesRoot
    Dim regCurrConfig As RegistryKey = Registry.CurrentConfig
    Dim regCurrUser As RegistryKey = Registry.CurrentUser
    Dim regDynData As RegistryKey = Registry.DynData
    Dim regLocalMachine As RegistryKey = Registry.LocalMachine
    Dim regPerfData As RegistryKey = Registry.PerformanceData
    Dim regUsers As RegistryKey = Registry.Users

    '' System declarations
    Private Systeem As New Systeem
    ''' <summary>
    ''' Working fields shared by SysInfo and Drives: each run passes them to the Systeem calls and
    ''' then prints them, so each value reflects the most recent run.
    ''' </summary>
    Dim Drive As String
    Dim Percent As Byte, Free As Integer, Total As Integer
    Dim Processor As String, OEMid As Integer, Number As Integer, Active As Integer
    Dim Maj As Short, Min As Short, SP As String, Version As String
    Dim TotalDiskSpace As Integer, FreeDiskSpace As Integer
    Dim strResolution As String, Removable As Short, Fixed As Short, Ram As Short, Network As Short, CDrom As Short
    Dim rtnText As String
    Dim FileName As String

    ''' <summary>
    ''' The ANSI call fills the buffer with null-separated root paths such as "C:\" and returns the
    ''' length it wrote. If the buffer is too small, it returns the size it needs instead.
    ''' </summary>
    Private Declare Function apiGetDrives Lib "kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    Public Sub Drives()

        '      Laufwerke vormerken
        Dim strBuf As String
        Dim strDrive(100) As String
        Dim intDrivesFound As Integer
        Dim intBufLen As Integer
        Dim intLoops As Short
        Dim intDrives As Short
        Dim intLoop1 As Short

        On Error Resume Next
        ' Starts with a 10-character buffer and retries with the reported size until the result
        ' fits. With drives C, D and E the first call needs 13, so the buffer grows to 13 and the
        ' second call returns 12.
        intBufLen = 10
        Do
            strBuf = Space(intBufLen)
            intDrivesFound = apiGetDrives(intBufLen, strBuf)

            If intDrivesFound > intBufLen Then
                intBufLen = intDrivesFound
            End If
        Loop Until intDrivesFound < intBufLen

        intDrives = 0
        ' Each entry takes four characters (three for the path plus a null), so stepping by 4 from
        ' 1 reads every root. For "C:\", null, "D:\", null (length 8), the limit is 5, and Mid
        ' takes positions 1 and 5.
        intLoops = intDrivesFound - 3

        '      Gefundene Drives Auswerten

        For intLoop1 = 1 To intLoops Step 4
            intDrives = intDrives + 1
            ' Slot 0 of strDrive stays empty; drives are stored from index 1, matching the display
            ' loop below.
            strDrive(intDrives) = Mid(strBuf, intLoop1, 3)
        Next intLoop1

        SysInfoText.Text = SysInfoText.Text & vbCrLf & vbCrLf & "Drive Information" & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "======================" & vbCrLf

        For intLoop1 = 1 To intDrives
            Drive = strDrive(intLoop1)
            Systeem.DriveInfo(Drive, TotalDiskSpace, FreeDiskSpace)
            ' A total of zero is shown as "No disk loaded", with dashes for every other value, so
            ' empty removable drives still get a line block.
            If TotalDiskSpace = 0 Then
                SysInfoText.Text = SysInfoText.Text & vbCrLf & "Disk " & Drive & " :" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Drive Type              = " & Systeem.DriveType(Drive) & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Total Drive Space       = No disk loaded" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Free Drive Space        =*-" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Drive Label             = -" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Serial Number           = -" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Serial Number 2         = -" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Volume Serial Number (3)= -" & vbCrLf
            Else
                SysInfoText.Text = SysInfoText.Text & vbCrLf & "Disk " & Drive & " :" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Drive Type              = " & Systeem.DriveType(Drive) & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Total Drive Space       = " & Systeem.PutPoints(TotalDiskSpace) & " MB" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Free Drive Space        =*" & Systeem.PutPoints(FreeDiskSpace) & " MB" & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Drive Label             = " & Systeem.VolumeLabel(Drive) & vbCrLf
                ' Systeem.SerialNumber returns the serial in two forms, a string and an unsigned
                ' integer, printed on separate lines.
                Dim strSerial As String = "" : Dim intSerial As UInteger
                Systeem.SerialNumber(Drive, strSerial, intSerial)
                SysInfoText.Text = SysInfoText.Text & "Serial Number           = " & strSerial & vbCrLf
                SysInfoText.Text = SysInfoText.Text & "Serial Number 2         = " & intSerial & vbCrLf
                Dim pVolInfo As New VolInfo
                SysInfoText.Text = SysInfoText.Text & "Volume Serial Number (3)= " & pVolInfo.VolSerialNo & vbCrLf
            End If
        Next intLoop1
    End Sub
    ''' <summary>
    ''' End stops the whole process at once instead of only closing this form.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        End

    End Sub

    Private Sub frmSystemInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SysInfo()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' The report always goes to SysInfo.TXT in the directory named by the TEMP environment
        ' variable, for example C:\Temp\SysInfo.TXT.
        FileName = Environ("TEMP") & IO.Path.DirectorySeparatorChar & "SysInfo" & ".TXT"

        ' Dir returns an empty string when no file matches, so the old report is deleted only if
        ' it exists.
        If Len(Dir(FileName)) > 0 Then
            Kill(FileName) ' If the file exists, then delete it.
        End If

        Dim FileNumber As Short
        FileNumber = FreeFile ' Retrieve the next free file number.

        ' Output mode creates the file for writing. PrintLine writes the entire box text followed
        ' by one line break.
        FileOpen(FileNumber, FileName, OpenMode.Output)
        PrintLine(FileNumber, SysInfoText.Text)
        FileClose(FileNumber)

        MsgBox("The file was saved under: " & FileName, MsgBoxStyle.Information)

    End Sub

    Private Sub btnSysInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSysInfo.Click
        SysInfo()
    End Sub

    Private Sub btnListComp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListComp.Click
        SearchReg()
    End Sub

    Sub SysInfo()
        ' On Error Resume Next lets the report continue past any failing lookup; a step that fails
        ' leaves its field at its previous value.
        On Error Resume Next
        Dim intFaults As Short
        Dim strSystemStatus As String = String.Empty
        '    Hour glass on
        Cursor.Current = Cursors.WaitCursor

        '    Get system stats
        Systeem.FreeMemory(Percent, Total, Free)
        Systeem.SystemInfo(Processor, Number, Active, OEMid)
        ' The drive counters are zeroed on every run, so a repeated click does not carry over the
        ' previous counts.
        Removable = 0 : Fixed = 0 : CDrom = 0 : Ram = 0 : Network = 0
        Systeem.Drives(Removable, Fixed, CDrom, Ram, Network)
        Systeem.WinVer(Maj, Min, Version, SP)
        strResolution = Windows.Forms.Screen.PrimaryScreen.Bounds.Width & " x " & Windows.Forms.Screen.PrimaryScreen.Bounds.Height

        Dim pWMI As New WMI

        SysInfoText.Text = "General system information...." & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "==================================" & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Operating System      =*" & Version & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "ServicePack/Build     =*" & SP & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Windows Version       =*" & Maj & "." & Min
        ' Major version 4 is flagged as unsupported. The German note says roughly "not OK, not
        ' supported", and the fault counter rises.
        If Maj = 4 Then
            SysInfoText.Text = SysInfoText.Text & "..nicht O.K. --> Wird nicht Unterstützt!" & vbCrLf
            ' An OLE color of 255 translates to red, so the whole text turns red.
            SysInfoText.ForeColor = ColorTranslator.FromOle(255)
            intFaults += 1
        Else
            SysInfoText.Text = SysInfoText.Text & vbCrLf
        End If

        SysInfoText.Text = SysInfoText.Text & "User name             = " & Systeem.UserName & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Windows folder        = " & Systeem.WinDir & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "System folder         = " & Systeem.SystemDir & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Temp folder           = " & Systeem.TempDir & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Monitor resolution    =*" & strResolution & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Keyboard type         = " & Systeem.KeyboardType & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Function keys         = " & Systeem.FunctionKeys & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Computer name         = " & Systeem.ComputerName & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Number of processors  = " & Number & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Primary processor     = #" & Active & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Processor type        = " & Processor & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Processor MHz         = " & pWMI.GetCPUData(3, ".") & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Processor s/n         = " & pWMI.GetCPUData(4, ".") & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "OEM Id                = " & OEMid & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "MAC Address           = " & pWMI.MACAddress & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Total RAM             =*" & Total & " Kb" & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Free RAM              =*" & Free & " Kb" & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "RAM in use            = " & Percent & " %" & vbCrLf & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Removable drive       = " & Removable & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Fixed drive           = " & Fixed & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "CD-ROM drive          = " & CDrom & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "RAM drive             = " & Ram & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "Network drive         = " & Network & vbCrLf
        ' Appends the per-drive section below the drive-type counts.
        Drives()
        SysInfoText.Text = SysInfoText.Text & vbCrLf & vbCrLf

        If intFaults > 0 Then
            ' The fault summary is prepended rather than appended, so it appears above the report.
            ' With one fault the report opens "During the system test 1 errors occurred".
            SysInfoText.Text = "During the system test " & intFaults & " errors occurred, which are described below!" & vbCrLf & vbCrLf & "==========================================================================" & vbCrLf & SysInfoText.Text
        End If

        SysInfoText.SelectAll()
        SysInfoText.DeselectAll()

        Cursor.Current = Cursors.Default
    End Sub
    Sub SearchReg()

        Cursor.Current = Cursors.WaitCursor

        ' Each subkey of HKEY_CLASSES_ROOT\CLSID is a class id; its default value holds the
        ' class's readable name.
        Dim RegCLSID As RegistryKey = Registry.ClassesRoot.OpenSubKey("CLSID")
        Dim RegistryKeys As String = Nothing
        Dim SubRegistry As RegistryKey
        Dim ItemValue As String, ItemPath As RegistryKey

        SysInfoText.Text = "List of registered DB components...." & vbCrLf
        SysInfoText.Text = SysInfoText.Text & "======================================" & vbCrLf

        For Each RegistryKeys In RegCLSID.GetSubKeyNames
            SubRegistry = RegCLSID.OpenSubKey(RegistryKeys)
            ' The default value arrives as an Object and is converted to String implicitly; a key
            ' without a default value gives Nothing and is skipped below.
            ItemValue = SubRegistry.GetValue("")

            ItemPath = SubRegistry.OpenSubKey("InprocServer32")
            ' In-process servers are checked first. Classes that have neither server subkey are
            ' left out of the list.
            If ItemPath Is Nothing Then ItemPath = SubRegistry.OpenSubKey("LocalServer32")

            If Not ItemPath Is Nothing Then
                Dim TypeLib As String = ItemPath.GetValue("")
                If Not ItemValue Is Nothing Then
                    ' The name is uppercased, so matching ignores case. "Microsoft Office Outlook
                    ' Sync" matches on OFFICE and is listed once with its id and server path.
                    If InStr(ItemValue.ToUpper, "DAO") > 0 _
                    Or InStr(ItemValue.ToUpper, "JET") > 0 _
                    Or InStr(ItemValue.ToUpper, "MXSQL") > 0 _
                    Or InStr(ItemValue.ToUpper, "ORACLE") > 0 _
                    Or InStr(ItemValue.ToUpper, "SQL") > 0 _
                    Or InStr(ItemValue.ToUpper, "SQL SERVER") > 0 _
                    Or InStr(ItemValue.ToUpper, "OFFICE") > 0 _
                    Or InStr(ItemValue.ToUpper, "OUTLOOK") > 0 Then
                        SysInfoText.Text = SysInfoText.Text & ItemValue & " " & RegistryKeys & " -> " & TypeLib & vbCrLf
                    End If
                End If
                ' Every subkey opened in this loop is closed before the next class id is read.
                ItemPath.Close()
            End If

            SubRegistry.Close()
        Next

        Cursor.Current = Cursors.Default

    End Sub
End Class
