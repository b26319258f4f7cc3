Imports System.Diagnostics
Imports System.IO.Compression
Imports System.Reflection
Imports btINIhelper
Imports melleLio

' melleLio's window as the program joins it: the default instance of frm_LogFileAnonymizer (the modules reach
' the form only through it), with HOME = tests/VisualBasicTests/home laid out fresh for each test from 002's
' shipped melleLio.ini, rules (with the built rule DLLs) and phrases; never a Licence.INI or Dev.txt.
Public Class MelleLioTests
    ''' <summary>
    ''' HOME is three levels above the test build output, so the build output sits inside HOME's bin
    ''' folder, which LayOutHome keeps and RunMelleLio names as the program's location.
    ''' </summary>
    Friend Shared ReadOnly Home As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", ".."))
    ''' <summary>
    ''' The shipped sources are reached from HOME by climbing three levels and then entering
    ''' 002_melleLio/src; LayOutHome copies the settings file, rules and phrases from there.
    ''' </summary>
    Friend Shared ReadOnly Shipped As String = Path.GetFullPath(Path.Combine(Home, "..", "..", "..", "002_melleLio", "src"))
    Friend Shared ReadOnly Ini As String = Path.Combine(Home, "melleLio.ini")
    Friend Shared ReadOnly Logs As String = Path.Combine(Home, "logs")
    ''' <summary>
    ''' Settings are read and written through this helper both before a run (so Load picks them up)
    ''' and after a run (to check what the program stored).
    ''' </summary>
    Private ReadOnly IniFile As New INIhelper

    ''' <summary>
    ''' xUnit creates a new instance of the class for every test, so each test starts from a freshly
    ''' built HOME.
    ''' </summary>
    Public Sub New()
        LayOutHome()
    End Sub

    ''' <summary>HOME fresh from 002's shipped files, with log files of its own.</summary>
    Friend Shared Sub LayOutHome()
        ' Every entry except bin is removed, because bin holds the build the tests run from; the
        ' wipe also lets the File.Copy calls below succeed, since they do not overwrite an
        ' existing file.
        For Each entry In Directory.GetFileSystemEntries(Home).Where(Function(e) Path.GetFileName(e) <> "bin")
            If Directory.Exists(entry) Then Directory.Delete(entry, True) Else File.Delete(entry)
        Next
        ' The shipped melleLio.ini is the starting point for every test; tests change single keys
        ' in it afterwards with WriteIniValue.
        File.Copy(Path.Combine(Shipped, "melleLio.ini"), Ini)
        For Each folder In {"rules", "phrases"}
            Directory.CreateDirectory(Path.Combine(Home, folder))
            ' Only the top-level files of rules and phrases are copied, so both folders hold
            ' exactly what was shipped.
            For Each f In Directory.GetFiles(Path.Combine(Shipped, folder))
                File.Copy(f, Path.Combine(Home, folder, Path.GetFileName(f)))
            Next
        Next
        ' Log files: a sub-folder, an ignored type, a .zip and a .gz archive, a file of 10 lines over the split size.
        Directory.CreateDirectory(Path.Combine(Logs, "sub"))
        ' Under the shipped extensions (*.log;*.txt, top folder only), this file and big.log are
        ' the only ones listed; the files in sub, the .bak file and the archives show up only
        ' under the settings written in LoadDataADroppedFolderAndReloadListTheLogFiles.
        File.WriteAllText(Path.Combine(Logs, "a.log"), "user=alice from 10.0.0.1" & vbLf)
        File.WriteAllText(Path.Combine(Logs, "sub", "c.txt"), "mail bob@example.org" & vbLf)
        File.WriteAllText(Path.Combine(Logs, "skip.bak"), "not a log")
        File.WriteAllText(Path.Combine(Logs, "big.log"), String.Concat(Enumerable.Range(0, 10).Select(Function(i) "line " & i & " of a big log file" & vbLf)))
        ' The archive holds one entry, z.log. The inner Using closes the entry's writer before the
        ' archive is disposed, so the entry is complete when the archive writes its directory and
        ' closes the file.
        Using zip As New ZipArchive(File.Create(Path.Combine(Logs, "arch.zip")), ZipArchiveMode.Create)
            Using w As New StreamWriter(zip.CreateEntry("z.log").Open()) : w.Write("zipped log") : End Using
        End Using
        ' With two resources in one Using, they are disposed in reverse order: the writer flushes
        ' into the gzip stream first, then the gzip stream finishes and closes the file.
        Using gz As New GZipStream(File.Create(Path.Combine(Logs, "sub", "g.log.gz")), CompressionMode.Compress), w As New StreamWriter(gz)
            w.Write("gzipped log")
        End Using
    End Sub

    ' --- helpers -------------------------------------------------------------------------------------------

    ''' <summary>Runs job in a fresh default instance (Load and Shown run). Closing it would end the test host (btnExit_Click), so that handler is taken off.</summary>
    Friend Shared Sub RunMelleLio(job As Action(Of frm_LogFileAnonymizer))
        ' My.Forms is reached by reflection because MyProject and its Forms property are not
        ' public to the test assembly.
        Dim forms = GetType(frm_LogFileAnonymizer).Assembly.GetType("melleLio.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim instance = forms.GetType().GetProperty("frm_LogFileAnonymizer")
        ' In VB, setting a default instance to Nothing disposes the current form. The read on the
        ' next line then creates a new instance, so each run starts from a fresh form that the
        ' program's modules also see.
        instance.SetValue(forms, Nothing)
        Dim form = CType(instance.GetValue(forms), frm_LogFileAnonymizer)
        ' A delegate bound to the same form and the same handler method compares equal to the one
        ' the form attached, so RemoveEventHandler can detach it. Without this, closing the form
        ' would run the exit path and end the whole test run.
        Dim closing = [Delegate].CreateDelegate(GetType(FormClosingEventHandler), form, "frm_LogFileAnonymizer_FormClosing")
        GetType(Form).GetEvent("FormClosing").RemoveEventHandler(form, closing)
        ' The arguments are saved so the Finally block can restore them even when an assertion
        ' inside job throws.
        Dim before = Environment.GetCommandLineArgs()
        ' For the length of the run, the program sees its executable inside HOME's bin folder.
        SetCommandLine(Path.Combine(Home, "bin", "melleLio.exe"))
        Try
            ' job runs against the same form object whose closing handler was removed above.
            RunForm(form, Sub() job(form))
        Finally
            SetCommandLine(before)
        End Try
    End Sub

    ''' <summary>A member of the form that is no control (menu items, the timer).</summary>
    Friend Shared Function Member(Of T)(form As Form, name As String) As T
        ' These members are looked up as non-public instance properties rather than controls,
        ' which is how the form exposes its menu items and its timer.
        Return CType(form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), T)
    End Function

    ''' <summary>
    ''' Selecting a tab here also fires the form's tab-change handling, which
    ''' SwitchingTabsReloadsTheConfigurationTab relies on.
    ''' </summary>
    Friend Shared Sub ShowTab(form As Form, page As String)
        Ctl(Of TabControl)(form, "TabControl1").SelectedTab = Ctl(Of TabPage)(form, page)
    End Sub

    ''' <summary>Brings a control in front as a user reaches it: its tab pages chosen, and on the Upload tab its method (and Nextcloud kind).</summary>
    Friend Shared Sub Reveal(form As Form, target As Control)
        ' The walk climbs parent by parent up to the form, so target must sit inside form;
        ' otherwise c eventually becomes Nothing and c.Parent throws.
        Dim c = target.Parent
        Do Until c Is form
            ' Every enclosing TabPage is selected in its own TabControl, so nested tabs are opened
            ' from the inside out.
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            ' A container placed directly on the Upload tab selects the upload method named by its
            ' name without the first three characters; for example, grpNextcloud sets the method
            ' text to Nextcloud.
            If c.Parent.Name = "tbpUploadLogFiles" Then Ctl(Of ComboBox)(form, "cmbUploadMethod").Text = c.Name.Substring(3)
            ' Inside grpNextcloud, the group grpNextcloudNSF checks the radio button
            ' rdbNextcloudNFS, and any other group checks rdbNextcloudNative.
            If c.Parent.Name = "grpNextcloud" Then Ctl(Of RadioButton)(form, If(c.Name = "grpNextcloudNSF", "rdbNextcloudNFS", "rdbNextcloudNative")).Checked = True
            c = c.Parent
        Loop
    End Sub

    Friend Shared Function Items(form As Form, name As String) As String()
        ' Items is reached by late binding through Object because ListControl has no Items member;
        ' ComboBox and CheckedListBox each have one. Every entry is turned into text with
        ' ToString.
        Dim list As Object = Ctl(Of ListControl)(form, name)
        Return CType(list.Items, Collections.IEnumerable).Cast(Of Object).Select(Function(i) i.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Reads melleLio.ini on disk, in section General unless another is given, so it reflects only
    ''' what the program has already written.
    ''' </summary>
    Private Function Key(name As String, Optional section As String = "General") As String
        Return IniFile.ReadIniValue(section, name, Ini)
    End Function

    ' --- tests ---------------------------------------------------------------------------------------------

    <Fact>
    Public Sub TheWindowOpensWithTheSettingsLanguagesRulesAndPhrasesOfHomeUnregistered()
        ' These values are written before the run so the form's Load reads them; the password is
        ' stored encoded, and the text box is expected to show "geheim" in plain text.
        IniFile.WriteIniValue("General", "ObfuscateMethod", "Base64", Ini)
        IniFile.WriteIniValue("General", "IgnoreCaseSensitive", "True", Ini)
        IniFile.WriteIniValue("General", "HashPassword", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("geheim")), Ini)
        RunMelleLio(Sub(form)
                        ' HOME never holds a Licence.INI, so the title is expected to carry the
                        ' unregistered mark.
                        Assert.EndsWith(" - [NOT REGISTERED VERSION]", form.Text)
                        Assert.Equal({"Base64", "*.log;*.txt", "geheim"}, {Ctl(Of ComboBox)(form, "cmbObfuscateMethod").Text, Ctl(Of ComboBox)(form, "cmbLogFileExtension").Text, Ctl(Of TextBox)(form, "txtHashPassword").Text})
                        Assert.True(Ctl(Of CheckBox)(form, "chkIgnoreCaseSensitive").Checked)
                        ' ReplacementDummy is read by reflection from the fnc_SyncOLrecords type;
                        ' it is the same separator that WithRuleFilesChecked puts between the file
                        ' name and its hash in Rule1.
                        Assert.Equal("ǂ", GetType(frm_LogFileAnonymizer).Assembly.GetType("melleLio.fnc_SyncOLrecords").GetField("ReplacementDummy").GetValue(Nothing))
                        Assert.Equal(Home & "/logs", Ctl(Of TextBox)(form, "txtLogFileFolder").Text)
                        Assert.NotEmpty(Items(form, "cmbLanguage"))
                        Assert.Equal(Ctl(Of ComboBox)(form, "cmbLanguage").Text, Key("Language"))
                        ' The listing order is not checked, so the names are sorted ordinally
                        ' first. Both .ini rule files and the built rule DLLs are listed.
                        Assert.Equal({"AnyApp.ini", "CATEGORYLIST.dll", "DIFILENAME2.dll", "MailLog.dll"}, Items(form, "cmbRuleName").OrderBy(Function(s) s, StringComparer.Ordinal))
                        Assert.Equal({"ExclusionPhrases.ini"}, Items(form, "cmbPhrasesName"))
                        ' After Load, the first rule file and the only phrases file are expected
                        ' to be chosen.
                        Assert.Equal({"AnyApp.ini", "ExclusionPhrases.ini"}, {Ctl(Of ComboBox)(form, "cmbRuleName").Text, Ctl(Of ComboBox)(form, "cmbPhrasesName").Text})
                    End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingARuleFileARuleLibraryOrPhrasesListsTheirLines()
        RunMelleLio(Sub(form)
                        ShowTab(form, "tbpRules")
                        ' Setting Text picks the item, which loads its lines into the list and
                        ' stores the choice as LastUsedRule; each line reads "pattern ~|~ name".
                        Ctl(Of ComboBox)(form, "cmbRuleName").Text = "CATEGORYLIST.dll"
                        Assert.Contains(Items(form, "clbRuleLines"), Function(l) l.EndsWith(" ~|~ IPEXTERN"))
                        Assert.Equal("CATEGORYLIST.dll", Key("LastUsedRule"))
                        Ctl(Of ComboBox)(form, "cmbRuleName").Text = "AnyApp.ini"
                        Assert.Equal({"\b(?:\d{1,3}\.){3}\d{1,3}\b ~|~ IP", "\b[A-Za-z0-9.+-]+@[A-Za-z0-9-]+(?:\.[A-Za-z0-9-]+)+\b ~|~ EMAIL", "(?<=user=)\w+ ~|~ USER"}, Items(form, "clbRuleLines"))
                        ShowTab(form, "tbpExclusions")
                        ' The selection is cleared first, so the assertion after the next choice
                        ' shows that choosing the file is what loads its phrases.
                        Ctl(Of ComboBox)(form, "cmbPhrasesName").SelectedIndex = -1
                        Assert.Empty(Items(form, "clbExclusionPhrases"))
                        Ctl(Of ComboBox)(form, "cmbPhrasesName").Text = "ExclusionPhrases.ini"
                        Assert.Equal({"127.0.0.1", "192.168.*", "postmaster@example.com"}, Items(form, "clbExclusionPhrases"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub WithRuleFilesCheckedARuleFileIsListedWhenItsHashFits()
        ' With EncryptRuleFiles on, a rule file is expected to be listed only if its recorded MD5
        ' hash matches its contents.
        IniFile.WriteIniValue("General", "EncryptRuleFiles", "True", Ini)
        IniFile.WriteIniValue("General", "HashMethod", "MD5", Ini)
        ' The hash is taken over the UTF-8 bytes of the file's text. BitConverter gives pairs such
        ' as "AB-CD", and removing the dashes leaves plain upper-case hex.
        Dim md5 = Security.Cryptography.MD5.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(File.ReadAllText(Path.Combine(Home, "rules", "AnyApp.ini"))))
        IniFile.WriteIniValue("Rules", "Rule1", "AnyApp.iniǂ" & BitConverter.ToString(md5).Replace("-", ""), Ini)
        ' The three lines match what AnyApp.ini shows when no hash is checked.
        RunMelleLio(Sub(form) Assert.Equal(3, Items(form, "clbRuleLines").Length))
    End Sub

    <Fact>
    Public Sub SetAndClearCheckAllRuleLinesPhrasesAndLogFiles()
        RunMelleLio(Sub(form)
                        ' The log list is filled first so the Anonymizer tab has entries: a.log
                        ' and big.log under the shipped settings, which is why that tab expects 2
                        ' checks and the other tabs, with three shipped lines or phrases each,
                        ' expect 3.
                        Click(Ctl(Of Button)(form, "btnReloadLogFileFolder"))
                        For Each names In {({"tbpRules", "clbRuleLines", "btnRuleSetChecks", "btnRuleClearChecks"}), ({"tbpExclusions", "clbExclusionPhrases", "btnExclSetChecks", "btnExclClearChecks"}),
                                           ({"tbpAnonymizer", "clbLogFiles", "btnLogFilesSetChecks", "btnLogFilesClearChecks"})}
                            ShowTab(form, names(0))
                            Dim clb = Ctl(Of CheckedListBox)(form, names(1))
                            Click(Ctl(Of Button)(form, names(2)))
                            Assert.Equal(If(names(0) = "tbpAnonymizer", 2, 3), clb.CheckedItems.Count)
                            Click(Ctl(Of Button)(form, names(3)))
                            Assert.Equal(0, clb.CheckedItems.Count)
                        Next
                    End Sub)
    End Sub

    <Fact>
    Public Sub LoadDataADroppedFolderAndReloadListTheLogFiles()
        ' Paths are shown relative to the logs folder by cutting off Logs and one separator, then
        ' sorted ordinally.
        Dim listed = Function(form As Form) Items(form, "clbLogFiles").Select(Function(f) f.Substring(Logs.Length + 1)).OrderBy(Function(f) f, StringComparer.Ordinal)
        ' Load Data, with the shipped settings (top folder, *.log;*.txt): the user picks the log folder in the dialog.
        RunMelleLio(Sub(form)
                        ' The folder dialog is answered with the logs folder.
                        ClickChoosingFolder(Ctl(Of Button)(form, "btnLoadData"), Logs)
                        Assert.Equal({"a.log", "big.log"}, listed(form))
                    End Sub)
        ' A dropped folder and Reload, with sub-folders, an ignored type, archives unpacked and files split.
        For Each setting In {"ScanSubFolder=True", "DecompressLogArchives=True", "DecompressLogArchiveFormat=.GZ;.ZIP", "SplitLogFile=True", "SplitLogFileSize=100", "LastUsedLogFileExtension=*.*", "IgnoreSpecificFileTypes=.ZIP;.GZ;.BAK"}
            ' These settings are written between the two runs, so only the second window loads
            ' them; each entry is split at "=" into a key and a value.
            IniFile.WriteIniValue("General", setting.Split("="c)(0), setting.Split("="c)(1), Ini)
        Next
        RunMelleLio(Sub(form)
                        ' A real drag cannot be done here, so a FileDrop holding the logs folder
                        ' is handed directly to the form's DragDrop handler.
                        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {Logs}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                        form.GetType().GetMethod("txtLogFileFolder_DragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {Ctl(Of TextBox)(form, "txtLogFileFolder"), drop})
                        ' The archives are unpacked to z.log and sub/g.log, while the archives
                        ' themselves and skip.bak are left out as ignored types; big.log is listed
                        ' only as its three split pieces.
                        Assert.Equal({"a.log", "big_1.log", "big_2.log", "big_3.log", "sub/c.txt", "sub/g.log", "z.log"}, listed(form))
                        Assert.Equal("line 4 of a big log file" & vbLf & "line 5 of a big log file" & vbLf & "line 6 of a big log file" & vbLf & "line 7 of a big log file" & vbLf, File.ReadAllText(Path.Combine(Logs, "big_2.log")))
                        ' Dropping a folder stores it as the last used log folder.
                        Assert.Equal(Logs, Key("LastLogFileFolder"))
                        ' A file created after loading appears only once Reload scans the folder
                        ' again.
                        File.WriteAllText(Path.Combine(Logs, "sub", "new.log"), "new")
                        Click(Ctl(Of Button)(form, "btnReloadLogFileFolder"))
                        Assert.Contains("sub/new.log", listed(form))
                    End Sub)
    End Sub

    <Fact>
    Public Sub SwitchingTabsReloadsTheConfigurationTab()
        RunMelleLio(Sub(form)
                        ' The setting is changed on disk while the window is open; switching to
                        ' the Configuration tab rereads it, with no restart.
                        IniFile.WriteIniValue("General", "ScanSubFolder", "True", Ini)
                        ShowTab(form, "tbpConfiguration")
                        Assert.True(Ctl(Of CheckBox)(form, "chkReadSubFolder").Checked)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SavedSettingsAndUploadSettingsShowAgainAfterARestart()
        RunMelleLio(Sub(form)
                        ShowTab(form, "tbpConfiguration")
                        Ctl(Of CheckBox)(form, "chkReadSubFolder").Checked = True
                        Ctl(Of ComboBox)(form, "cmbHashMethod").Text = "SHA512"
                        Ctl(Of TextBox)(form, "txtLogFileEncryptionPassword").Text = "geheim"
                        ' The configuration and upload settings are saved by separate buttons, so
                        ' both are clicked.
                        Click(Ctl(Of Button)(form, "btnSaveSettings"))
                        ShowTab(form, "tbpUploadLogFiles")
                        Ctl(Of ComboBox)(form, "cmbUploadMethod").Text = "SFTP"
                        Ctl(Of ComboBox)(form, "cmbSFTPmethod").Text = "SSH.NET"
                        Ctl(Of TextBox)(form, "txtSFTPservername").Text = "127.0.0.1/upload"
                        Ctl(Of TextBox)(form, "txtSFTPpassword").Text = "pw"
                        Ctl(Of CheckBox)(form, "chkUploadDeleteZipFile").Checked = True
                        Ctl(Of TextBox)(form, "txtEmailSMTP").Text = "127.0.0.1"
                        Ctl(Of TextBox)(form, "txtEmailPasswort").Text = "mailpw"
                        Click(Ctl(Of Button)(form, "btnSaveUploadSettings"))
                    End Sub)
        ' Read after the window is gone. The password keys hold an encoded form rather than the
        ' typed text.
        Assert.Equal({"True", "SHA512", "Z2VoZWlt", "SFTP", "cHc=", "127.0.0.1", "bWFpbHB3"}, {Key("ScanSubFolder"), Key("HashMethod"), Key("LogFileEncryptPassword"), Key("UploadMethod", "Upload"), Key("SFTPpassword", "Upload"), Key("EmailSMTP", "Upload"), Key("EmailPasswort", "Upload")})
        ' A new instance is expected to show the typed values again, the passwords included.
        RunMelleLio(Sub(form)
                        Assert.True(Ctl(Of CheckBox)(form, "chkReadSubFolder").Checked)
                        Assert.Equal({"SHA512", "geheim", "SFTP", "SSH.NET", "127.0.0.1/upload", "pw", "127.0.0.1", "mailpw"}, {"cmbHashMethod", "txtLogFileEncryptionPassword", "cmbUploadMethod", "cmbSFTPmethod", "txtSFTPservername", "txtSFTPpassword", "txtEmailSMTP", "txtEmailPasswort"}.Select(Function(n) Ctl(Of Control)(form, n).Text))
                        Assert.True(Ctl(Of CheckBox)(form, "chkUploadDeleteZipFile").Checked)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ApplyLanguageStoresItAndTranslatesTheMenus()
        RunMelleLio(Sub(form)
                        ' The menu text is spoiled and the Language key emptied, so the assertions
                        ' show that the button both translates the menus and writes the key.
                        Member(Of MenuItem)(form, "mnuOptions").Text = "?"
                        IniFile.WriteIniValue("General", "Language", "", Ini)
                        ShowTab(form, "tbpConfiguration")
                        Click(Ctl(Of Button)(form, "btnApplyLanguage"))
                        Assert.Equal({"Options", "Exit"}, {Member(Of MenuItem)(form, "mnuOptions").Text, Member(Of MenuItem)(form, "itemExit").Text})
                        Assert.Equal(Ctl(Of ComboBox)(form, "cmbLanguage").Text, Key("Language"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsThePanelWithoutALicenceFile()
        RunMelleLio(Sub(form)
                        ' The about panel is a control on the form and stays hidden until its
                        ' button is clicked.
                        Dim about = Ctl(Of btAbout.btAboutBox)(form, "btAboutBox")
                        Assert.False(about.Visible)
                        Click(Ctl(Of Button)(form, "btnAbout"))
                        Assert.True(about.Visible)
                        ' With no licence file, the panel says so and names the path it looked
                        ' for, in HOME.
                        Assert.Equal({"Licence file not found.", Path.Combine(Home, "Licence.INI")}, {about.txtLicence.Text, about.lblINIFileName.Text})
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheTimerButtonStartsAndStopsTheTimer()
        RunMelleLio(Sub(form)
                        Dim timer = Member(Of Timer)(form, "timSync")
                        ' The same button toggles the timer, and the spinner picture follows the
                        ' timer's state.
                        Click(Ctl(Of Button)(form, "btnStartStopTimer"))
                        Assert.True(timer.Enabled AndAlso Ctl(Of PictureBox)(form, "picSpin").Visible)
                        Click(Ctl(Of Button)(form, "btnStartStopTimer"))
                        Assert.False(timer.Enabled OrElse Ctl(Of PictureBox)(form, "picSpin").Visible)
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheHideButtonHidesTheWindowToTheTrayAndItsOpenBringsItBack()
        RunMelleLio(Sub(form)
                        Click(Ctl(Of Button)(form, "btnHideApp"))
                        ' Hiding also takes the window out of the taskbar.
                        Assert.False(form.Visible OrElse form.ShowInTaskbar)
                        Member(Of MenuItem)(form, "itemShowmelleLio").PerformClick()
                        ' DoEvents lets the messages caused by the menu click be handled before
                        ' the window is checked.
                        Application.DoEvents()
                        Assert.True(form.Visible AndAlso form.ShowInTaskbar)
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheTrayMenuOpensTheMinimizedWindowAndItsExitEndsTheProgram()
        ' A desktop's window manager (twm, placing windows itself) and system tray (trayer) on this display.
        Dim config = Path.GetTempFileName()
        ' The twm settings place windows without asking and show no title bars, so new windows
        ' appear without user input.
        File.WriteAllLines(config, {"RandomPlacement", "NoGrabServer", "NoTitle"})
        ' A window manager and a tray are started for the display; both processes are killed in
        ' the Finally block.
        Dim desktop = {Process.Start(New ProcessStartInfo("twm", "-f " & config) With {.UseShellExecute = False}),
                       Process.Start(New ProcessStartInfo("trayer", "--edge bottom --align left --widthtype request --height 32") With {.UseShellExecute = False})}
        ' The program's window: a visible one of its name that this test host has not shown itself (once twm has taken them).
        Threading.Thread.Sleep(2000)
        ' Lists the visible windows whose name starts with "melleLio - ", one id per line of
        ' xdotool's output.
        Dim windows = Function() Xdotool("search --onlyvisible --name ""^melleLio - """).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' The windows present before the program starts are remembered, so shown counts only
        ' windows that appear later.
        Dim others = windows()
        Dim shown = Function() windows().Except(others).Any()
        ' The program runs as its own process under mono, so its Exit truly ends a process whose
        ' exit code can be checked.
        Dim program = Process.Start(New ProcessStartInfo("mono", """" & GetType(frm_LogFileAnonymizer).Assembly.Location & """") With {.UseShellExecute = False})
        ' A right click on the tray icon opens its menu (Exit, Open melleLio); the item is clicked at its share of the menu's height.
        Dim choose = Sub(share As Double)
                         ' Up to 30 tries, one second apart: if the popup menu is visible, it is
                         ' clicked; otherwise the tray icon is right-clicked to open it.
                         For attempt = 1 To 30
                             Dim menu = Xdotool("search --onlyvisible --name ""^Menu PopUp$""").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                             If menu.Length > 0 Then
                                 ' The menu is taken as 44 pixels tall. A share of 3/4 clicks at y
                                 ' 33 on the lower item (Open melleLio), and 1/4 clicks at y 11 on
                                 ' the upper item (Exit).
                                 Xdotool("mousemove --window " & menu(0) & " 20 " & CInt(44 * share) & " click 1")
                                 Exit For
                             End If
                             ' The tray's window is named panel, and its icon is taken to be at
                             ' 12,16.
                             Xdotool("search --name ""^panel$"" mousemove --window %1 12 16 click 3")
                             Threading.Thread.Sleep(1000)
                         Next
                     End Sub
        Try
            ' Waits up to 30 seconds for the program's window to appear.
            For attempt = 1 To 30
                If shown() Then Exit For
                Threading.Thread.Sleep(1000)
            Next
            ' Fails here if the window never appeared, because First finds no id.
            Xdotool("windowminimize " & windows().Except(others).First())
            Threading.Thread.Sleep(2000)
            Assert.False(shown())
            choose(3 / 4)
            Threading.Thread.Sleep(2000)
            Assert.True(shown())
            choose(1 / 4)
            ' Exit from the tray menu must end the program within 30 seconds with exit code 0.
            Assert.True(program.WaitForExit(30000))
            Assert.Equal(0, program.ExitCode)
        Finally
            ' Cleans up even after a failed assertion, so no program or desktop process is left
            ' running for the next test.
            If Not program.HasExited Then program.Kill()
            For Each p In desktop : p.Kill() : Next
            File.Delete(config)
        End Try
    End Sub

    <Fact>
    Public Sub FolderButtonsTakeTheChosenFolderAndCancelKeepsTheText()
        RunMelleLio(Sub(form)
                        For Each name In {"ZIPfolder", "OneDriveFolder", "DropboxFolder", "NextcloudFolder"}
                            Dim button = Ctl(Of Button)(form, "btn" & name), box = Ctl(Of TextBox)(form, "txt" & name)
                            ' The button is made reachable first, which for the cloud folders
                            ' means choosing their upload method on the Upload tab.
                            Reveal(form, button)
                            ClickChoosingFolder(button, Logs)
                            Assert.Equal(Logs, box.Text)
                            ' Passing Nothing cancels the dialog, and the text chosen before must
                            ' stay.
                            ClickChoosingFolder(button, Nothing)
                            Assert.Equal(Logs, box.Text)
                        Next
                    End Sub)
    End Sub

    <Fact>
    Public Sub EyeButtonsShowThePasswordBesideThemAndHideItAgain()
        ' The log file password and its button are usable while log file encryption is on.
        IniFile.WriteIniValue("General", "UseLogFileEncryption", "True", Ini)
        RunMelleLio(Sub(form)
                        For Each pair In {({"EncryptPasswordShow", "HashPassword"}), ({"LogFileEncryptPasswordShow", "LogFileEncryptionPassword"}), ({"WebDAVpasswordShow", "WebDAVpassword"}),
                                          ({"FTPpasswordShow", "FTPpassword"}), ({"SFTPpasswordShow", "SFTPpassword"}), ({"NextcloudPasswordShow", "NextcloudPassword"}), ({"EmailPasswordShow", "EmailPasswort"})}
                            Dim button = Ctl(Of Button)(form, "btn" & pair(0)), box = Ctl(Of TextBox)(form, "txt" & pair(1))
                            Reveal(form, button)
                            Click(button)
                            ' A PasswordChar of character 0 shows the typed text; a second click
                            ' must bring back the "*" mask.
                            Assert.Equal(ChrW(0), box.PasswordChar)
                            Click(button)
                            Assert.Equal("*"c, box.PasswordChar)
                        Next
                    End Sub)
    End Sub

    <Fact>
    Public Sub ExitSavesTheWindowSizeAndEndsTheProgram()
        ' With these values in the settings, the window opens at 800 by 500, and exiting must
        ' store the same size again.
        IniFile.WriteIniValue("General", "WindowX", "800", Ini)
        IniFile.WriteIniValue("General", "WindowY", "500", Ini)
        ' btnExit is the one control whose text is a single blank.
        Dim program = StartAndClick(GetType(frm_LogFileAnonymizer).Assembly.Location, " ")
        ' StartAndClick starts the program and clicks btnExit, the only control whose text is a
        ' single blank; the program must already have ended, with exit code 0.
        Assert.True(program.HasExited)
        Assert.Equal(0, program.ExitCode)
        Assert.Equal({"800", "500"}, {Key("WindowX"), Key("WindowY")})
    End Sub
End Class
