Imports System.Net.Sockets
Imports System.Reflection
Imports btINIhelper
Imports System.Globalization
Imports melleLio

' melleLio's upload after a run: UploadAnonymizedFiles as both runs call it, with the zip CreateZippedAnonymizedFiles
' makes or, without one, the anonymized files of the listed log files (written here as a run leaves them). The
' servers are those .ci/servers starts on 127.0.0.1: FTP 2121, SFTP 2222, WebDAV 8088, user melle, password melleLio,
' files landing in /tmp/melleLio-servers/<ftp|sftp|webdav>, and SMTP 2525 keeping each mail in /tmp/melleLio-servers/smtp/new;
' the sync folders are folders of HOME.
Public Class MelleLioUploadTests
    ''' <summary>
    ''' Root of the servers' landing folders. The Theory's server rows pass absolute paths under it,
    ''' and the limit and mail tests read its ftp and smtp/new folders directly; these folders keep
    ''' files from earlier runs.
    ''' </summary>
    Const Servers = "/tmp/melleLio-servers"
    Private Shared ReadOnly Home As String = MelleLioTests.Home

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every one. It lays out HOME
    ''' and writes the two anonymized files with the exact texts that the preview, the Theory and
    ''' the mail test compare against.
    ''' </summary>
    Public Sub New()
        MelleLioTests.LayOutHome()
        Directory.CreateDirectory(Path.Combine(Home, "anonymized"))
        File.WriteAllText(Path.Combine(Home, "anonymized", "a_anonymized.log"), "user=[USER-1] from [IP-1]")
        File.WriteAllText(Path.Combine(Home, "anonymized", "big_anonymized.log"), "line [N-1]")
    End Sub

    ''' <summary>
    ''' Calls a private instance method of the form by name through reflection. With no such method,
    ''' GetMethod returns Nothing and the call fails with a NullReferenceException. An exception
    ''' thrown inside the method arrives wrapped in a TargetInvocationException, and args must match
    ''' the method's parameters in number and type.
    ''' </summary>
    Private Shared Function Invoke(form As frm_LogFileAnonymizer, name As String, ParamArray args As Object()) As Object
        Return GetType(frm_LogFileAnonymizer).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
    End Function

    Friend Shared Sub RequireServer(port As String)
        Try
            ' Only a completed TCP connect counts, and the client is disposed at once. A refused
            ' or unreachable port raises the SocketException that is turned into the clearer error
            ' below, while a port that is not a number already fails in CInt.
            Using New TcpClient("127.0.0.1", CInt(port)) : End Using
        Catch ex As SocketException
            Throw New InvalidOperationException("No server listens on 127.0.0.1:" & port & "; start the servers with .ci/servers first.")
        End Try
    End Sub

    Friend Shared Function Message(form As frm_LogFileAnonymizer, key As String) As String
        ' The text is looked up for the language chosen in cmbLanguage, so expectations match what
        ' the form shows in whatever language it runs. With nothing selected, li is Nothing and
        ' reading its CultureInfo throws.
        Dim li = CType(Ctl(Of ComboBox)(form, "cmbLanguage").SelectedItem, cls_CultureInfoDisplayItem)
        Return cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(form, key, li.CultureInfo)
    End Function

    Friend Shared Function Status(form As frm_LogFileAnonymizer) As String
        Return MelleLioTests.Member(Of ToolStripStatusLabel)(form, "ToolStripStatusLabel1").Text
    End Function

    ''' <summary>Chooses the method on the Upload tab as a user does, fills its group, saves; the log files are listed.</summary>
    Private Shared Sub ChooseMethod(form As frm_LogFileAnonymizer, method As String, box As String, value As String, port As String)
        ' An empty port marks the Email and sync-folder methods, which need no server. The others
        ' stop here with a clear message before the form is touched.
        If port <> "" Then RequireServer(port)
        Click(Ctl(Of Button)(form, "btnReloadLogFileFolder"))
        MelleLioTests.ShowTab(form, "tbpUploadLogFiles")
        ' The first word names the method: "SFTP SSH.NET" gives "SFTP", the same word that builds
        ' the txt prefix of the port, user and password boxes below.
        Ctl(Of ComboBox)(form, "cmbUploadMethod").Text = method.Split(" "c)(0)
        ' The box is on top where a user's mouse reaches it.
        Dim target = Ctl(Of Control)(form, box), c As Control = Ctl(Of TabPage)(form, "tbpUploadLogFiles")
        Dim middle = target.PointToScreen(New Point(target.Width \ 2, target.Height \ 2))
        ' Walks down from the tab page, each step taking the visible child under the box's middle,
        ' until no deeper child is found. The assertion then requires that innermost control to be
        ' the box, so any control overlapping or hiding it fails here.
        Do While c.GetChildAtPoint(c.PointToClient(middle), GetChildAtPointSkip.Invisible) IsNot Nothing
            c = c.GetChildAtPoint(c.PointToClient(middle), GetChildAtPointSkip.Invisible)
        Loop
        Assert.Same(target, c)
        ' For the two SFTP rows, the second word (SSH.NET or WinSCP) is set in cmbSFTPmethod.
        If method.StartsWith("SFTP ") Then Ctl(Of ComboBox)(form, "cmbSFTPmethod").Text = method.Split(" "c)(1)
        ' Email passes Nothing, leaving the attachment list as it is; the sync rows pass their
        ' HOME folder.
        If value IsNot Nothing Then target.Text = value
        If port <> "" Then
            ' "txtFTP" gives txtFTPportno, txtFTPusername and txtFTPpassword, so the three boxes
            ' of every server method must follow this naming.
            Dim prefix = "txt" & method.Split(" "c)(0)
            Ctl(Of TextBox)(form, prefix & "portno").Text = port
            Ctl(Of TextBox)(form, prefix & "username").Text = "melle"
            Ctl(Of TextBox)(form, prefix & "password").Text = "melleLio"
        End If
        ' Saving comes after every field is set, so the stored settings include all of them.
        Click(Ctl(Of Button)(form, "btnSaveUploadSettings"))
    End Sub

    ''' <summary>
    ''' Each row gives the method (a second word chooses the SFTP variant), the box to fill, its
    ''' value, the port (empty for sync folders) and the landing folder. The SFTP value appends the
    ''' landing path to the host, and the WebDAV URL leaves the port to its own box.
    ''' </summary>
    <Theory>
    <InlineData("FTP", "txtFTPservername", "127.0.0.1", "2121", Servers & "/ftp")>
    <InlineData("SFTP SSH.NET", "txtSFTPservername", "127.0.0.1" & Servers & "/sftp", "2222", Servers & "/sftp")>
    <InlineData("SFTP WinSCP", "txtSFTPservername", "127.0.0.1" & Servers & "/sftp", "2222", Servers & "/sftp")>
    <InlineData("WebDAV", "txtWebDAVurl", "http://127.0.0.1/", "8088", Servers & "/webdav")>
    <InlineData("OneDrive", "txtOneDriveFolder", "", "", "OneDrive")>
    <InlineData("Dropbox", "txtDropboxFolder", "", "", "Dropbox")>
    <InlineData("Nextcloud", "txtNextcloudFolder", "", "", "Nextcloud")>
    Public Sub TheUploadAfterARunDeliversTheZipOrTheAnonymizedFiles(method As String, box As String, value As String, port As String, landing As String)
        ' Path.Combine returns its second argument when that is rooted. Server rows therefore keep
        ' /tmp/melleLio-servers/..., while "OneDrive" becomes HOME/OneDrive.
        landing = Path.Combine(Home, landing)
        Directory.CreateDirectory(landing)
        ' Emptied because server folders keep files between runs, and the final listing must see
        ' only this run's files.
        For Each f In Directory.GetFiles(landing) : File.Delete(f) : Next
        MelleLioTests.RunMelleLio(Sub(form)
                                      ' Sync rows put the landing folder itself into their box;
                                      ' server rows use the row's value.
                                      ChooseMethod(form, method, box, If(port = "", landing, value), port)
                                      Dim zip = CStr(Invoke(form, "CreateZippedAnonymizedFiles"))
                                      Invoke(form, "UploadAnonymizedFiles", False, zip)
                                      ' The zip is made under HOME/zip and must arrive byte for
                                      ' byte.
                                      Assert.Equal(File.ReadAllBytes(Path.Combine(Home, "zip", zip)), File.ReadAllBytes(Path.Combine(landing, zip)))
                                      ' The second call, without a zip, adds the two anonymized
                                      ' files beside the zip already delivered, so three files are
                                      ' expected.
                                      Invoke(form, "UploadAnonymizedFiles", False, "")
                                      Assert.Equal("line [N-1]", File.ReadAllText(Path.Combine(landing, "big_anonymized.log")))
                                      ' Assert.Equal compares the sequences in order. Exactly
                                      ' three files must be there, and the zip's name must sort
                                      ' ordinally after a_anonymized.log and before
                                      ' big_anonymized.log.
                                      Assert.Equal({"a_anonymized.log", zip, "big_anonymized.log"}, Directory.GetFiles(landing).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
                                  End Sub)
    End Sub

    <Fact>
    Public Sub EmailAttachesTheZipOrTheAnonymizedFiles()
        MelleLioTests.RunMelleLio(Sub(form)
                                      ' With Email nothing is uploaded; both calls instead add
                                      ' their files to lstEmailAnlage.
                                      ChooseMethod(form, "Email", "lstEmailAnlage", Nothing, "")
                                      Dim zip = CStr(Invoke(form, "CreateZippedAnonymizedFiles"))
                                      Invoke(form, "UploadAnonymizedFiles", False, zip)
                                      Invoke(form, "UploadAnonymizedFiles", False, "")
                                      Assert.Equal({"a_anonymized.log", zip, "big_anonymized.log"}, MelleLioTests.Items(form, "lstEmailAnlage").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
                                      ' The list holds full paths, and each must name an existing
                                      ' file.
                                      Assert.True(MelleLioTests.Items(form, "lstEmailAnlage").All(Function(f) File.Exists(f)))
                                  End Sub)
    End Sub

    <Fact>
    Public Sub AFileOverTheUploadLimitIsRefusedAndNothingReachesTheServer()
        ' The limit is written under General in the ini before the form starts.
        Call New INIhelper().WriteIniValue("General", "LogFileUploadLimit", "5", MelleLioTests.Ini)
        MelleLioTests.RunMelleLio(Sub(form)
                                      ChooseMethod(form, "FTP", "txtFTPservername", "127.0.0.1", "2121")
                                      ' Emptied after the server check, so the empty-folder
                                      ' assertion covers only this call.
                                      For Each f In Directory.GetFiles(Servers & "/ftp") : File.Delete(f) : Next
                                      Invoke(form, "UploadAnonymizedFiles", False, "")
                                      ' The refusal shows Message44 in the status bar.
                                      Assert.Equal(Message(form, "Message44"), Status(form))
                                      Assert.Empty(Directory.GetFiles(Servers & "/ftp"))
                                  End Sub)
    End Sub

    <Fact>
    Public Sub TheUploadButtonUploadsTheCheckedLogFilesAnonymizedFiles()
        Dim landing = Path.Combine(Home, "OneDrive")
        Directory.CreateDirectory(landing)
        MelleLioTests.RunMelleLio(Sub(form)
                                      ChooseMethod(form, "OneDrive", "txtOneDriveFolder", landing, "")
                                      Dim logs = Ctl(Of CheckedListBox)(form, "clbLogFiles")
                                      ' IndexOf matches the full path as the list holds it. If
                                      ' a.log were not listed, it would return -1 and
                                      ' SetItemChecked would throw.
                                      logs.SetItemChecked(logs.Items.IndexOf(Path.Combine(MelleLioTests.Logs, "a.log")), True)
                                      ' The upload button sits on the anonymizer tab, which is
                                      ' shown before the click.
                                      MelleLioTests.ShowTab(form, "tbpAnonymizer")
                                      Click(Ctl(Of Button)(form, "btnUploadAnonFiles"))
                                      ' Only a.log is checked, so only its anonymized file arrives
                                      ' and big_anonymized.log stays behind.
                                      Assert.Equal({"a_anonymized.log"}, Directory.GetFiles(landing).Select(Function(f) Path.GetFileName(f)))
                                      ' The status puts the delivered file name between Message53
                                      ' and Message54.
                                      Assert.Equal(Message(form, "Message53") & "a_anonymized.log" & Message(form, "Message54"), Status(form))
                                  End Sub)
    End Sub

    <Fact>
    Public Sub ThePreviewButtonShowsTheSelectedLogFilesAnonymizedFile()
        MelleLioTests.RunMelleLio(Sub(form)
                                      Click(Ctl(Of Button)(form, "btnReloadLogFileFolder"))
                                      ' Selecting, not checking, picks the file the preview shows.
                                      Ctl(Of CheckedListBox)(form, "clbLogFiles").SelectedItem = Path.Combine(MelleLioTests.Logs, "a.log")
                                      Click(Ctl(Of Button)(form, "btnLogFilePreview"))
                                      ' Single requires exactly one preview window, and closing it
                                      ' keeps the window out of later steps.
                                      Dim window = Application.OpenForms.OfType(Of frm_LiveTextPreview).Single()
                                      Assert.Equal("user=[USER-1] from [IP-1]", window.Controls.OfType(Of TextBox).Single().Text)
                                      window.Close()
                                  End Sub)
    End Sub

    <Fact>
    Public Sub SendMailsTheAttachmentsToTheServerAndAWrongPortShowsTheErrorAndGoesOn()
        ' Each setting is split at "=" and only the part up to a second "=" would be written, so
        ' values must not contain one.
        For Each setting In {"EmailAbsender=melle@localhost", "EmailWeitereEmpfaenger=audit@example.org", "EmailSMTP=127.0.0.1", "EmailSMTPport=2525"}
            Call New INIhelper().WriteIniValue("Upload", setting.Split("="c)(0), setting.Split("="c)(1), MelleLioTests.Ini)
        Next
        ' The "N" format gives 32 hex digits without hyphens. This subject picks this run's mail
        ' out of smtp/new, which keeps mails of earlier runs, and Single requires exactly one such
        ' mail.
        Dim subject = "Anonymized logs " & Guid.NewGuid().ToString("N")
        MelleLioTests.RunMelleLio(Sub(form)
                                      RequireServer("2525")
                                      ChooseMethod(form, "Email", "lstEmailAnlage", Nothing, "")
                                      ' This call puts the two anonymized files in the list, so
                                      ' the file added by hand lands at index 2 and the count
                                      ' returns to 2 after removal.
                                      Invoke(form, "UploadAnonymizedFiles", False, "")
                                      ' A file added by hand, then removed again.
                                      Dim attachments = Ctl(Of ListBox)(form, "lstEmailAnlage")
                                      ClickChoosing(Ctl(Of Button)(form, "btnEmailAnlage"), Path.Combine(MelleLioTests.Logs, "a.log"))
                                      Assert.Equal(Path.Combine(MelleLioTests.Logs, "a.log"), attachments.Items(2))
                                      attachments.SelectedIndex = 2
                                      Click(Ctl(Of Button)(form, "btnEmailAnlageRemove"))
                                      Assert.Equal(2, attachments.Items.Count)
                                      Ctl(Of TextBox)(form, "txtEmailEmpfaenger").Text = "ops@example.org"
                                      Ctl(Of TextBox)(form, "txtEmailBetreff").Text = subject
                                      Ctl(Of TextBox)(form, "txtEmailNachricht").Text = "The anonymized logs."
                                      Click(Ctl(Of Button)(form, "btnEmailSenden"))
                                      Assert.Equal(Message(form, "Message48"), Status(form))
                                      Dim mail = Directory.GetFiles(Servers & "/smtp/new").Select(Function(f) File.ReadAllText(f)).Single(Function(m) m.Contains("Subject: " & subject))
                                      ' The attachment is checked in Base64. The 25 bytes of
                                      ' a_anonymized.log encode to 36 characters, short of the 76
                                      ' at which MIME lines wrap, so the string appears unbroken
                                      ' in the mail.
                                      For Each part In {"From: melle@localhost", "To: ops@example.org", "Cc: audit@example.org", "The anonymized logs.", "filename=big_anonymized.log",
                                                        Convert.ToBase64String(File.ReadAllBytes(Path.Combine(Home, "anonymized", "a_anonymized.log")))}
                                          Assert.Contains(part, mail)
                                      Next
                                      ' Port 1: no server listens there.
                                      Ctl(Of TextBox)(form, "txtEmailSMTPport").Text = "1"
                                      ' Exactly one message box is shown for the failed send; the
                                      ' status then shows Message49 and the form stays usable.
                                      Assert.Single(ClickAnswering(Ctl(Of Button)(form, "btnEmailSenden")))
                                      Assert.Equal(Message(form, "Message49"), Status(form))
                                  End Sub)
    End Sub
End Class
