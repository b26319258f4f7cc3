Imports System.Globalization
Imports System.IO

Partial Public Class frm_LogFileAnonymizer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while the sync timer runs an anonymization, so a tick during it (WriteStatus pumps messages)
    ''' starts no second run.
    ''' </summary>
    Private TimerRunBusy As Boolean = False

    ''' <summary>
    ''' Paths, settings and language; the Configuration and Upload tabs, the rule and phrase lists, the
    ''' last folders and window size from the INI; licence and title; the command line switches of PrintHelp.
    ''' </summary>
    Private Sub frm_LogFileAnonymizer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim switches As String()
        Dim WindowX As String
        Dim WindowY As String
        Dim Interval As String

        ' Any exception in the steps below skips every later step of loading: a failure in
        ' ReadGeneralSettings leaves the language, lists, folders and switches unset. The handler
        ' logs message, source and stack trace, then shows one box.
        Try
            ' Basic Parameters
            DevEnviron = IsInIDE()
            CheckDuplicateApplication()
            ' HOMEPath must be known before IniFileName and ListHomeFiles, which both build on it.
            ' Every ReadKey call reads IniFileName, so that must be set before
            ' ReadGeneralSettings.
            HOMEPath = GetHOMEPath()
            AppDataPath = GetAppDataPath()

            ' Debug logging is on while a file named DebugOutputFile exists in the user's temp folder.
            DebugOutputOn = File.Exists(My.Computer.FileSystem.SpecialDirectories.Temp & Path.DirectorySeparatorChar & DebugOutputFile)

            ' The rule and phrase files with their hashes are listed in melleLio.ini itself ([Rules], [Phrases]).
            IniFileName = HOMEPath & Path.DirectorySeparatorChar & "melleLio.ini"
            IniRuleFilesName = IniFileName
            ' ReadGeneralSettings must run before the extension list and the resizer check below.
            ' Both use globals it sets: LastUsedLogFileExtension and UseVisualFormResizer.
            ReadGeneralSettings()

            Call LoadLanguageData(cmbLanguage)
            ' The apply handler is called directly, with Load's own sender and e, so the texts
            ' switch to the selected language before the tabs are filled.
            btnApplyLanguage_Click(sender, e)

            ' The stored extension list must be an item of the drop-down list to be shown.
            cmbLogFileExtension.Items.AddRange({"*.log", "*.txt", "*.log;*.txt", "*.*"})
            ' Contains compares the stored text with the four fixed items. A stored "*.csv" would
            ' be added as a fifth item, while a stored "*.txt" is not added twice.
            If Not cmbLogFileExtension.Items.Contains(LastUsedLogFileExtension) Then cmbLogFileExtension.Items.Add(LastUsedLogFileExtension)
            ' Called directly, as a tab change would call it, to fill the Configuration tab's
            ' controls from the [General] keys.
            TabControl1_SelectedIndexChanged(sender, e)
            ReadUploadSettings()

            ' Items are appended without clearing. The rule list takes both the .INI and the .DLL
            ' files of HOME's rules folder, and the phrase list takes only .INI files.
            ListHomeFiles(cmbRuleName, "rules", ".INI")
            ListHomeFiles(cmbRuleName, "rules", ".DLL")
            ListHomeFiles(cmbPhrasesName, "phrases", ".INI")
            ' Text is set rather than a selected item, so a stored rule or phrase name shows even
            ' when no listed file matches it.
            cmbRuleName.Text = ReadKey("General", "LastUsedRule")
            cmbPhrasesName.Text = ReadKey("General", "LastUsedPhrase")

            ' The three folders stored in [General] pass through RemoveAppPath, as ZipFileFolder
            ' and CacheFileFolder do in ReadGeneralSettings.
            txtLogFileFolder.Text = RemoveAppPath(ReadKey("General", "LastLogFileFolder"))
            txtAnonymizedLogFileFolder.Text = RemoveAppPath(ReadKey("General", "AnonymizedLogFileFolder"))
            txtBackupLogFileFolder.Text = RemoveAppPath(ReadKey("General", "BackupLogFileFolder"))

            WindowX = ReadKey("General", "WindowX")
            WindowY = ReadKey("General", "WindowY")
            ' Both values must be numeric, or the designer size stays. For example, "1024" and
            ' "768" give a 1024 by 768 window. CInt rounds, so "800.6" gives 801.
            If IsNumeric(WindowX) And IsNumeric(WindowY) Then Me.Size = New Size(CInt(WindowX), CInt(WindowY))

            ' Sync timer: [General] TimerInterval in milliseconds, else one minute; off until started.
            Interval = ReadKey("General", "TimerInterval")
            ' AndAlso keeps CInt away from non-numeric text. For example, "30000" gives a tick
            ' every 30 seconds, while "0", "-5", "abc" or a missing key give 60000.
            timSync.Interval = If(IsNumeric(Interval) AndAlso CInt(Interval) > 0, CInt(Interval), 60000)
            ' The timer is still disabled here, and btnStartStopTimer_Click keeps the spinner in
            ' step with it from now on.
            picSpin.Visible = False

            ' Tray icon: its menu brings the hidden window back or exits.
            NotifyIcon1.Icon = My.Resources.anonymous_64_stop
            NotifyIcon1.ContextMenu = contextMenu1
            ' Only the exact text "True" checks the item. That is what Boolean.ToString writes in
            ' mnuSetAutoUpdateCheck_Click.
            mnuSetAutoUpdateCheck.Checked = (ReadKey("General", "AutoUpdateCheck") = "True")

            ' Licence and title
            CheckVersion(Me)

            ' Switches (PrintHelp): the value is everything after the first "=".
            switches = Environment.GetCommandLineArgs()
            ' Element 0 of GetCommandLineArgs is the program itself, so the loop starts at 1 and
            ' does not run when no switches are given. Switches come after the INI values and so
            ' override them.
            For j As Integer = 1 To UBound(switches)
                ' InStr finds the switch anywhere in the argument, and Mid takes everything after
                ' the first "=". For example, "-RuleName=a=b" yields "a=b".
                ' "-AnonymizedLogFileFolder=" does not match "-LogFileFolder=", because a "d"
                ' precedes "LogFileFolder" there, not a hyphen.
                If InStr(switches(j), "-LogFileFolder=") > 0 Then txtLogFileFolder.Text = Mid(switches(j), InStr(switches(j), "=") + 1)
                If InStr(switches(j), "-AnonymizedLogFileFolder=") > 0 Then txtAnonymizedLogFileFolder.Text = Mid(switches(j), InStr(switches(j), "=") + 1)
                If InStr(switches(j), "-RuleName=") > 0 Then cmbRuleName.Text = Mid(switches(j), InStr(switches(j), "=") + 1)
                If InStr(switches(j), "-PhrasesName=") > 0 Then cmbPhrasesName.Text = Mid(switches(j), InStr(switches(j), "=") + 1)
            Next

            If UseVisualFormResizer Then rs.FindAllControls(Me)

        Catch ex As Exception
            StoreDebugInfoFile("Sub: frm_LogFileAnonymizer_Load - Message   : ", ex.Message)
            StoreDebugInfoFile("Sub: frm_LogFileAnonymizer_Load - Source    : ", ex.Source)
            StoreDebugInfoFile("Sub: frm_LogFileAnonymizer_Load - StackTrace: ", ex.StackTrace)
            ' One message covers every failure of the loading steps above. It points at the INI
            ' file, from which most of the settings come.
            MessageBox.Show(Me, "The application could not entirely be started. Please check the control file (melleLio.INI).")
        End Try
    End Sub

    ''' <summary>What needs the shown window: the log files listed, the sync timer started, then the automatic update check.</summary>
    Private Sub frm_LogFileAnonymizer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' btnStartStopTimer_Click toggles the timer, so the call below starts it only because Load
        ' leaves timSync disabled.
        If chkLoadLogFilesAtStartup.Checked Then btnReloadLogFileFolder_Click(sender, e)
        If chkUseTimer.Checked Then btnStartStopTimer_Click(sender, e)
        ' The flag is the menu item's check state, which Load read from [General] AutoUpdateCheck.
        Call New cls_Check4Update().AutoUpdateCheck(mnuSetAutoUpdateCheck.Checked)
    End Sub

    ''' <summary>Value of a key of melleLio.ini ("" when missing).</summary>
    Private Function ReadKey(sName As String, KName As String) As String
        Dim cls As New cls_SelfmadeClass
        ' The search fills the array SuchKeyValue, which every call reuses. Element 1 holds the
        ' value, so each caller takes it at once before the next ReadKey.
        cls.SucheKeyInSYSDirect(sName, KName, SuchKeyValue, IniFileName)
        Return SuchKeyValue(1)
    End Function

    ''' <summary>Adds the files of HOME\FolderName ending in ExtName to the list.</summary>
    Private Sub ListHomeFiles(cmb As ComboBox, FolderName As String, ExtName As String)
        Dim FileList() As String = Nothing
        ' ListSubDirs fills FileList with the matching names. Empty entries are skipped below.
        ListSubDirs(HOMEPath & Path.DirectorySeparatorChar, FolderName, ExtName, FileList)
        For Each FileName As String In FileList
            If FileName <> "" Then cmb.Items.Add(FileName)
        Next
    End Sub

    ''' <summary>The globals of fnc_SyncOLrecords from their keys in [General].</summary>
    Private Sub ReadGeneralSettings()
        Dim myCrypto As New btEncryptionClassLibrary.clsEncryption

        ' Read once here and again after each save. ReplacementDummy, the open and close chars,
        ' EncryptRuleFiles, CacheFileFolder, UseVisualFormResizer and DownloadURL are read but not
        ' written by btnSaveSettings_Click, so they change only in the INI file itself.
        ReplacementDummy = ReadKey("General", "ReplacementDummy")
        ReplacementOpenChar = ReadKey("General", "ReplacementOpenChar")
        ReplacementCloseChar = ReadKey("General", "ReplacementCloseChar")
        PreventNestedReplacement = ReadKey("General", "PreventNestedReplacement")
        UseReplacementIndexing = ReadKey("General", "UseReplacementIndexing")
        UseExclusionList = ReadKey("General", "UseExclusionList")
        IgnoreCaseSensitive = ReadKey("General", "IgnoreCaseSensitive")
        ObfuscateMethod = ReadKey("General", "ObfuscateMethod")
        HashMethod = ReadKey("General", "HashMethod")
        ' HashPassword passes through base64DecodeCheck, while LogFileEncryptPassword uses
        ' base64Decode. btnSaveSettings_Click stores both with base64Encode.
        HashPassword = myCrypto.base64DecodeCheck(ReadKey("General", "HashPassword"))
        EncryptRuleFiles = ReadKey("General", "EncryptRuleFiles")
        LastUsedLogFileExtension = ReadKey("General", "LastUsedLogFileExtension")
        ScanSubFolder = ReadKey("General", "ScanSubFolder")
        DecompressLogArchives = ReadKey("General", "DecompressLogArchives")
        DecompressLogArchiveFormat = ReadKey("General", "DecompressLogArchiveFormat")
        SplitLogFile = ReadKey("General", "SplitLogFile")
        SplitLogFileSize = ReadKey("General", "SplitLogFileSize")
        IgnoreSpecificFileTypes = ReadKey("General", "IgnoreSpecificFileTypes")
        ' ZipFileFolder is written as typed in txtZIPfolder, and RemoveAppPath is applied on every
        ' read.
        ZipFileFolder = RemoveAppPath(ReadKey("General", "ZipFileFolder"))
        ZipCompressionLevel = ReadKey("General", "ZipCompressionLevel")
        ZipAnonymizedFiles = ReadKey("General", "ZipAnonymizedFiles")
        LogFileUploadLimit = ReadKey("General", "LogFileUploadLimit")
        CacheFileFolder = RemoveAppPath(ReadKey("General", "CacheFileFolder"))
        SaveCacheAutomatically = ReadKey("General", "SaveCacheAutomatically")
        ReuseCacheInformation = ReadKey("General", "ReuseCacheInformation")
        LogFileNameAnonymizedSuffix = ReadKey("General", "LogFileNameAnonymizedSuffix")
        UseLogFileEncryption = ReadKey("General", "UseLogFileEncryption")
        LogFileEncryptPassword = myCrypto.base64Decode(ReadKey("General", "LogFileEncryptPassword"))
        BackupLogFiles = ReadKey("General", "BackupLogFiles")
        UseSeparateLogMaskingLogic = ReadKey("General", "UseSeparateLogMaskingLogic")
        ReadLogFileLineByLine = ReadKey("General", "ReadLogFileLineByLine")
        LivePreviewLogFiles = ReadKey("General", "LivePreviewLogFiles")
        ShowBalloonInfo = ReadKey("General", "ShowBalloonInfo")
        UseVisualFormResizer = ReadKey("General", "UseVisualFormResizer")
        DownloadURL = ReadKey("General", "DownloadURL")
    End Sub

    ''' <summary>The Upload tab from section [Upload]; passwords are kept Base64 as the other passwords.</summary>
    Private Sub ReadUploadSettings()
        Dim myCrypto As New btEncryptionClassLibrary.clsEncryption

        cmbUploadMethod.Text = ReadKey("Upload", "UploadMethod")
        cmbUploadTarget.Text = ReadKey("Upload", "UploadTarget")
        ' Checkboxes and the NFS radio are checked only by the exact text "True", matching
        ' Checked.ToString at save time.
        chkUploadDeleteZipFile.Checked = (ReadKey("Upload", "DeleteZipFile") = "True")
        txtWebDAVurl.Text = ReadKey("Upload", "WebDAVurl")
        txtWebDAVportno.Text = ReadKey("Upload", "WebDAVport")
        txtWebDAVusername.Text = ReadKey("Upload", "WebDAVusername")
        ' Each of the four passwords is stored with base64Encode by btnSaveUploadSettings_Click
        ' and decoded here with base64DecodeCheck.
        txtWebDAVpassword.Text = myCrypto.base64DecodeCheck(ReadKey("Upload", "WebDAVpassword"))
        txtFTPservername.Text = ReadKey("Upload", "FTPserver")
        txtFTPportno.Text = ReadKey("Upload", "FTPport")
        txtFTPusername.Text = ReadKey("Upload", "FTPusername")
        txtFTPpassword.Text = myCrypto.base64DecodeCheck(ReadKey("Upload", "FTPpassword"))
        cmbSFTPmethod.Text = ReadKey("Upload", "SFTPmethod")
        txtSFTPservername.Text = ReadKey("Upload", "SFTPserver")
        txtSFTPportno.Text = ReadKey("Upload", "SFTPport")
        txtSFTPusername.Text = ReadKey("Upload", "SFTPusername")
        txtSFTPpassword.Text = myCrypto.base64DecodeCheck(ReadKey("Upload", "SFTPpassword"))
        txtOneDriveFolder.Text = ReadKey("Upload", "OneDriveFolder")
        txtDropboxFolder.Text = ReadKey("Upload", "DropboxFolder")
        txtNextcloudFolder.Text = ReadKey("Upload", "NextcloudFolder")
        rdbNextcloudNFS.Checked = (ReadKey("Upload", "NextcloudNFS") = "True")
        ' Native is derived from NFS, so exactly one of the two radios ends up checked. Any stored
        ' value other than "True" selects Native.
        rdbNextcloudNative.Checked = Not rdbNextcloudNFS.Checked
        txtEmailAbsender.Text = ReadKey("Upload", "EmailAbsender")
        txtEmailWeitereEmpfaenger.Text = ReadKey("Upload", "EmailWeitereEmpfaenger")
        txtEmailSMTP.Text = ReadKey("Upload", "EmailSMTP")
        txtEmailSMTPport.Text = ReadKey("Upload", "EmailSMTPport")
        chkEmailSMTPEnableSSL.Checked = (ReadKey("Upload", "EmailSMTPEnableSSL") = "True")
        txtEmailKontoname.Text = ReadKey("Upload", "EmailKontoname")
        txtEmailPasswort.Text = myCrypto.base64DecodeCheck(ReadKey("Upload", "EmailPasswort"))
    End Sub

    ''' <summary>
    ''' Writes each Upload tab field back to [Upload] under the key ReadUploadSettings reads it
    ''' from: check states as True or False, passwords Base64 encoded. Nothing is re-read, since the
    ''' controls already hold the values.
    ''' </summary>
    Private Sub btnSaveUploadSettings_Click(sender As Object, e As EventArgs) Handles btnSaveUploadSettings.Click
        Dim cls As New cls_SelfmadeClass
        Dim myCrypto As New btEncryptionClassLibrary.clsEncryption

        cls.PutKeyInSYSDirect("Upload", "UploadMethod", cmbUploadMethod.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "UploadTarget", cmbUploadTarget.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "DeleteZipFile", chkUploadDeleteZipFile.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "WebDAVurl", txtWebDAVurl.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "WebDAVport", txtWebDAVportno.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "WebDAVusername", txtWebDAVusername.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "WebDAVpassword", myCrypto.base64Encode(txtWebDAVpassword.Text), IniFileName)
        cls.PutKeyInSYSDirect("Upload", "FTPserver", txtFTPservername.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "FTPport", txtFTPportno.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "FTPusername", txtFTPusername.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "FTPpassword", myCrypto.base64Encode(txtFTPpassword.Text), IniFileName)
        cls.PutKeyInSYSDirect("Upload", "SFTPmethod", cmbSFTPmethod.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "SFTPserver", txtSFTPservername.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "SFTPport", txtSFTPportno.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "SFTPusername", txtSFTPusername.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "SFTPpassword", myCrypto.base64Encode(txtSFTPpassword.Text), IniFileName)
        cls.PutKeyInSYSDirect("Upload", "OneDriveFolder", txtOneDriveFolder.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "DropboxFolder", txtDropboxFolder.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "NextcloudFolder", txtNextcloudFolder.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "NextcloudNFS", rdbNextcloudNFS.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "EmailAbsender", txtEmailAbsender.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "EmailWeitereEmpfaenger", txtEmailWeitereEmpfaenger.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "EmailSMTP", txtEmailSMTP.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "EmailSMTPport", txtEmailSMTPport.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "EmailSMTPEnableSSL", chkEmailSMTPEnableSSL.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "EmailKontoname", txtEmailKontoname.Text, IniFileName)
        cls.PutKeyInSYSDirect("Upload", "EmailPasswort", myCrypto.base64Encode(txtEmailPasswort.Text), IniFileName)
    End Sub

    ''' <summary>The designer stacks the method groups over each other: the chosen method's group is shown below the top row.</summary>
    Private Sub cmbUploadMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUploadMethod.SelectedIndexChanged
        ' Every group is moved to the same spot, and only the one named "grp" plus the method text
        ' stays visible. For example, "SFTP" shows grpSFTP. The method names in
        ' UploadAnonymizedFiles use the same words, so renaming a group or a method breaks the
        ' pairing, and a text that matches no group hides them all.
        For Each grp As GroupBox In {grpWebDAV, grpFTP, grpSFTP, grpOneDrive, grpDropbox, grpEmail, grpNextcloud}
            grp.Location = New Point(4, 28)
            grp.Visible = (grp.Name = "grp" & cmbUploadMethod.Text)
        Next
    End Sub

    ''' <summary>Likewise the Nextcloud NFS and native groups, below their radio buttons.</summary>
    Private Sub rdbNextcloud_CheckedChanged(sender As Object, e As EventArgs) Handles rdbNextcloudNative.CheckedChanged, rdbNextcloudNFS.CheckedChanged
        grpNextcloudNative.Location = New Point(8, 68)
        ' Both groups share one location, and their visibility follows the radios exactly.
        ' Switching radios raises the handler twice, with the same result each time.
        grpNextcloudNSF.Location = grpNextcloudNative.Location
        grpNextcloudNative.Visible = rdbNextcloudNative.Checked
        grpNextcloudNSF.Visible = rdbNextcloudNFS.Checked
    End Sub

    ''' <summary>The Configuration tab into [General] (the keys TabControl1_SelectedIndexChanged reads), then the globals from them.</summary>
    Private Sub btnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click
        Dim cls As New cls_SelfmadeClass
        Dim myCrypto As New btEncryptionClassLibrary.clsEncryption

        ' Booleans are written as "True" or "False", which is the form ReadGeneralSettings and the
        ' tab loader compare against.
        cls.PutKeyInSYSDirect("General", "IgnoreCaseSensitive", chkIgnoreCaseSensitive.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "SplitLogFile", chkSplitLogFile.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "SplitLogFileSize", txtSplitLogFileSize.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "LogFileUploadLimit", txtLogFileUploadLimit.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "UseReplacementIndexing", chkUseReplacementIndexing.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "PreventNestedReplacement", chkPreventNestedReplacement.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "UseExclusionList", chkUseExclusionList.Checked.ToString, IniFileName)
        ' TimerInUse and LoadLogFilesAtStartup feed chkUseTimer and chkLoadLogFilesAtStartup,
        ' which frm_LogFileAnonymizer_Shown checks at the next start.
        cls.PutKeyInSYSDirect("General", "TimerInUse", chkUseTimer.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "LoadLogFilesAtStartup", chkLoadLogFilesAtStartup.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "UseSeparateLogMaskingLogic", chkUseSeparateLogMaskingLogic.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "ObfuscateMethod", cmbObfuscateMethod.Text, IniFileName)
        ' The two passwords are stored Base64 encoded and decoded again in ReadGeneralSettings at
        ' 280.
        cls.PutKeyInSYSDirect("General", "HashPassword", myCrypto.base64Encode(txtHashPassword.Text), IniFileName)
        cls.PutKeyInSYSDirect("General", "HashMethod", cmbHashMethod.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "UseLogFileEncryption", chkLogFileEncryption.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "LogFileEncryptPassword", myCrypto.base64Encode(txtLogFileEncryptionPassword.Text), IniFileName)
        cls.PutKeyInSYSDirect("General", "ChartDisplayRealValues", rdbRealValues.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "ChartDisplayAnonymizedValues", rdbAnonymizedValues.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "ZipAnonymizedFiles", chkZipAnonymizedFiles.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "ZipFileFolder", txtZIPfolder.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "ZipCompressionLevel", cmbZipCompressionLevel.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "ScanSubFolder", chkReadSubFolder.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "BackupLogFiles", chkBackupLogFiles.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "LivePreviewLogFiles", chkLivePreviewLogFiles.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "LivePreviewFormat", cmbLivePreviewFormat.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "IgnoreSpecificFileTypes", txtIgnoreSpecificFileTypes.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "SaveCacheAutomatically", chkSaveCacheAuto.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "ReuseCacheInformation", chkReuseCacheInfo.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "ShowBalloonInfo", chkShowBalloonInfo.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "LastUsedLogFileExtension", cmbLogFileExtension.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "LogFileNameAnonymizedSuffix", txtLogFilenameAnonymizedSuffix.Text, IniFileName)
        cls.PutKeyInSYSDirect("General", "ReadLogFileLineByLine", chkReadLogFileLineByLine.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "DecompressLogArchives", chkDecompressLogArchives.Checked.ToString, IniFileName)
        cls.PutKeyInSYSDirect("General", "DecompressLogArchiveFormat", cmbDecompressLogArchiveFormat.Text, IniFileName)

        ' Re-reading from the file, instead of copying from the controls, makes the globals hold
        ' exactly what was written, including RemoveAppPath applied to ZipFileFolder.
        ReadGeneralSettings()
        SomethingHasChanged = False
    End Sub

    ''' <summary>Menu texts (Menu1..Menu9) in the selected language; ChangeLanguage does not reach menu items.</summary>
    Private Sub LoadMenuText()
        ' A language must be selected, since li.CultureInfo picks the texts.
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim Menus() As MenuItem = {mnuOptions, mnuCheck4Updates, mnuSetAutoUpdateCheck, mnuCreateNoInstallPackage, mnuLicence, mnuShop, mnuLicenceFileEdit, itemExit, itemShowmelleLio}

        ' Each array position gives the message key. For example, mnuOptions reads Menu1 and
        ' itemShowmelleLio reads Menu9, so inserting a menu item into the array shifts every later
        ' key.
        For i As Integer = 0 To UBound(Menus)
            Menus(i).Text = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu" & (i + 1), li.CultureInfo)
        Next
    End Sub

    ''' <summary>
    ''' Checks or clears every item of the list. The two buttons of the log file list share it.
    ''' </summary>
    Private Sub SetClearCheckedListBox(clb As CheckedListBox, check As Boolean)
        For i As Integer = 0 To clb.Items.Count - 1
            clb.SetItemChecked(i, check)
        Next
    End Sub

    ''' <summary>Starts or stops the sync timer; the spinner shows it running.</summary>
    Private Sub btnStartStopTimer_Click(sender As Object, e As EventArgs) Handles btnStartStopTimer.Click, button2.Click
        ' Both buttons toggle the same timer. The interval was fixed in Load, so an INI change
        ' takes effect only after a restart.
        timSync.Enabled = Not timSync.Enabled
        picSpin.Visible = timSync.Enabled
    End Sub

    Private Sub timSync_Tick(sender As Object, e As EventArgs) Handles timSync.Tick
        ' The timer keeps ticking during a run. The flag makes those ticks return at once, while
        ' the run gets the tick's sender and e as if the start button had been clicked.
        If TimerRunBusy Then Exit Sub
        TimerRunBusy = True
        btnStartLogFileAnonymization_Click(sender, e)
        TimerRunBusy = False
    End Sub

    ''' <summary>
    ''' Brings the window back. A window manager without the EWMH states (twm) minimizes the window unseen by Mono,
    ''' which keeps it visible and normal, so Show alone would not map it again: it is hidden first.
    ''' </summary>
    Private Sub itemShowmelleLio_Click(sender As Object, e As EventArgs) Handles itemShowmelleLio.Click
        Me.Hide()
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        ' Undoes btnHideApp_Click's ShowInTaskbar = False, and Activate brings the window to the
        ' front.
        Me.ShowInTaskbar = True
        Me.Activate()
    End Sub

    Private Sub itemExit_Click(sender As Object, e As EventArgs) Handles itemExit.Click
        ' The tray menu's Exit takes the same path as the form's Exit button.
        btnExit_Click(sender, e)
    End Sub

    Private Sub mnuCheck4Updates_Click(sender As Object, e As EventArgs) Handles mnuCheck4Updates.Click
        ' Runs on request with True, while the automatic check in frm_LogFileAnonymizer_Shown
        ' passes the menu item's state instead.
        Call New cls_Check4Update().Check4Update(True)
    End Sub

    ''' <summary>Switches the automatic update check at the start on or off; kept in [General] AutoUpdateCheck.</summary>
    Private Sub mnuSetAutoUpdateCheck_Click(sender As Object, e As EventArgs) Handles mnuSetAutoUpdateCheck.Click
        mnuSetAutoUpdateCheck.Checked = Not mnuSetAutoUpdateCheck.Checked
        ' The new state is written to the INI at once, without the Save button.
        Call New cls_SelfmadeClass().PutKeyInSYSDirect("General", "AutoUpdateCheck", mnuSetAutoUpdateCheck.Checked.ToString, IniFileName)
    End Sub

    ''' <summary>Zips HOME's program files into the temp folder (a left-over staging folder of a failed try removed first).</summary>
    Private Sub mnuCreateNoInstallPackage_Click(sender As Object, e As EventArgs) Handles mnuCreateNoInstallPackage.Click
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim NoInstallFolder As String = "melleLio_NoInstall"
        ' Path.GetTempPath ends with a separator, so plain concatenation gives a full path. Delete
        ' with True removes the folder with all its contents.
        If Directory.Exists(Path.GetTempPath() & NoInstallFolder) Then Directory.Delete(Path.GetTempPath() & NoInstallFolder, True)
        Dim ZipFile As String = CreateNoInstallerPackage(Path.GetTempPath(), NoInstallFolder)
        ' An empty name from CreateNoInstallerPackage means no package was made (Message51).
        ' Otherwise the status shows the temp path plus the zip name.
        If ZipFile = "" Then
            WriteStatus(cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message51", li.CultureInfo), False)
        Else
            WriteStatus(cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message50", li.CultureInfo) & Path.GetTempPath() & ZipFile, False)
        End If
    End Sub

    ''' <summary>Hides the window to the tray as minimizing does (frm_LogFileAnonymizer_Resize).</summary>
    Private Sub btnHideApp_Click(sender As Object, e As EventArgs) Handles btnHideApp.Click
        ' Taken off the taskbar first, so no button remains while the window is hidden.
        ' itemShowmelleLio_Click restores both.
        Me.ShowInTaskbar = False
        Me.Hide()
    End Sub

    Private Sub btnLogFilesSetChecks_Click(sender As Object, e As EventArgs) Handles btnLogFilesSetChecks.Click
        SetClearCheckedListBox(clbLogFiles, True)
    End Sub

    Private Sub btnLogFilesClearChecks_Click(sender As Object, e As EventArgs) Handles btnLogFilesClearChecks.Click
        SetClearCheckedListBox(clbLogFiles, False)
    End Sub

    ''' <summary>Deletes the cache file of the selected rule; the button stays enabled only while one exists.</summary>
    Private Sub btnClearCacheData_Click(sender As Object, e As EventArgs) Handles btnClearCacheData.Click
        CheckCacheFile(2, cmbRuleName.Text)
        PreCheckCacheFile(1, cmbRuleName.Text, btnClearCacheData)
    End Sub

    ''' <summary>The folder buttons: the chosen folder into the text box beside them; Cancel keeps the text.</summary>
    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnZIPfolder.Click, btnOneDriveFolder.Click, btnDropboxFolder.Click, btnNextcloudFolder.Click
        ' Array.IndexOf pairs the clicked button with its box by position, so the two arrays must
        ' keep the same order. For example, btnDropboxFolder at index 2 selects txtDropboxFolder.
        ' Only the four handled buttons arrive here.
        Dim Box As TextBox = {txtZIPfolder, txtOneDriveFolder, txtDropboxFolder, txtNextcloudFolder}(Array.IndexOf({btnZIPfolder, btnOneDriveFolder, btnDropboxFolder, btnNextcloudFolder}, sender))
        Dim FolderName As String = New cls_SelfmadeClass().GetPathName()
        If FolderName <> "" Then Box.Text = FolderName
    End Sub

    ''' <summary>The eye buttons show the password of the box beside them clearly, and hide it again.</summary>
    Private Sub btnPasswordShow_Click(sender As Object, e As EventArgs) Handles btnEncryptPasswordShow.Click, btnLogFileEncryptPasswordShow.Click, btnWebDAVpasswordShow.Click, btnFTPpasswordShow.Click, btnSFTPpasswordShow.Click, btnNextcloudPasswordShow.Click, btnEmailPasswordShow.Click
        ' Same position pairing as the folder buttons. For example, btnSFTPpasswordShow at index 4
        ' selects txtSFTPpassword.
        Dim Box As TextBox = {txtHashPassword, txtLogFileEncryptionPassword, txtWebDAVpassword, txtFTPpassword, txtSFTPpassword, txtNextcloudPassword, txtEmailPasswort}(Array.IndexOf({btnEncryptPasswordShow, btnLogFileEncryptPasswordShow, btnWebDAVpasswordShow, btnFTPpasswordShow, btnSFTPpasswordShow, btnNextcloudPasswordShow, btnEmailPasswordShow}, sender))
        ' ChrW(0) turns masking off, so each click flips between clear and masked text. The image
        ' then follows the new state: masked shows Eye_Invisible.
        Box.PasswordChar = If(Box.PasswordChar = "*"c, ChrW(0), "*"c)
        CType(sender, Button).BackgroundImage = If(Box.PasswordChar = "*"c, My.Resources.Eye_Invisible, My.Resources.Eye_Visible)
    End Sub

    ''' <summary>Uploads the anonymized files of the checked log files (no zip) by the method of the Upload tab.</summary>
    Private Sub btnUploadAnonFiles_Click(sender As Object, e As EventArgs) Handles btnUploadAnonFiles.Click
        ' True with no zip name uploads the anonymized file of each checked log file. The status
        ' is the last success message, or Message2 when nothing was uploaded.
        WriteStatus(UploadAnonymizedFiles(True, String.Empty), False)
    End Sub

    ''' <summary>The anonymized file of the selected log file in the preview's text box.</summary>
    Private Sub btnLogFilePreview_Click(sender As Object, e As EventArgs) Handles btnLogFilePreview.Click
        ' Nothing happens when no log file is selected, or when its anonymized file does not exist
        ' yet, that is, before a run has produced it.
        If clbLogFiles.SelectedIndex < 0 Then Exit Sub
        Dim AnonymizedFile As String = AnonymizedFileName(clbLogFiles.SelectedItem)
        If Not File.Exists(AnonymizedFile) Then Exit Sub
        ' The preview form has a text box and a web view. The text box is shown and filled with
        ' the whole file, read into memory at once.
        frm_LiveTextPreview.txtTextPreview.Visible = True
        frm_LiveTextPreview.webTextPreview.Visible = False
        frm_LiveTextPreview.txtTextPreview.Text = File.ReadAllText(AnonymizedFile)
        frm_LiveTextPreview.Show()
    End Sub

    ''' <summary>A file chosen for the attachments of the e-mail group.</summary>
    Private Sub btnEmailAnlage_Click(sender As Object, e As EventArgs) Handles btnEmailAnlage.Click
        ' The dialog starts in the anonymized folder. An empty name (cancelled) adds nothing, and
        ' the same file may be added more than once.
        Dim FileName As String = New cls_SelfmadeClass().GetTextFileName(txtAnonymizedLogFileFolder.Text)
        If FileName <> "" Then lstEmailAnlage.Items.Add(FileName)
    End Sub

    Private Sub btnEmailAnlageRemove_Click(sender As Object, e As EventArgs) Handles btnEmailAnlageRemove.Click
        If lstEmailAnlage.SelectedIndex >= 0 Then lstEmailAnlage.Items.RemoveAt(lstEmailAnlage.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Sends the e-mail group's message with its attachments through cls_Email; the result in the status bar. cls_Email
    ''' shows its own error box when sending fails; an address, port or attachment it cannot take is shown here alike.
    ''' </summary>
    Private Sub btnEmailSenden_Click(sender As Object, e As EventArgs) Handles btnEmailSenden.Click
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim Sent As Boolean = False

        Try
            ' A fresh cls_Email object is made for each send. The recipient comes from
            ' txtEmailEmpfaenger, which is not stored in [Upload].
            eMail = New cls_Email
            eMail.Absender(txtEmailAbsender.Text, String.Empty)
            eMail.Empfaenger(txtEmailEmpfaenger.Text, String.Empty)
            If txtEmailWeitereEmpfaenger.Text.Length > 0 Then eMail.WeitereEmpfaenger(txtEmailWeitereEmpfaenger.Text)
            eMail.Nachricht(txtEmailBetreff.Text, txtEmailNachricht.Text)
            ' The whole attachment list box is handed over. Sent stays False when any step above
            ' throws.
            Sent = eMail.Senden_MitAuthenzierung(txtEmailKontoname.Text, txtEmailPasswort.Text, txtEmailSMTP.Text, txtEmailSMTPport.Text, chkEmailSMTPEnableSSL.Checked, lstEmailAnlage)
        Catch ex As Exception
            StoreDebugInfoFile("Sub: btnEmailSenden_Click - Message   : ", ex.Message)
            MessageBox.Show(ex.Message, ex.Source)
        End Try
        ' Runs after both outcomes: Message48 when sending succeeded, Message49 otherwise.
        WriteStatus(cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, If(Sent, "Message48", "Message49"), li.CultureInfo), False)
    End Sub

    ''' <summary>Where a run writes the anonymized file of a listed log file: at the same place below the anonymized folder.</summary>
    Private Function AnonymizedFileName(LogFile As String) As String
        ' Mid drops as many leading characters as the log folder text has, so this relies on
        ' DetermineLogFileNameAnonymized returning a path that starts with that folder. If it
        ' returned "C:\logs\sub\a_anon.log" for folder "C:\logs" (7 characters), the part from 8
        ' is "\sub\a_anon.log", and with anonymized folder "D:\anon" the result is
        ' "D:\anon\sub\a_anon.log".
        Return txtAnonymizedLogFileFolder.Text & Mid(DetermineLogFileNameAnonymized(LogFile), txtLogFileFolder.Text.Length + 1)
    End Function

    ''' <summary>Deletes the zip files of earlier runs in ZipFileFolder.</summary>
    Private Sub DeleteZippedAnonymizedFiles()
        If Directory.Exists(ZipFileFolder) Then
            ' Only *.zip files directly in the folder are removed. A missing folder is left alone.
            For Each ZipFile As String In Directory.GetFiles(ZipFileFolder, "*.zip")
                File.Delete(ZipFile)
            Next
        End If
    End Sub

    ''' <summary>"Zip Anonymized Files in Folder": the zip job of a run on its own, in place of the zips before.</summary>
    Private Sub btnZipAnonymizedFiles_Click(sender As Object, e As EventArgs) Handles btnZipAnonymizedFiles.Click
        ' Old zips are removed first, so the folder holds only the new zip, and the status shows
        ' its name.
        DeleteZippedAnonymizedFiles()
        WriteStatus(CreateZippedAnonymizedFiles(), False)
    End Sub

    ''' <summary>
    ''' Zips the anonymized folder into ZipFileFolder; returns the zip file's name (without folder). BackupZIP names
    ''' the zip after the folder's last part, so the "\" of "App.Path\anonymized" becomes this system's separator.
    ''' </summary>
    Private Function CreateZippedAnonymizedFiles() As String
        ' CreateDirectory does nothing when the folder already exists.
        Directory.CreateDirectory(ZipFileFolder)
        ' On Windows the Replace changes nothing. On other systems it turns the stored "\" into
        ' "/", so BackupZIP finds the folder's last part.
        Return BackupZIP(1, Replace(txtAnonymizedLogFileFolder.Text, "\", Path.DirectorySeparatorChar), ZipFileFolder, ZipCompressionLevel)
    End Function

    ''' <summary>
    ''' Uploads the zip file (in ZipFileFolder) or, without one, the anonymized files of the listed log
    ''' files (only the checked ones if onlyChecked) by the method of the Upload tab. Returns the status.
    ''' </summary>
    Private Function UploadAnonymizedFiles(onlyChecked As Boolean, zipFileName As String) As String
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim UploadFiles As New List(Of String)
        Dim Uploaded As Boolean
        ' Message2 stays the status when no file is uploaded: no files, all files missing, or an
        ' unknown method.
        Dim Status As String = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message2", li.CultureInfo)

        ' A given zip name uploads only that zip from ZipFileFolder, and onlyChecked is then
        ' ignored.
        If zipFileName.Length > 0 Then
            UploadFiles.Add(ZipFileFolder & Path.DirectorySeparatorChar & zipFileName)
        Else
            For i As Integer = 0 To clbLogFiles.Items.Count - 1
                ' With onlyChecked False, every listed log file's anonymized file is queued,
                ' checked or not.
                If clbLogFiles.GetItemChecked(i) Or Not onlyChecked Then UploadFiles.Add(AnonymizedFileName(clbLogFiles.Items(i)))
            Next
        End If

        For Each UploadFile As String In UploadFiles
            ' Files not found, for example log files never anonymized, are skipped without a
            ' message.
            If Not File.Exists(UploadFile) Then Continue For
            Dim Folder As String = Path.GetDirectoryName(UploadFile)
            Dim FileName As String = Path.GetFileName(UploadFile)
            ' The method text must match a case exactly. Any other text, including an empty one,
            ' leaves the loop before any upload.
            Select Case cmbUploadMethod.Text
                Case "WebDAV"
                    Uploaded = UploadFile_WebDAV(Folder, FileName, txtWebDAVurl.Text, txtWebDAVportno.Text, txtWebDAVusername.Text, txtWebDAVpassword.Text, ToolStripProgressBar1)
                Case "FTP"
                    Uploaded = UploadFile_FTP(Folder, FileName, txtFTPservername.Text, txtFTPportno.Text, txtFTPusername.Text, txtFTPpassword.Text, ToolStripProgressBar1)
                Case "SFTP"
                    ' Val reads the leading number of the port text, so "22" or "22x" gives 22 and
                    ' "" gives 0.
                    Uploaded = UploadFile_SFTP(cmbSFTPmethod.Text, Folder, FileName, txtSFTPservername.Text, CInt(Val(txtSFTPportno.Text)), txtSFTPusername.Text, txtSFTPpassword.Text, ToolStripProgressBar1)
                Case "OneDrive"
                    Uploaded = UploadFile_OneDrive(Folder, FileName, txtOneDriveFolder.Text, ToolStripProgressBar1)
                Case "Dropbox"
                    Uploaded = UploadFile_Dropbox(Folder, FileName, txtDropboxFolder.Text, ToolStripProgressBar1)
                Case "Email"
                    Uploaded = UploadFile_Email(Folder, FileName, String.Empty, ToolStripProgressBar1)
                Case "Nextcloud"
                    ' The NFS radio selects mode 2, the native one mode 1.
                    Uploaded = UploadFile_Nextcloud(If(rdbNextcloudNFS.Checked, 2, 1), Folder, FileName, txtNextcloudFolder.Text, ToolStripProgressBar1)
                Case Else
                    Exit For
            End Select
            ' Every case assigns Uploaded, so the test reflects the current file only. Each
            ' success is shown at once, and the last one becomes the returned status.
            If Uploaded Then
                Status = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message53", li.CultureInfo) & FileName & cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message54", li.CultureInfo)
                WriteStatus(Status, False)
            End If
        Next

        Return Status
    End Function

End Class
