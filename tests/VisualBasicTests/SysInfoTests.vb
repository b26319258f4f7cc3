Imports Microsoft.Win32
Imports SysInfo

Public Class SysInfoTests

    <Fact>
    Public Sub LoadShowsTheReportAndSystemInfoRefreshesIt()
        ' Each test makes its own form, and the report is already shown once it loads.
        Dim form As New frmSystemInfo
        RunForm(form, Sub()
                          Dim report = Ctl(Of TextBox)(form, "SysInfoText")
                          Assert.StartsWith("General system information", report.Text)
                          ' HKEY_CLASSES_ROOT\CLSID as a fresh machine has it after .ci/run (no test's class needed).
                          Click(Ctl(Of Button)(form, "btnListComp"))
                          Assert.StartsWith("List of registered DB components", report.Text)
                          ' Back to the general report, which must again include the drive
                          ' section.
                          Click(Ctl(Of Button)(form, "btnSysInfo"))
                          Assert.StartsWith("General system information", report.Text)
                          Assert.Contains("Drive Information", report.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub ARefreshCountsEachDriveOnceInMegabytesWithTheTempFolderAndVolumeSerial()
        ' The temp path is new and never created. TEMP points at it and TMP is removed (Nothing
        ' deletes a variable), so the report's temp folder comes from TEMP; both are restored in
        ' Finally.
        Dim temp = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Dim before = Environment.GetEnvironmentVariable("TEMP"), beforeTmp = Environment.GetEnvironmentVariable("TMP")
        Environment.SetEnvironmentVariable("TEMP", temp)
        Environment.SetEnvironmentVariable("TMP", Nothing)
        Try
            Dim form As New frmSystemInfo
            RunForm(form, Sub()
                              ' Sums every number after "drive =", the per-type drive counts. A
                              ' refresh must give the same sum as the load, and the sum must equal
                              ' the number of Drive Type entries, so no drive is counted twice.
                              Dim drives = Function(shown As String) Text.RegularExpressions.Regex.Matches(shown, "drive += (\d+)").Cast(Of Text.RegularExpressions.Match)().Sum(Function(m) CInt(m.Groups(1).Value))
                              Dim atLoad = drives(Ctl(Of TextBox)(form, "SysInfoText").Text)
                              Click(Ctl(Of Button)(form, "btnSysInfo"))
                              Dim report = Ctl(Of TextBox)(form, "SysInfoText").Text
                              Assert.True(atLoad > 0)
                              Assert.Equal(atLoad, drives(report))
                              Assert.Equal(atLoad, Text.RegularExpressions.Regex.Matches(report, "Drive Type +=").Count)
                              ' Dots are thousands separators, so "1.048.576 MB" becomes 1048576.
                              ' This is compared with the root drive's bytes \ 1048576, allowing
                              ' one MB either way.
                              Dim total = CLng(Replace(Text.RegularExpressions.Regex.Match(report, "Total Drive Space += ([\d.]+) MB").Groups(1).Value, ".", ""))
                              Assert.InRange(total, New DriveInfo("/").TotalSize \ 1048576 - 1, New DriveInfo("/").TotalSize \ 1048576 + 1)
                              ' The folder is shown with a trailing slash and ends its line with
                              ' CRLF.
                              Assert.Contains("Temp folder           = " & temp & "/" & vbCrLf, report)
                              Assert.DoesNotContain("Volume Serial Number (3)= 0" & vbCrLf, report)
                              ' A temp path longer than the first 50-character buffer
                              Dim longTemp = Path.Combine(temp, "a-rather-long-user-profile-folder-name")
                              ' TEMP changes after load, and the next refresh must show the longer
                              ' path whole.
                              Environment.SetEnvironmentVariable("TEMP", longTemp)
                              Click(Ctl(Of Button)(form, "btnSysInfo"))
                              Assert.Contains("Temp folder           = " & longTemp & "/" & vbCrLf, Ctl(Of TextBox)(form, "SysInfoText").Text)
                          End Sub)
        Finally
            Environment.SetEnvironmentVariable("TEMP", before)
            Environment.SetEnvironmentVariable("TMP", beforeTmp)
        End Try
    End Sub

    <Fact>
    Public Sub TheReportShowsThisMachine()
        Dim form As New frmSystemInfo
        RunForm(form, Sub()
                          Dim report = Ctl(Of TextBox)(form, "SysInfoText").Text
                          ' Each line is the label, padding, "= ", the value and CRLF, with values
                          ' from this process's environment.
                          Assert.Contains("User name             = " & Environment.UserName & vbCrLf, report)
                          Assert.Contains("Computer name         = " & Environment.MachineName & vbCrLf, report)
                          Assert.Contains("Number of processors  = " & Environment.ProcessorCount & vbCrLf, report)
                          ' All of the RAM, also beyond 2 GB
                          Dim memTotal = Text.RegularExpressions.Regex.Match(File.ReadAllText("/proc/meminfo"), "MemTotal: +(\d+) kB").Groups(1).Value
                          Assert.Contains("Total RAM             =*" & memTotal & " Kb" & vbCrLf, report)
                      End Sub)
    End Sub

    <Fact>
    Public Sub ComponentsListsTheDatabaseClassesOfTheRegistry()
        ' A random GUID in braces, the form CLSID keys take.
        Dim id = "{" & Guid.NewGuid().ToString() & "}"
        ' The default value is the class name, and InprocServer32's default value is its DLL. The
        ' report lists them as name, CLSID, arrow, DLL.
        Using key = Registry.ClassesRoot.CreateSubKey("CLSID\" & id)
            key.SetValue("", "Test SQL Server Provider")
            key.CreateSubKey("InprocServer32").SetValue("", "sqltest.dll")
        End Using
        Try
            Dim form As New frmSystemInfo
            RunForm(form, Sub()
                              Click(Ctl(Of Button)(form, "btnListComp"))
                              Dim report = Ctl(Of TextBox)(form, "SysInfoText").Text
                              Assert.StartsWith("List of registered DB components", report)
                              Assert.Contains("Test SQL Server Provider " & id & " -> sqltest.dll", report)
                          End Sub)
        Finally
            ' The key tree is removed even when an assertion fails.
            Registry.ClassesRoot.DeleteSubKeyTree("CLSID\" & id)
        End Try
    End Sub

    <Fact>
    Public Sub SaveWritesTheReportIntoTheTempFolder()
        ' This temp folder is created, unlike the refresh test's, because the save writes
        ' SysInfo.TXT into it.
        Dim temp = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim before = Environment.GetEnvironmentVariable("TEMP")
        Environment.SetEnvironmentVariable("TEMP", temp)
        Try
            Dim form As New frmSystemInfo
            RunForm(form, Sub()
                              ' One of the texts shown on saving must name the saved file's full
                              ' path.
                              Dim shown = ClickAnswering(Ctl(Of Button)(form, "btnSave"))
                              Dim saved = Path.Combine(temp, "SysInfo.TXT")
                              Assert.Contains(shown, Function(s) s.Contains(saved))
                              ' The file holds the report text followed by one CRLF.
                              Assert.Equal(Ctl(Of TextBox)(form, "SysInfoText").Text & vbCrLf, File.ReadAllText(saved))
                          End Sub)
        Finally
            Environment.SetEnvironmentVariable("TEMP", before)
            Directory.Delete(temp, True)
        End Try
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        ' StartAndClick gets "Exit" here instead of a point, and the process must end on its own
        ' with exit code 0.
        Dim program = StartAndClick(GetType(frmSystemInfo).Assembly.Location, "Exit")
        Assert.True(program.HasExited)
        Assert.Equal(0, program.ExitCode)
    End Sub
End Class
