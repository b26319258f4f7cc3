Imports Microsoft.Win32
Imports SysInfo

Public Class SysInfoTests

    <Fact>
    Public Sub LoadShowsTheReportAndSystemInfoRefreshesIt()
        Dim form As New frmSystemInfo
        RunForm(form, Sub()
                          Dim report = Ctl(Of TextBox)(form, "SysInfoText")
                          Assert.StartsWith("General system information", report.Text)
                          Click(Ctl(Of Button)(form, "btnListComp"))
                          Click(Ctl(Of Button)(form, "btnSysInfo"))
                          Assert.StartsWith("General system information", report.Text)
                          Assert.Contains("Drive Information", report.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub TheReportShowsThisMachine()
        Dim form As New frmSystemInfo
        RunForm(form, Sub()
                          Dim report = Ctl(Of TextBox)(form, "SysInfoText").Text
                          Assert.Contains("User name             = " & Environment.UserName & vbCrLf, report)
                          Assert.Contains("Computer name         = " & Environment.MachineName & vbCrLf, report)
                          Assert.Contains("Number of processors  = " & Environment.ProcessorCount & vbCrLf, report)
                      End Sub)
    End Sub

    <Fact>
    Public Sub ComponentsListsTheDatabaseClassesOfTheRegistry()
        Dim id = "{" & Guid.NewGuid().ToString() & "}"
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
            Registry.ClassesRoot.DeleteSubKeyTree("CLSID\" & id)
        End Try
    End Sub

    <Fact>
    Public Sub SaveWritesTheReportIntoTheTempFolder()
        Dim temp = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim before = Environment.GetEnvironmentVariable("TEMP")
        Environment.SetEnvironmentVariable("TEMP", temp)
        Try
            Dim form As New frmSystemInfo
            RunForm(form, Sub()
                              Dim shown = ClickAnswering(Ctl(Of Button)(form, "btnSave"))
                              Dim saved = Path.Combine(temp, "SysInfo.TXT")
                              Assert.Contains(shown, Function(s) s.Contains(saved))
                              Assert.Equal(Ctl(Of TextBox)(form, "SysInfoText").Text & vbCrLf, File.ReadAllText(saved))
                          End Sub)
        Finally
            Environment.SetEnvironmentVariable("TEMP", before)
            Directory.Delete(temp, True)
        End Try
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Dim program = StartAndClick(GetType(frmSystemInfo).Assembly.Location, "Exit")
        Assert.True(program.HasExited)
        Assert.Equal(0, program.ExitCode)
    End Sub
End Class
