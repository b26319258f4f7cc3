Imports System.Net.Sockets
Imports System.Reflection
Imports btINIhelper
Imports System.Globalization
Imports melleLio

' melleLio's upload after a run: UploadAnonymizedFiles as both runs call it, with the zip CreateZippedAnonymizedFiles
' makes or, without one, the anonymized files of the listed log files (written here as a run leaves them). The
' servers are those .ci/servers starts on 127.0.0.1: FTP 2121, SFTP 2222, WebDAV 8088, user melle, password melleLio,
' files landing in /tmp/melleLio-servers/<ftp|sftp|webdav>; the sync folders are folders of HOME.
Public Class MelleLioUploadTests
    Const Servers = "/tmp/melleLio-servers"
    Private Shared ReadOnly Home As String = MelleLioTests.Home

    Public Sub New()
        MelleLioTests.LayOutHome()
        Directory.CreateDirectory(Path.Combine(Home, "anonymized"))
        File.WriteAllText(Path.Combine(Home, "anonymized", "a_anonymized.log"), "user=[USER-1] from [IP-1]")
        File.WriteAllText(Path.Combine(Home, "anonymized", "big_anonymized.log"), "line [N-1]")
    End Sub

    Private Shared Function Invoke(form As frm_LogFileAnonymizer, name As String, ParamArray args As Object()) As Object
        Return GetType(frm_LogFileAnonymizer).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
    End Function

    ''' <summary>Chooses the method on the Upload tab as a user does, fills its group, saves; the log files are listed.</summary>
    Private Shared Sub ChooseMethod(form As frm_LogFileAnonymizer, method As String, box As String, value As String, port As String)
        If port <> "" Then
            Try
                Using New TcpClient("127.0.0.1", CInt(port)) : End Using
            Catch ex As SocketException
                Throw New InvalidOperationException("No server listens on 127.0.0.1:" & port & "; start the servers with .ci/servers first.")
            End Try
        End If
        Click(Ctl(Of Button)(form, "btnReloadLogFileFolder"))
        MelleLioTests.ShowTab(form, "tbpUploadLogFiles")
        Ctl(Of ComboBox)(form, "cmbUploadMethod").Text = method.Split(" "c)(0)
        ' The box is on top where a user's mouse reaches it.
        Dim target = Ctl(Of Control)(form, box), c As Control = Ctl(Of TabPage)(form, "tbpUploadLogFiles")
        Dim middle = target.PointToScreen(New Point(target.Width \ 2, target.Height \ 2))
        Do While c.GetChildAtPoint(c.PointToClient(middle), GetChildAtPointSkip.Invisible) IsNot Nothing
            c = c.GetChildAtPoint(c.PointToClient(middle), GetChildAtPointSkip.Invisible)
        Loop
        Assert.Same(target, c)
        If method.StartsWith("SFTP ") Then Ctl(Of ComboBox)(form, "cmbSFTPmethod").Text = method.Split(" "c)(1)
        If value IsNot Nothing Then target.Text = value
        If port <> "" Then
            Dim prefix = "txt" & method.Split(" "c)(0)
            Ctl(Of TextBox)(form, prefix & "portno").Text = port
            Ctl(Of TextBox)(form, prefix & "username").Text = "melle"
            Ctl(Of TextBox)(form, prefix & "password").Text = "melleLio"
        End If
        Click(Ctl(Of Button)(form, "btnSaveUploadSettings"))
    End Sub

    <Theory>
    <InlineData("FTP", "txtFTPservername", "127.0.0.1", "2121", Servers & "/ftp")>
    <InlineData("SFTP SSH.NET", "txtSFTPservername", "127.0.0.1" & Servers & "/sftp", "2222", Servers & "/sftp")>
    <InlineData("SFTP WinSCP", "txtSFTPservername", "127.0.0.1" & Servers & "/sftp", "2222", Servers & "/sftp")>
    <InlineData("WebDAV", "txtWebDAVurl", "http://127.0.0.1/", "8088", Servers & "/webdav")>
    <InlineData("OneDrive", "txtOneDriveFolder", "", "", "OneDrive")>
    <InlineData("Dropbox", "txtDropboxFolder", "", "", "Dropbox")>
    <InlineData("Nextcloud", "txtNextcloudFolder", "", "", "Nextcloud")>
    Public Sub TheUploadAfterARunDeliversTheZipOrTheAnonymizedFiles(method As String, box As String, value As String, port As String, landing As String)
        landing = Path.Combine(Home, landing)
        Directory.CreateDirectory(landing)
        For Each f In Directory.GetFiles(landing) : File.Delete(f) : Next
        MelleLioTests.RunMelleLio(Sub(form)
                                      ChooseMethod(form, method, box, If(port = "", landing, value), port)
                                      Dim zip = CStr(Invoke(form, "CreateZippedAnonymizedFiles"))
                                      Invoke(form, "UploadAnonymizedFiles", False, zip)
                                      Assert.Equal(File.ReadAllBytes(Path.Combine(Home, "zip", zip)), File.ReadAllBytes(Path.Combine(landing, zip)))
                                      Invoke(form, "UploadAnonymizedFiles", False, "")
                                      Assert.Equal("line [N-1]", File.ReadAllText(Path.Combine(landing, "big_anonymized.log")))
                                      Assert.Equal({"a_anonymized.log", zip, "big_anonymized.log"}, Directory.GetFiles(landing).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
                                  End Sub)
    End Sub

    <Fact>
    Public Sub EmailAttachesTheZipOrTheAnonymizedFiles()
        MelleLioTests.RunMelleLio(Sub(form)
                                      ChooseMethod(form, "Email", "lstEmailAnlage", Nothing, "")
                                      Dim zip = CStr(Invoke(form, "CreateZippedAnonymizedFiles"))
                                      Invoke(form, "UploadAnonymizedFiles", False, zip)
                                      Invoke(form, "UploadAnonymizedFiles", False, "")
                                      Assert.Equal({"a_anonymized.log", zip, "big_anonymized.log"}, MelleLioTests.Items(form, "lstEmailAnlage").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
                                      Assert.True(MelleLioTests.Items(form, "lstEmailAnlage").All(Function(f) File.Exists(f)))
                                  End Sub)
    End Sub

    <Fact>
    Public Sub AFileOverTheUploadLimitIsRefusedAndNothingReachesTheServer()
        Call New INIhelper().WriteIniValue("General", "LogFileUploadLimit", "5", MelleLioTests.Ini)
        MelleLioTests.RunMelleLio(Sub(form)
                                      ChooseMethod(form, "FTP", "txtFTPservername", "127.0.0.1", "2121")
                                      For Each f In Directory.GetFiles(Servers & "/ftp") : File.Delete(f) : Next
                                      Invoke(form, "UploadAnonymizedFiles", False, "")
                                      Dim li = CType(Ctl(Of ComboBox)(form, "cmbLanguage").SelectedItem, cls_CultureInfoDisplayItem)
                                      Assert.Equal(cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(form, "Message44", li.CultureInfo), MelleLioTests.Member(Of ToolStripStatusLabel)(form, "ToolStripStatusLabel1").Text)
                                      Assert.Empty(Directory.GetFiles(Servers & "/ftp"))
                                  End Sub)
    End Sub
End Class
