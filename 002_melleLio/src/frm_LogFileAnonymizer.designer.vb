Partial Class frm_LogFileAnonymizer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_LogFileAnonymizer))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.chkIgnoreCaseSensitive = New System.Windows.Forms.CheckBox()
        Me.btnApplyLanguage = New System.Windows.Forms.Button()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtLogFileFolder = New System.Windows.Forms.TextBox()
        Me.btnSaveCache = New System.Windows.Forms.Button()
        Me.btnStartLogFileAnonymization = New System.Windows.Forms.Button()
        Me.btnLoadData = New System.Windows.Forms.Button()
        Me.txtAnonymizedLogFileFolder = New System.Windows.Forms.TextBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.btnReloadLogFileFolder = New System.Windows.Forms.Button()
        Me.lblSplitLogFileSize = New System.Windows.Forms.Label()
        Me.picCoffee = New System.Windows.Forms.PictureBox()
        Me.btnRuleClearChecks = New System.Windows.Forms.Button()
        Me.btnExclClearChecks = New System.Windows.Forms.Button()
        Me.btnRuleSetChecks = New System.Windows.Forms.Button()
        Me.btnExclSetChecks = New System.Windows.Forms.Button()
        Me.btnStartEditConfig = New System.Windows.Forms.Button()
        Me.lblStartEditConfig = New System.Windows.Forms.Label()
        Me.lblEditRules = New System.Windows.Forms.Label()
        Me.lblEditExclusionPhrases = New System.Windows.Forms.Label()
        Me.btnEditRules = New System.Windows.Forms.Button()
        Me.btnEditExclusionPhrases = New System.Windows.Forms.Button()
        Me.lblLogFileFolder = New System.Windows.Forms.Label()
        Me.btnChartResultAnonymized = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnLogFilesSetChecks = New System.Windows.Forms.Button()
        Me.btnLogFilesClearChecks = New System.Windows.Forms.Button()
        Me.btnEditRule = New System.Windows.Forms.Button()
        Me.btnEditExclusionPhrase = New System.Windows.Forms.Button()
        Me.lblHashPassword = New System.Windows.Forms.Label()
        Me.btnEncryptPasswordShow = New System.Windows.Forms.Button()
        Me.lblZIPfolder = New System.Windows.Forms.Label()
        Me.txtZIPfolder = New System.Windows.Forms.TextBox()
        Me.btnZipAnonymizedFiles = New System.Windows.Forms.Button()
        Me.btnLogFilePreview = New System.Windows.Forms.Button()
        Me.btnWebDAVpasswordShow = New System.Windows.Forms.Button()
        Me.btnFTPpasswordShow = New System.Windows.Forms.Button()
        Me.btnSFTPpasswordShow = New System.Windows.Forms.Button()
        Me.btnUploadAnonFiles = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tbpAnonymizer = New System.Windows.Forms.TabPage()
        Me.picNextStep3 = New System.Windows.Forms.PictureBox()
        Me.btnHideApp = New System.Windows.Forms.Button()
        Me.picSpin = New System.Windows.Forms.PictureBox()
        Me.btnStartStopTimer = New System.Windows.Forms.Button()
        Me.txtBackupLogFileFolder = New System.Windows.Forms.TextBox()
        Me.lblBackupLogFileFolder = New System.Windows.Forms.Label()
        Me.clbLogFiles = New System.Windows.Forms.CheckedListBox()
        Me.picDataEvaluation = New System.Windows.Forms.PictureBox()
        Me.picNextStep5 = New System.Windows.Forms.PictureBox()
        Me.lblLicenceMsg = New System.Windows.Forms.Label()
        Me.lblLogFiles = New System.Windows.Forms.Label()
        Me.picNextStep1 = New System.Windows.Forms.PictureBox()
        Me.picNextStep2 = New System.Windows.Forms.PictureBox()
        Me.lblAnoLogFileFolder = New System.Windows.Forms.Label()
        Me.picNextStep4 = New System.Windows.Forms.PictureBox()
        Me.tbpRules = New System.Windows.Forms.TabPage()
        Me.btnEditRuleDLL = New System.Windows.Forms.Button()
        Me.btnClearCacheData = New System.Windows.Forms.Button()
        Me.lblRuleNameList = New System.Windows.Forms.Label()
        Me.lblRuleName = New System.Windows.Forms.Label()
        Me.cmbRuleName = New System.Windows.Forms.ComboBox()
        Me.clbRuleLines = New System.Windows.Forms.CheckedListBox()
        Me.tbpExclusions = New System.Windows.Forms.TabPage()
        Me.lblExclusionPhrases = New System.Windows.Forms.Label()
        Me.cmbPhrasesName = New System.Windows.Forms.ComboBox()
        Me.lblExclusionPhraseList = New System.Windows.Forms.Label()
        Me.clbExclusionPhrases = New System.Windows.Forms.CheckedListBox()
        Me.tbpConfiguration = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tbpGeneral = New System.Windows.Forms.TabPage()
        Me.picRubberDuck = New System.Windows.Forms.PictureBox()
        Me.chkUseReplacementIndexing = New System.Windows.Forms.CheckBox()
        Me.chkPreventNestedReplacement = New System.Windows.Forms.CheckBox()
        Me.chkUseExclusionList = New System.Windows.Forms.CheckBox()
        Me.chkUseTimer = New System.Windows.Forms.CheckBox()
        Me.chkSaveCacheAuto = New System.Windows.Forms.CheckBox()
        Me.chkUseSeparateLogMaskingLogic = New System.Windows.Forms.CheckBox()
        Me.chkShowBalloonInfo = New System.Windows.Forms.CheckBox()
        Me.chkReuseCacheInfo = New System.Windows.Forms.CheckBox()
        Me.tbrOpacity = New System.Windows.Forms.TrackBar()
        Me.grbChart = New System.Windows.Forms.GroupBox()
        Me.rdbAnonymizedValues = New System.Windows.Forms.RadioButton()
        Me.rdbRealValues = New System.Windows.Forms.RadioButton()
        Me.chkLoadLogFilesAtStartup = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbpLogFile = New System.Windows.Forms.TabPage()
        Me.cmbLivePreviewFormat = New System.Windows.Forms.ComboBox()
        Me.lblLivePreviewFormat = New System.Windows.Forms.Label()
        Me.cmbDecompressLogArchiveFormat = New System.Windows.Forms.ComboBox()
        Me.lblDecompressLogArchives = New System.Windows.Forms.Label()
        Me.chkDecompressLogArchives = New System.Windows.Forms.CheckBox()
        Me.chkLivePreviewLogFiles = New System.Windows.Forms.CheckBox()
        Me.txtLogFileUploadLimit = New System.Windows.Forms.TextBox()
        Me.lblLogFileUploadLimit = New System.Windows.Forms.Label()
        Me.chkSplitLogFile = New System.Windows.Forms.CheckBox()
        Me.chkReadLogFileLineByLine = New System.Windows.Forms.CheckBox()
        Me.txtSplitLogFileSize = New System.Windows.Forms.TextBox()
        Me.chkBackupLogFiles = New System.Windows.Forms.CheckBox()
        Me.lblLogFilenameAnonymizedSuffix = New System.Windows.Forms.Label()
        Me.cmbLogFileExtension = New System.Windows.Forms.ComboBox()
        Me.txtLogFilenameAnonymizedSuffix = New System.Windows.Forms.TextBox()
        Me.lblLogFileExtension = New System.Windows.Forms.Label()
        Me.lblIgnoreSpecificFileTypes = New System.Windows.Forms.Label()
        Me.chkReadSubFolder = New System.Windows.Forms.CheckBox()
        Me.txtIgnoreSpecificFileTypes = New System.Windows.Forms.TextBox()
        Me.tbpZIP = New System.Windows.Forms.TabPage()
        Me.chkZipAnonymizedFiles = New System.Windows.Forms.CheckBox()
        Me.grpZIP = New System.Windows.Forms.GroupBox()
        Me.lblZipCompressionLevel = New System.Windows.Forms.Label()
        Me.btnZIPfolder = New System.Windows.Forms.Button()
        Me.cmbZipCompressionLevel = New System.Windows.Forms.ComboBox()
        Me.tbpSecurity = New System.Windows.Forms.TabPage()
        Me.grpHashEncryption = New System.Windows.Forms.GroupBox()
        Me.lblObfuscateMethod = New System.Windows.Forms.Label()
        Me.cmbObfuscateMethod = New System.Windows.Forms.ComboBox()
        Me.txtHashPassword = New System.Windows.Forms.TextBox()
        Me.cmbHashMethod = New System.Windows.Forms.ComboBox()
        Me.lblHashMethod = New System.Windows.Forms.Label()
        Me.grpLogFileEncryption = New System.Windows.Forms.GroupBox()
        Me.chkLogFileEncryption = New System.Windows.Forms.CheckBox()
        Me.btnLogFileEncryptPasswordShow = New System.Windows.Forms.Button()
        Me.txtLogFileEncryptionPassword = New System.Windows.Forms.TextBox()
        Me.lblLogFileEncryptionPassword = New System.Windows.Forms.Label()
        Me.lblAppRestart = New System.Windows.Forms.Label()
        Me.btnSaveSettings = New System.Windows.Forms.Button()
        Me.tbpUploadLogFiles = New System.Windows.Forms.TabPage()
        Me.grpSFTP = New System.Windows.Forms.GroupBox()
        Me.cmbSFTPmethod = New System.Windows.Forms.ComboBox()
        Me.lblSFTPformat = New System.Windows.Forms.Label()
        Me.picSFTP = New System.Windows.Forms.PictureBox()
        Me.lblSFTPpassword = New System.Windows.Forms.Label()
        Me.txtSFTPpassword = New System.Windows.Forms.TextBox()
        Me.txtSFTPusername = New System.Windows.Forms.TextBox()
        Me.lblSFTPusername = New System.Windows.Forms.Label()
        Me.txtSFTPportno = New System.Windows.Forms.TextBox()
        Me.lblSFTPportno = New System.Windows.Forms.Label()
        Me.txtSFTPservername = New System.Windows.Forms.TextBox()
        Me.lblSFTPservername = New System.Windows.Forms.Label()
        Me.grpNextcloud = New System.Windows.Forms.GroupBox()
        Me.grpNextcloudNSF = New System.Windows.Forms.GroupBox()
        Me.btnSetNextcloudOff = New System.Windows.Forms.Button()
        Me.txtNextcloudShareDrive = New System.Windows.Forms.TextBox()
        Me.btnSetNextcloudOn = New System.Windows.Forms.Button()
        Me.lblNextcloudShareDrive = New System.Windows.Forms.Label()
        Me.txtNextcloudHostNFS = New System.Windows.Forms.TextBox()
        Me.lblNextcloudHostNFS = New System.Windows.Forms.Label()
        Me.btnNextcloudPasswordShow = New System.Windows.Forms.Button()
        Me.lblNextcloudPassword = New System.Windows.Forms.Label()
        Me.txtNextcloudPassword = New System.Windows.Forms.TextBox()
        Me.txtNextcloudUsername = New System.Windows.Forms.TextBox()
        Me.lblNextcloudUsername = New System.Windows.Forms.Label()
        Me.txtNextcloudDriveLetter = New System.Windows.Forms.TextBox()
        Me.lblNextcloudDriveLetter = New System.Windows.Forms.Label()
        Me.txtNextcloudPathNFS = New System.Windows.Forms.TextBox()
        Me.lblNextcloudPathNFS = New System.Windows.Forms.Label()
        Me.grpNextcloudNative = New System.Windows.Forms.GroupBox()
        Me.lblNextcloudFolder = New System.Windows.Forms.Label()
        Me.txtNextcloudFolder = New System.Windows.Forms.TextBox()
        Me.btnNextcloudFolder = New System.Windows.Forms.Button()
        Me.rdbNextcloudNFS = New System.Windows.Forms.RadioButton()
        Me.rdbNextcloudNative = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblUploadTarget = New System.Windows.Forms.Label()
        Me.cmbUploadTarget = New System.Windows.Forms.ComboBox()
        Me.btnSaveUploadSettings = New System.Windows.Forms.Button()
        Me.grpDropbox = New System.Windows.Forms.GroupBox()
        Me.btnDropboxFolder = New System.Windows.Forms.Button()
        Me.picDropbox = New System.Windows.Forms.PictureBox()
        Me.txtDropboxFolder = New System.Windows.Forms.TextBox()
        Me.lblDropboxFolder = New System.Windows.Forms.Label()
        Me.grpOneDrive = New System.Windows.Forms.GroupBox()
        Me.btnOneDriveFolder = New System.Windows.Forms.Button()
        Me.picOneDrive = New System.Windows.Forms.PictureBox()
        Me.txtOneDriveFolder = New System.Windows.Forms.TextBox()
        Me.lblOneDriveFolder = New System.Windows.Forms.Label()
        Me.grpWebDAV = New System.Windows.Forms.GroupBox()
        Me.picWebDav = New System.Windows.Forms.PictureBox()
        Me.lblWebDAVpassword = New System.Windows.Forms.Label()
        Me.txtWebDAVpassword = New System.Windows.Forms.TextBox()
        Me.txtWebDAVusername = New System.Windows.Forms.TextBox()
        Me.lblWebDAVusername = New System.Windows.Forms.Label()
        Me.txtWebDAVportno = New System.Windows.Forms.TextBox()
        Me.lblWebDAVportno = New System.Windows.Forms.Label()
        Me.txtWebDAVurl = New System.Windows.Forms.TextBox()
        Me.lblWebDAVurl = New System.Windows.Forms.Label()
        Me.grpFTP = New System.Windows.Forms.GroupBox()
        Me.picFTP = New System.Windows.Forms.PictureBox()
        Me.lblFTPpassword = New System.Windows.Forms.Label()
        Me.txtFTPpassword = New System.Windows.Forms.TextBox()
        Me.txtFTPusername = New System.Windows.Forms.TextBox()
        Me.lblFTPusername = New System.Windows.Forms.Label()
        Me.txtFTPportno = New System.Windows.Forms.TextBox()
        Me.lblFTPportno = New System.Windows.Forms.Label()
        Me.txtFTPservername = New System.Windows.Forms.TextBox()
        Me.lblFTPservername = New System.Windows.Forms.Label()
        Me.chkUploadDeleteZipFile = New System.Windows.Forms.CheckBox()
        Me.lblUploadMethod = New System.Windows.Forms.Label()
        Me.cmbUploadMethod = New System.Windows.Forms.ComboBox()
        Me.grpEmail = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblEmailEdit = New System.Windows.Forms.Label()
        Me.txtEmailWeitereEmpfaenger = New System.Windows.Forms.TextBox()
        Me.btnEmailRemove = New System.Windows.Forms.Button()
        Me.btnEmailAdd = New System.Windows.Forms.Button()
        Me.btnEmailAnlageRemove = New System.Windows.Forms.Button()
        Me.btnEmailAnlage = New System.Windows.Forms.Button()
        Me.btnEmailSenden = New System.Windows.Forms.Button()
        Me.btnEmailEdit = New System.Windows.Forms.Button()
        Me.chkEmailSMTPEnableSSL = New System.Windows.Forms.CheckBox()
        Me.txtEmailSMTPport = New System.Windows.Forms.TextBox()
        Me.txtEmailNachricht = New System.Windows.Forms.TextBox()
        Me.lblEmailNachricht = New System.Windows.Forms.Label()
        Me.btnEmailPasswordShow = New System.Windows.Forms.Button()
        Me.lstEmailAnlage = New System.Windows.Forms.ListBox()
        Me.lblEmailAnlage = New System.Windows.Forms.Label()
        Me.txtEmailBetreff = New System.Windows.Forms.TextBox()
        Me.lblEmailBetreff = New System.Windows.Forms.Label()
        Me.txtEmailSMTP = New System.Windows.Forms.TextBox()
        Me.lblEmailSMTPAdresse = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtEmailPasswort = New System.Windows.Forms.TextBox()
        Me.txtEmailKontoname = New System.Windows.Forms.TextBox()
        Me.lblEmailPasswort = New System.Windows.Forms.Label()
        Me.lblEmailKontoname = New System.Windows.Forms.Label()
        Me.panLinie = New System.Windows.Forms.Panel()
        Me.lblEmailWeitereEmpfaenger = New System.Windows.Forms.Label()
        Me.txtEmailEmpfaenger = New System.Windows.Forms.TextBox()
        Me.txtEmailAbsender = New System.Windows.Forms.TextBox()
        Me.lblEmailEmpfaenger = New System.Windows.Forms.Label()
        Me.lblEmailAbsender = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbpChart = New System.Windows.Forms.TabPage()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.grpChartCommands = New System.Windows.Forms.GroupBox()
        Me.btAboutBox = New btAbout.btAboutBox()
        Me.conMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuOptions = New System.Windows.Forms.MenuItem()
        Me.mnuCheck4Updates = New System.Windows.Forms.MenuItem()
        Me.mnuSetAutoUpdateCheck = New System.Windows.Forms.MenuItem()
        Me.mnuCreateNoInstallPackage = New System.Windows.Forms.MenuItem()
        Me.mnuLicence = New System.Windows.Forms.MenuItem()
        Me.mnuShop = New System.Windows.Forms.MenuItem()
        Me.mnuLicenceFileEdit = New System.Windows.Forms.MenuItem()
        Me.timSync = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.contextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.itemExit = New System.Windows.Forms.MenuItem()
        Me.itemShowmelleLio = New System.Windows.Forms.MenuItem()
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.picCoffee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tbpAnonymizer.SuspendLayout()
        CType(Me.picNextStep3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDataEvaluation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNextStep5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNextStep1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNextStep2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNextStep4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpRules.SuspendLayout()
        Me.tbpExclusions.SuspendLayout()
        Me.tbpConfiguration.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tbpGeneral.SuspendLayout()
        CType(Me.picRubberDuck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbrOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbChart.SuspendLayout()
        Me.tbpLogFile.SuspendLayout()
        Me.tbpZIP.SuspendLayout()
        Me.grpZIP.SuspendLayout()
        Me.tbpSecurity.SuspendLayout()
        Me.grpHashEncryption.SuspendLayout()
        Me.grpLogFileEncryption.SuspendLayout()
        Me.tbpUploadLogFiles.SuspendLayout()
        Me.grpSFTP.SuspendLayout()
        CType(Me.picSFTP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNextcloud.SuspendLayout()
        Me.grpNextcloudNSF.SuspendLayout()
        Me.grpNextcloudNative.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDropbox.SuspendLayout()
        CType(Me.picDropbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOneDrive.SuspendLayout()
        CType(Me.picOneDrive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWebDAV.SuspendLayout()
        CType(Me.picWebDav, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFTP.SuspendLayout()
        CType(Me.picFTP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmail.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpChart.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpChartCommands.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkIgnoreCaseSensitive
        '
        Me.chkIgnoreCaseSensitive.Location = New System.Drawing.Point(4, 4)
        Me.chkIgnoreCaseSensitive.Name = "chkIgnoreCaseSensitive"
        Me.chkIgnoreCaseSensitive.Size = New System.Drawing.Size(203, 17)
        Me.chkIgnoreCaseSensitive.TabIndex = 4
        Me.chkIgnoreCaseSensitive.Text = "Ignore Case Sensitive"
        Me.chkIgnoreCaseSensitive.UseVisualStyleBackColor = True
        '
        'btnApplyLanguage
        '
        Me.btnApplyLanguage.BackColor = System.Drawing.SystemColors.Control
        Me.btnApplyLanguage.BackgroundImage = My.Resources.Resources.Apply
        Me.btnApplyLanguage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnApplyLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnApplyLanguage.Location = New System.Drawing.Point(700, 4)
        Me.btnApplyLanguage.Name = "btnApplyLanguage"
        Me.btnApplyLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnApplyLanguage.Size = New System.Drawing.Size(20, 20)
        Me.btnApplyLanguage.TabIndex = 446
        Me.ToolTip1.SetToolTip(Me.btnApplyLanguage, "Apply Language")
        Me.btnApplyLanguage.UseVisualStyleBackColor = False
        '
        'lblLanguage
        '
        Me.lblLanguage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLanguage.Location = New System.Drawing.Point(484, 4)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(108, 20)
        Me.lblLanguage.TabIndex = 445
        Me.lblLanguage.Text = "Language Settings"
        Me.lblLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(592, 4)
        Me.cmbLanguage.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(108, 21)
        Me.cmbLanguage.TabIndex = 444
        '
        'txtLogFileFolder
        '
        Me.txtLogFileFolder.AllowDrop = True
        Me.txtLogFileFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLogFileFolder.Location = New System.Drawing.Point(120, 236)
        Me.txtLogFileFolder.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLogFileFolder.Name = "txtLogFileFolder"
        Me.txtLogFileFolder.ReadOnly = True
        Me.txtLogFileFolder.Size = New System.Drawing.Size(599, 20)
        Me.txtLogFileFolder.TabIndex = 450
        Me.ToolTip1.SetToolTip(Me.txtLogFileFolder, "Select log file folder.")
        '
        'btnSaveCache
        '
        Me.btnSaveCache.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveCache.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveCache.BackgroundImage = My.Resources.Resources.saveCache_48
        Me.btnSaveCache.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSaveCache.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveCache.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSaveCache.Location = New System.Drawing.Point(324, 312)
        Me.btnSaveCache.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSaveCache.Name = "btnSaveCache"
        Me.btnSaveCache.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveCache.Size = New System.Drawing.Size(32, 32)
        Me.btnSaveCache.TabIndex = 454
        Me.ToolTip1.SetToolTip(Me.btnSaveCache, "Save local cache")
        Me.btnSaveCache.UseVisualStyleBackColor = True
        '
        'btnStartLogFileAnonymization
        '
        Me.btnStartLogFileAnonymization.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStartLogFileAnonymization.BackColor = System.Drawing.SystemColors.Control
        Me.btnStartLogFileAnonymization.BackgroundImage = My.Resources.Resources.running_48
        Me.btnStartLogFileAnonymization.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnStartLogFileAnonymization.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStartLogFileAnonymization.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStartLogFileAnonymization.Location = New System.Drawing.Point(124, 312)
        Me.btnStartLogFileAnonymization.Margin = New System.Windows.Forms.Padding(2)
        Me.btnStartLogFileAnonymization.Name = "btnStartLogFileAnonymization"
        Me.btnStartLogFileAnonymization.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStartLogFileAnonymization.Size = New System.Drawing.Size(32, 32)
        Me.btnStartLogFileAnonymization.TabIndex = 456
        Me.ToolTip1.SetToolTip(Me.btnStartLogFileAnonymization, "Run log file anonymization")
        Me.btnStartLogFileAnonymization.UseVisualStyleBackColor = True
        '
        'btnLoadData
        '
        Me.btnLoadData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadData.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoadData.BackgroundImage = My.Resources.Resources.Add_Folder_48
        Me.btnLoadData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoadData.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLoadData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLoadData.Location = New System.Drawing.Point(44, 312)
        Me.btnLoadData.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLoadData.Size = New System.Drawing.Size(32, 32)
        Me.btnLoadData.TabIndex = 455
        Me.ToolTip1.SetToolTip(Me.btnLoadData, "Select log file folder")
        Me.btnLoadData.UseVisualStyleBackColor = True
        '
        'txtAnonymizedLogFileFolder
        '
        Me.txtAnonymizedLogFileFolder.AllowDrop = True
        Me.txtAnonymizedLogFileFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAnonymizedLogFileFolder.Location = New System.Drawing.Point(120, 260)
        Me.txtAnonymizedLogFileFolder.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAnonymizedLogFileFolder.Name = "txtAnonymizedLogFileFolder"
        Me.txtAnonymizedLogFileFolder.ReadOnly = True
        Me.txtAnonymizedLogFileFolder.Size = New System.Drawing.Size(599, 20)
        Me.txtAnonymizedLogFileFolder.TabIndex = 465
        Me.ToolTip1.SetToolTip(Me.txtAnonymizedLogFileFolder, "Select anonymized log file folder.")
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackgroundImage = My.Resources.Resources.exit_32
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExit.Location = New System.Drawing.Point(708, 313)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(32, 32)
        Me.btnExit.TabIndex = 470
        Me.btnExit.Text = " "
        Me.ToolTip1.SetToolTip(Me.btnExit, "Exit application")
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnAbout
        '
        Me.btnAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbout.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbout.BackgroundImage = My.Resources.Resources.about_32
        Me.btnAbout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAbout.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAbout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAbout.Location = New System.Drawing.Point(664, 313)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAbout.Size = New System.Drawing.Size(32, 32)
        Me.btnAbout.TabIndex = 471
        Me.ToolTip1.SetToolTip(Me.btnAbout, "About this application")
        Me.btnAbout.UseVisualStyleBackColor = False
        '
        'btnReloadLogFileFolder
        '
        Me.btnReloadLogFileFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReloadLogFileFolder.BackColor = System.Drawing.SystemColors.Control
        Me.btnReloadLogFileFolder.BackgroundImage = My.Resources.Resources.reload_refresh
        Me.btnReloadLogFileFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReloadLogFileFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnReloadLogFileFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnReloadLogFileFolder.Location = New System.Drawing.Point(719, 236)
        Me.btnReloadLogFileFolder.Name = "btnReloadLogFileFolder"
        Me.btnReloadLogFileFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReloadLogFileFolder.Size = New System.Drawing.Size(20, 20)
        Me.btnReloadLogFileFolder.TabIndex = 475
        Me.ToolTip1.SetToolTip(Me.btnReloadLogFileFolder, "Reload Log File Folder")
        Me.btnReloadLogFileFolder.UseVisualStyleBackColor = False
        '
        'lblSplitLogFileSize
        '
        Me.lblSplitLogFileSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSplitLogFileSize.Location = New System.Drawing.Point(4, 148)
        Me.lblSplitLogFileSize.Name = "lblSplitLogFileSize"
        Me.lblSplitLogFileSize.Size = New System.Drawing.Size(108, 20)
        Me.lblSplitLogFileSize.TabIndex = 449
        Me.lblSplitLogFileSize.Text = "Log File size split"
        Me.lblSplitLogFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSplitLogFileSize, "Log File size split")
        '
        'picCoffee
        '
        Me.picCoffee.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picCoffee.Image = My.Resources.Resources.Coffee2
        Me.picCoffee.Location = New System.Drawing.Point(732, 0)
        Me.picCoffee.Margin = New System.Windows.Forms.Padding(2)
        Me.picCoffee.Name = "picCoffee"
        Me.picCoffee.Size = New System.Drawing.Size(16, 16)
        Me.picCoffee.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCoffee.TabIndex = 476
        Me.picCoffee.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picCoffee, "There is still time for a cup of coffee ;-)")
        Me.picCoffee.Visible = False
        '
        'btnRuleClearChecks
        '
        Me.btnRuleClearChecks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRuleClearChecks.BackColor = System.Drawing.SystemColors.Control
        Me.btnRuleClearChecks.BackgroundImage = My.Resources.Resources.Clear_checked_checkbox_48
        Me.btnRuleClearChecks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRuleClearChecks.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRuleClearChecks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRuleClearChecks.Location = New System.Drawing.Point(708, 104)
        Me.btnRuleClearChecks.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRuleClearChecks.Name = "btnRuleClearChecks"
        Me.btnRuleClearChecks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRuleClearChecks.Size = New System.Drawing.Size(32, 32)
        Me.btnRuleClearChecks.TabIndex = 470
        Me.ToolTip1.SetToolTip(Me.btnRuleClearChecks, "Clear all Rule check marks")
        Me.btnRuleClearChecks.UseVisualStyleBackColor = True
        '
        'btnExclClearChecks
        '
        Me.btnExclClearChecks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExclClearChecks.BackColor = System.Drawing.SystemColors.Control
        Me.btnExclClearChecks.BackgroundImage = My.Resources.Resources.Clear_checked_checkbox_48
        Me.btnExclClearChecks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExclClearChecks.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExclClearChecks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExclClearChecks.Location = New System.Drawing.Point(708, 104)
        Me.btnExclClearChecks.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExclClearChecks.Name = "btnExclClearChecks"
        Me.btnExclClearChecks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExclClearChecks.Size = New System.Drawing.Size(32, 32)
        Me.btnExclClearChecks.TabIndex = 474
        Me.ToolTip1.SetToolTip(Me.btnExclClearChecks, "Set all Exclusion check marks")
        Me.btnExclClearChecks.UseVisualStyleBackColor = True
        '
        'btnRuleSetChecks
        '
        Me.btnRuleSetChecks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRuleSetChecks.BackColor = System.Drawing.SystemColors.Control
        Me.btnRuleSetChecks.BackgroundImage = My.Resources.Resources.Set_checked_checkbox_48
        Me.btnRuleSetChecks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRuleSetChecks.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRuleSetChecks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRuleSetChecks.Location = New System.Drawing.Point(708, 68)
        Me.btnRuleSetChecks.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRuleSetChecks.Name = "btnRuleSetChecks"
        Me.btnRuleSetChecks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRuleSetChecks.Size = New System.Drawing.Size(32, 32)
        Me.btnRuleSetChecks.TabIndex = 471
        Me.ToolTip1.SetToolTip(Me.btnRuleSetChecks, "Set all Rule check marks")
        Me.btnRuleSetChecks.UseVisualStyleBackColor = True
        '
        'btnExclSetChecks
        '
        Me.btnExclSetChecks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExclSetChecks.BackColor = System.Drawing.SystemColors.Control
        Me.btnExclSetChecks.BackgroundImage = My.Resources.Resources.Set_checked_checkbox_48
        Me.btnExclSetChecks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExclSetChecks.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExclSetChecks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExclSetChecks.Location = New System.Drawing.Point(708, 68)
        Me.btnExclSetChecks.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExclSetChecks.Name = "btnExclSetChecks"
        Me.btnExclSetChecks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExclSetChecks.Size = New System.Drawing.Size(32, 32)
        Me.btnExclSetChecks.TabIndex = 475
        Me.ToolTip1.SetToolTip(Me.btnExclSetChecks, "Set all Exclusion check marks")
        Me.btnExclSetChecks.UseVisualStyleBackColor = True
        '
        'btnStartEditConfig
        '
        Me.btnStartEditConfig.BackgroundImage = My.Resources.Resources.gear_48
        Me.btnStartEditConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnStartEditConfig.Location = New System.Drawing.Point(592, 28)
        Me.btnStartEditConfig.Name = "btnStartEditConfig"
        Me.btnStartEditConfig.Size = New System.Drawing.Size(20, 20)
        Me.btnStartEditConfig.TabIndex = 451
        Me.ToolTip1.SetToolTip(Me.btnStartEditConfig, "Edit Configuration File")
        Me.btnStartEditConfig.UseVisualStyleBackColor = True
        '
        'lblStartEditConfig
        '
        Me.lblStartEditConfig.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStartEditConfig.Location = New System.Drawing.Point(484, 28)
        Me.lblStartEditConfig.Name = "lblStartEditConfig"
        Me.lblStartEditConfig.Size = New System.Drawing.Size(108, 20)
        Me.lblStartEditConfig.TabIndex = 452
        Me.lblStartEditConfig.Text = "Edit Configuration"
        Me.lblStartEditConfig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblStartEditConfig, "Edit Configuration")
        '
        'lblEditRules
        '
        Me.lblEditRules.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditRules.Location = New System.Drawing.Point(484, 52)
        Me.lblEditRules.Name = "lblEditRules"
        Me.lblEditRules.Size = New System.Drawing.Size(108, 20)
        Me.lblEditRules.TabIndex = 453
        Me.lblEditRules.Text = "Edit Rules"
        Me.lblEditRules.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEditRules, "Edit Rules")
        '
        'lblEditExclusionPhrases
        '
        Me.lblEditExclusionPhrases.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditExclusionPhrases.Location = New System.Drawing.Point(484, 76)
        Me.lblEditExclusionPhrases.Name = "lblEditExclusionPhrases"
        Me.lblEditExclusionPhrases.Size = New System.Drawing.Size(108, 20)
        Me.lblEditExclusionPhrases.TabIndex = 454
        Me.lblEditExclusionPhrases.Text = "Edit Exclusions"
        Me.lblEditExclusionPhrases.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEditExclusionPhrases, "Edit Exclusion Phrases")
        '
        'btnEditRules
        '
        Me.btnEditRules.BackgroundImage = My.Resources.Resources.gear_48
        Me.btnEditRules.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEditRules.Location = New System.Drawing.Point(592, 52)
        Me.btnEditRules.Name = "btnEditRules"
        Me.btnEditRules.Size = New System.Drawing.Size(20, 20)
        Me.btnEditRules.TabIndex = 455
        Me.ToolTip1.SetToolTip(Me.btnEditRules, "Edit Rules" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnEditRules.UseVisualStyleBackColor = True
        '
        'btnEditExclusionPhrases
        '
        Me.btnEditExclusionPhrases.BackgroundImage = My.Resources.Resources.gear_48
        Me.btnEditExclusionPhrases.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEditExclusionPhrases.Location = New System.Drawing.Point(592, 76)
        Me.btnEditExclusionPhrases.Name = "btnEditExclusionPhrases"
        Me.btnEditExclusionPhrases.Size = New System.Drawing.Size(20, 20)
        Me.btnEditExclusionPhrases.TabIndex = 456
        Me.ToolTip1.SetToolTip(Me.btnEditExclusionPhrases, "Edit Exclusion Phrases" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnEditExclusionPhrases.UseVisualStyleBackColor = True
        '
        'lblLogFileFolder
        '
        Me.lblLogFileFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLogFileFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogFileFolder.Location = New System.Drawing.Point(4, 236)
        Me.lblLogFileFolder.Name = "lblLogFileFolder"
        Me.lblLogFileFolder.Size = New System.Drawing.Size(116, 20)
        Me.lblLogFileFolder.TabIndex = 449
        Me.lblLogFileFolder.Text = "Log File Folder"
        Me.lblLogFileFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblLogFileFolder, "Log File Folder")
        '
        'btnChartResultAnonymized
        '
        Me.btnChartResultAnonymized.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChartResultAnonymized.BackgroundImage = CType(resources.GetObject("btnChartResultAnonymized.BackgroundImage"), System.Drawing.Image)
        Me.btnChartResultAnonymized.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnChartResultAnonymized.Location = New System.Drawing.Point(404, 312)
        Me.btnChartResultAnonymized.Margin = New System.Windows.Forms.Padding(2)
        Me.btnChartResultAnonymized.Name = "btnChartResultAnonymized"
        Me.btnChartResultAnonymized.Size = New System.Drawing.Size(32, 32)
        Me.btnChartResultAnonymized.TabIndex = 477
        Me.ToolTip1.SetToolTip(Me.btnChartResultAnonymized, "Show result in chart window")
        Me.btnChartResultAnonymized.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.BackgroundImage = My.Resources.Resources.clipboard_copy
        Me.btnCopy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnCopy.Location = New System.Drawing.Point(4, 16)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(32, 32)
        Me.btnCopy.TabIndex = 308
        Me.ToolTip1.SetToolTip(Me.btnCopy, "Copy Chart" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = My.Resources.Resources.save_48
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSave.Location = New System.Drawing.Point(4, 52)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(32, 32)
        Me.btnSave.TabIndex = 309
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save Chart as Image" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.BackgroundImage = My.Resources.Resources.PrintPreview_32
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnPreview.Location = New System.Drawing.Point(4, 96)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(32, 32)
        Me.btnPreview.TabIndex = 310
        Me.ToolTip1.SetToolTip(Me.btnPreview, "Preview Chart" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.BackgroundImage = My.Resources.Resources.printer_48
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnPrint.Location = New System.Drawing.Point(4, 132)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(32, 32)
        Me.btnPrint.TabIndex = 311
        Me.ToolTip1.SetToolTip(Me.btnPrint, "Print Chart" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnLogFilesSetChecks
        '
        Me.btnLogFilesSetChecks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogFilesSetChecks.BackColor = System.Drawing.SystemColors.Control
        Me.btnLogFilesSetChecks.BackgroundImage = My.Resources.Resources.Set_checked_checkbox_48
        Me.btnLogFilesSetChecks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLogFilesSetChecks.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLogFilesSetChecks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLogFilesSetChecks.Location = New System.Drawing.Point(708, 28)
        Me.btnLogFilesSetChecks.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLogFilesSetChecks.Name = "btnLogFilesSetChecks"
        Me.btnLogFilesSetChecks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLogFilesSetChecks.Size = New System.Drawing.Size(32, 32)
        Me.btnLogFilesSetChecks.TabIndex = 482
        Me.ToolTip1.SetToolTip(Me.btnLogFilesSetChecks, "Clear all Log Files check marks")
        Me.btnLogFilesSetChecks.UseVisualStyleBackColor = True
        '
        'btnLogFilesClearChecks
        '
        Me.btnLogFilesClearChecks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogFilesClearChecks.BackColor = System.Drawing.SystemColors.Control
        Me.btnLogFilesClearChecks.BackgroundImage = My.Resources.Resources.Clear_checked_checkbox_48
        Me.btnLogFilesClearChecks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLogFilesClearChecks.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLogFilesClearChecks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLogFilesClearChecks.Location = New System.Drawing.Point(708, 64)
        Me.btnLogFilesClearChecks.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLogFilesClearChecks.Name = "btnLogFilesClearChecks"
        Me.btnLogFilesClearChecks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLogFilesClearChecks.Size = New System.Drawing.Size(32, 32)
        Me.btnLogFilesClearChecks.TabIndex = 481
        Me.ToolTip1.SetToolTip(Me.btnLogFilesClearChecks, "Clear all Log Files check marks")
        Me.btnLogFilesClearChecks.UseVisualStyleBackColor = True
        '
        'btnEditRule
        '
        Me.btnEditRule.BackgroundImage = My.Resources.Resources.edit
        Me.btnEditRule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEditRule.Location = New System.Drawing.Point(300, 4)
        Me.btnEditRule.Name = "btnEditRule"
        Me.btnEditRule.Size = New System.Drawing.Size(20, 20)
        Me.btnEditRule.TabIndex = 472
        Me.ToolTip1.SetToolTip(Me.btnEditRule, "Edit Configuration File")
        Me.btnEditRule.UseVisualStyleBackColor = True
        '
        'btnEditExclusionPhrase
        '
        Me.btnEditExclusionPhrase.BackgroundImage = My.Resources.Resources.edit
        Me.btnEditExclusionPhrase.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEditExclusionPhrase.Location = New System.Drawing.Point(300, 4)
        Me.btnEditExclusionPhrase.Name = "btnEditExclusionPhrase"
        Me.btnEditExclusionPhrase.Size = New System.Drawing.Size(20, 20)
        Me.btnEditExclusionPhrase.TabIndex = 476
        Me.ToolTip1.SetToolTip(Me.btnEditExclusionPhrase, "Edit Configuration File")
        Me.btnEditExclusionPhrase.UseVisualStyleBackColor = True
        '
        'lblHashPassword
        '
        Me.lblHashPassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHashPassword.Location = New System.Drawing.Point(4, 44)
        Me.lblHashPassword.Name = "lblHashPassword"
        Me.lblHashPassword.Size = New System.Drawing.Size(108, 20)
        Me.lblHashPassword.TabIndex = 472
        Me.lblHashPassword.Text = "Hash Password"
        Me.lblHashPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblHashPassword, "Hash Password for Obfuscate Method ""Cipher Text""")
        '
        'btnEncryptPasswordShow
        '
        Me.btnEncryptPasswordShow.BackgroundImage = My.Resources.Resources.Eye_Invisible
        Me.btnEncryptPasswordShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEncryptPasswordShow.Location = New System.Drawing.Point(224, 44)
        Me.btnEncryptPasswordShow.Name = "btnEncryptPasswordShow"
        Me.btnEncryptPasswordShow.Size = New System.Drawing.Size(20, 20)
        Me.btnEncryptPasswordShow.TabIndex = 473
        Me.btnEncryptPasswordShow.Tag = "EncryptPasswordShow"
        Me.ToolTip1.SetToolTip(Me.btnEncryptPasswordShow, "Show password clearly")
        Me.btnEncryptPasswordShow.UseVisualStyleBackColor = True
        '
        'lblZIPfolder
        '
        Me.lblZIPfolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZIPfolder.Location = New System.Drawing.Point(4, 20)
        Me.lblZIPfolder.Name = "lblZIPfolder"
        Me.lblZIPfolder.Size = New System.Drawing.Size(108, 20)
        Me.lblZIPfolder.TabIndex = 479
        Me.lblZIPfolder.Text = "ZIP Folder"
        Me.lblZIPfolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblZIPfolder, " ")
        '
        'txtZIPfolder
        '
        Me.txtZIPfolder.AllowDrop = True
        Me.txtZIPfolder.Location = New System.Drawing.Point(112, 20)
        Me.txtZIPfolder.Margin = New System.Windows.Forms.Padding(2)
        Me.txtZIPfolder.Name = "txtZIPfolder"
        Me.txtZIPfolder.ReadOnly = True
        Me.txtZIPfolder.Size = New System.Drawing.Size(112, 20)
        Me.txtZIPfolder.TabIndex = 482
        Me.ToolTip1.SetToolTip(Me.txtZIPfolder, "Select log file folder.")
        '
        'btnZipAnonymizedFiles
        '
        Me.btnZipAnonymizedFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZipAnonymizedFiles.BackColor = System.Drawing.SystemColors.Control
        Me.btnZipAnonymizedFiles.BackgroundImage = My.Resources.Resources.zip
        Me.btnZipAnonymizedFiles.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnZipAnonymizedFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnZipAnonymizedFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnZipAnonymizedFiles.Location = New System.Drawing.Point(719, 260)
        Me.btnZipAnonymizedFiles.Name = "btnZipAnonymizedFiles"
        Me.btnZipAnonymizedFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnZipAnonymizedFiles.Size = New System.Drawing.Size(20, 20)
        Me.btnZipAnonymizedFiles.TabIndex = 483
        Me.ToolTip1.SetToolTip(Me.btnZipAnonymizedFiles, "Zip Anonymized Files in Folder")
        Me.btnZipAnonymizedFiles.UseVisualStyleBackColor = False
        '
        'btnLogFilePreview
        '
        Me.btnLogFilePreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogFilePreview.BackColor = System.Drawing.SystemColors.Control
        Me.btnLogFilePreview.BackgroundImage = My.Resources.Resources.preview
        Me.btnLogFilePreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLogFilePreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLogFilePreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLogFilePreview.Location = New System.Drawing.Point(708, 156)
        Me.btnLogFilePreview.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLogFilePreview.Name = "btnLogFilePreview"
        Me.btnLogFilePreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLogFilePreview.Size = New System.Drawing.Size(32, 32)
        Me.btnLogFilePreview.TabIndex = 484
        Me.ToolTip1.SetToolTip(Me.btnLogFilePreview, "Anonymized Log File preview")
        Me.btnLogFilePreview.UseVisualStyleBackColor = True
        '
        'btnWebDAVpasswordShow
        '
        Me.btnWebDAVpasswordShow.BackgroundImage = My.Resources.Resources.Eye_Invisible
        Me.btnWebDAVpasswordShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnWebDAVpasswordShow.Location = New System.Drawing.Point(224, 88)
        Me.btnWebDAVpasswordShow.Name = "btnWebDAVpasswordShow"
        Me.btnWebDAVpasswordShow.Size = New System.Drawing.Size(20, 20)
        Me.btnWebDAVpasswordShow.TabIndex = 479
        Me.btnWebDAVpasswordShow.Tag = "WebDAVpasswordShow"
        Me.ToolTip1.SetToolTip(Me.btnWebDAVpasswordShow, "Show password clearly")
        Me.btnWebDAVpasswordShow.UseVisualStyleBackColor = True
        '
        'btnFTPpasswordShow
        '
        Me.btnFTPpasswordShow.BackgroundImage = My.Resources.Resources.Eye_Invisible
        Me.btnFTPpasswordShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnFTPpasswordShow.Location = New System.Drawing.Point(224, 88)
        Me.btnFTPpasswordShow.Name = "btnFTPpasswordShow"
        Me.btnFTPpasswordShow.Size = New System.Drawing.Size(20, 20)
        Me.btnFTPpasswordShow.TabIndex = 479
        Me.btnFTPpasswordShow.Tag = "FTPpasswordShow"
        Me.ToolTip1.SetToolTip(Me.btnFTPpasswordShow, "Show password clearly")
        Me.btnFTPpasswordShow.UseVisualStyleBackColor = True
        '
        'btnSFTPpasswordShow
        '
        Me.btnSFTPpasswordShow.BackgroundImage = My.Resources.Resources.Eye_Invisible
        Me.btnSFTPpasswordShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSFTPpasswordShow.Location = New System.Drawing.Point(224, 112)
        Me.btnSFTPpasswordShow.Name = "btnSFTPpasswordShow"
        Me.btnSFTPpasswordShow.Size = New System.Drawing.Size(20, 20)
        Me.btnSFTPpasswordShow.TabIndex = 479
        Me.btnSFTPpasswordShow.Tag = "SFTPpasswordShow"
        Me.ToolTip1.SetToolTip(Me.btnSFTPpasswordShow, "Show password clearly")
        Me.btnSFTPpasswordShow.UseVisualStyleBackColor = True
        '
        'btnUploadAnonFiles
        '
        Me.btnUploadAnonFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUploadAnonFiles.BackColor = System.Drawing.SystemColors.Control
        Me.btnUploadAnonFiles.BackgroundImage = My.Resources.Resources.upload
        Me.btnUploadAnonFiles.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUploadAnonFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUploadAnonFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUploadAnonFiles.Location = New System.Drawing.Point(708, 192)
        Me.btnUploadAnonFiles.Name = "btnUploadAnonFiles"
        Me.btnUploadAnonFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUploadAnonFiles.Size = New System.Drawing.Size(32, 32)
        Me.btnUploadAnonFiles.TabIndex = 485
        Me.ToolTip1.SetToolTip(Me.btnUploadAnonFiles, "Upload Anonymized File to Upload Server")
        Me.btnUploadAnonFiles.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tbpAnonymizer)
        Me.TabControl1.Controls.Add(Me.tbpRules)
        Me.TabControl1.Controls.Add(Me.tbpExclusions)
        Me.TabControl1.Controls.Add(Me.tbpConfiguration)
        Me.TabControl1.Controls.Add(Me.tbpUploadLogFiles)
        Me.TabControl1.Controls.Add(Me.tbpChart)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(753, 375)
        Me.TabControl1.TabIndex = 475
        Me.ToolTip1.SetToolTip(Me.TabControl1, "Save Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'tbpAnonymizer
        '
        Me.tbpAnonymizer.BackColor = System.Drawing.SystemColors.Control
        Me.tbpAnonymizer.Controls.Add(Me.picNextStep3)
        Me.tbpAnonymizer.Controls.Add(Me.btnHideApp)
        Me.tbpAnonymizer.Controls.Add(Me.picSpin)
        Me.tbpAnonymizer.Controls.Add(Me.btnStartStopTimer)
        Me.tbpAnonymizer.Controls.Add(Me.txtBackupLogFileFolder)
        Me.tbpAnonymizer.Controls.Add(Me.lblBackupLogFileFolder)
        Me.tbpAnonymizer.Controls.Add(Me.btnUploadAnonFiles)
        Me.tbpAnonymizer.Controls.Add(Me.btnLogFilePreview)
        Me.tbpAnonymizer.Controls.Add(Me.btnZipAnonymizedFiles)
        Me.tbpAnonymizer.Controls.Add(Me.btnLogFilesSetChecks)
        Me.tbpAnonymizer.Controls.Add(Me.btnLogFilesClearChecks)
        Me.tbpAnonymizer.Controls.Add(Me.clbLogFiles)
        Me.tbpAnonymizer.Controls.Add(Me.picDataEvaluation)
        Me.tbpAnonymizer.Controls.Add(Me.picNextStep5)
        Me.tbpAnonymizer.Controls.Add(Me.btnChartResultAnonymized)
        Me.tbpAnonymizer.Controls.Add(Me.lblLicenceMsg)
        Me.tbpAnonymizer.Controls.Add(Me.btnReloadLogFileFolder)
        Me.tbpAnonymizer.Controls.Add(Me.lblLogFiles)
        Me.tbpAnonymizer.Controls.Add(Me.btnExit)
        Me.tbpAnonymizer.Controls.Add(Me.lblLogFileFolder)
        Me.tbpAnonymizer.Controls.Add(Me.txtLogFileFolder)
        Me.tbpAnonymizer.Controls.Add(Me.btnAbout)
        Me.tbpAnonymizer.Controls.Add(Me.btnLoadData)
        Me.tbpAnonymizer.Controls.Add(Me.btnStartLogFileAnonymization)
        Me.tbpAnonymizer.Controls.Add(Me.btnSaveCache)
        Me.tbpAnonymizer.Controls.Add(Me.picNextStep1)
        Me.tbpAnonymizer.Controls.Add(Me.txtAnonymizedLogFileFolder)
        Me.tbpAnonymizer.Controls.Add(Me.picNextStep2)
        Me.tbpAnonymizer.Controls.Add(Me.lblAnoLogFileFolder)
        Me.tbpAnonymizer.Controls.Add(Me.picNextStep4)
        Me.tbpAnonymizer.Location = New System.Drawing.Point(4, 22)
        Me.tbpAnonymizer.Name = "tbpAnonymizer"
        Me.tbpAnonymizer.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAnonymizer.Size = New System.Drawing.Size(745, 349)
        Me.tbpAnonymizer.TabIndex = 0
        Me.tbpAnonymizer.Text = "Anonymizer"
        Me.ToolTip1.SetToolTip(Me.tbpAnonymizer, "Anonymizer")
        '
        'picNextStep3
        '
        Me.picNextStep3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picNextStep3.BackgroundImage = CType(resources.GetObject("picNextStep3.BackgroundImage"), System.Drawing.Image)
        Me.picNextStep3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picNextStep3.Location = New System.Drawing.Point(204, 312)
        Me.picNextStep3.Margin = New System.Windows.Forms.Padding(2)
        Me.picNextStep3.Name = "picNextStep3"
        Me.picNextStep3.Size = New System.Drawing.Size(32, 32)
        Me.picNextStep3.TabIndex = 491
        Me.picNextStep3.TabStop = False
        '
        'btnHideApp
        '
        Me.btnHideApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHideApp.BackgroundImage = My.Resources.Resources.HideApp
        Me.btnHideApp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnHideApp.Location = New System.Drawing.Point(244, 312)
        Me.btnHideApp.Name = "btnHideApp"
        Me.btnHideApp.Size = New System.Drawing.Size(32, 32)
        Me.btnHideApp.TabIndex = 490
        Me.ToolTip1.SetToolTip(Me.btnHideApp, "Hide this application to system tray")
        Me.btnHideApp.UseVisualStyleBackColor = True
        '
        'picSpin
        '
        Me.picSpin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picSpin.Location = New System.Drawing.Point(536, 312)
        Me.picSpin.Name = "picSpin"
        Me.picSpin.Size = New System.Drawing.Size(32, 32)
        Me.picSpin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSpin.TabIndex = 489
        Me.picSpin.TabStop = False
        '
        'btnStartStopTimer
        '
        Me.btnStartStopTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStartStopTimer.BackColor = System.Drawing.SystemColors.Control
        Me.btnStartStopTimer.BackgroundImage = My.Resources.Resources.Timer_32
        Me.btnStartStopTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStartStopTimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStartStopTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStartStopTimer.Location = New System.Drawing.Point(164, 312)
        Me.btnStartStopTimer.Name = "btnStartStopTimer"
        Me.btnStartStopTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStartStopTimer.Size = New System.Drawing.Size(32, 32)
        Me.btnStartStopTimer.TabIndex = 488
        Me.ToolTip1.SetToolTip(Me.btnStartStopTimer, "Start / Stop timer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnStartStopTimer.UseVisualStyleBackColor = False
        '
        'txtBackupLogFileFolder
        '
        Me.txtBackupLogFileFolder.AllowDrop = True
        Me.txtBackupLogFileFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBackupLogFileFolder.Location = New System.Drawing.Point(120, 284)
        Me.txtBackupLogFileFolder.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBackupLogFileFolder.Name = "txtBackupLogFileFolder"
        Me.txtBackupLogFileFolder.ReadOnly = True
        Me.txtBackupLogFileFolder.Size = New System.Drawing.Size(599, 20)
        Me.txtBackupLogFileFolder.TabIndex = 487
        Me.ToolTip1.SetToolTip(Me.txtBackupLogFileFolder, "Select anonymized log file folder.")
        '
        'lblBackupLogFileFolder
        '
        Me.lblBackupLogFileFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBackupLogFileFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBackupLogFileFolder.Location = New System.Drawing.Point(4, 284)
        Me.lblBackupLogFileFolder.Name = "lblBackupLogFileFolder"
        Me.lblBackupLogFileFolder.Size = New System.Drawing.Size(116, 20)
        Me.lblBackupLogFileFolder.TabIndex = 486
        Me.lblBackupLogFileFolder.Text = "Back. Log Files Folder"
        Me.lblBackupLogFileFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'clbLogFiles
        '
        Me.clbLogFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbLogFiles.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clbLogFiles.FormattingEnabled = True
        Me.clbLogFiles.HorizontalScrollbar = True
        Me.clbLogFiles.Location = New System.Drawing.Point(4, 28)
        Me.clbLogFiles.Name = "clbLogFiles"
        Me.clbLogFiles.Size = New System.Drawing.Size(699, 199)
        Me.clbLogFiles.TabIndex = 480
        '
        'picDataEvaluation
        '
        Me.picDataEvaluation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picDataEvaluation.BackgroundImage = My.Resources.Resources.data_masking
        Me.picDataEvaluation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picDataEvaluation.Location = New System.Drawing.Point(472, 312)
        Me.picDataEvaluation.Margin = New System.Windows.Forms.Padding(2)
        Me.picDataEvaluation.Name = "picDataEvaluation"
        Me.picDataEvaluation.Size = New System.Drawing.Size(32, 32)
        Me.picDataEvaluation.TabIndex = 479
        Me.picDataEvaluation.TabStop = False
        Me.picDataEvaluation.Visible = False
        '
        'picNextStep5
        '
        Me.picNextStep5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picNextStep5.BackgroundImage = CType(resources.GetObject("picNextStep5.BackgroundImage"), System.Drawing.Image)
        Me.picNextStep5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picNextStep5.Location = New System.Drawing.Point(364, 312)
        Me.picNextStep5.Margin = New System.Windows.Forms.Padding(2)
        Me.picNextStep5.Name = "picNextStep5"
        Me.picNextStep5.Size = New System.Drawing.Size(32, 32)
        Me.picNextStep5.TabIndex = 478
        Me.picNextStep5.TabStop = False
        '
        'lblLicenceMsg
        '
        Me.lblLicenceMsg.AutoSize = True
        Me.lblLicenceMsg.Location = New System.Drawing.Point(200, 8)
        Me.lblLicenceMsg.Name = "lblLicenceMsg"
        Me.lblLicenceMsg.Size = New System.Drawing.Size(285, 13)
        Me.lblLicenceMsg.TabIndex = 476
        Me.lblLicenceMsg.Text = "Without a valid licence only one log file will be anonymized!"
        Me.lblLicenceMsg.Visible = False
        '
        'lblLogFiles
        '
        Me.lblLogFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLogFiles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogFiles.Location = New System.Drawing.Point(4, 4)
        Me.lblLogFiles.Name = "lblLogFiles"
        Me.lblLogFiles.Size = New System.Drawing.Size(735, 20)
        Me.lblLogFiles.TabIndex = 468
        Me.lblLogFiles.Text = "Log Files"
        Me.lblLogFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picNextStep1
        '
        Me.picNextStep1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picNextStep1.BackgroundImage = CType(resources.GetObject("picNextStep1.BackgroundImage"), System.Drawing.Image)
        Me.picNextStep1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picNextStep1.Location = New System.Drawing.Point(4, 312)
        Me.picNextStep1.Margin = New System.Windows.Forms.Padding(2)
        Me.picNextStep1.Name = "picNextStep1"
        Me.picNextStep1.Size = New System.Drawing.Size(32, 32)
        Me.picNextStep1.TabIndex = 458
        Me.picNextStep1.TabStop = False
        '
        'picNextStep2
        '
        Me.picNextStep2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picNextStep2.BackgroundImage = CType(resources.GetObject("picNextStep2.BackgroundImage"), System.Drawing.Image)
        Me.picNextStep2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picNextStep2.Location = New System.Drawing.Point(84, 312)
        Me.picNextStep2.Margin = New System.Windows.Forms.Padding(2)
        Me.picNextStep2.Name = "picNextStep2"
        Me.picNextStep2.Size = New System.Drawing.Size(32, 32)
        Me.picNextStep2.TabIndex = 459
        Me.picNextStep2.TabStop = False
        '
        'lblAnoLogFileFolder
        '
        Me.lblAnoLogFileFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAnoLogFileFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAnoLogFileFolder.Location = New System.Drawing.Point(4, 260)
        Me.lblAnoLogFileFolder.Name = "lblAnoLogFileFolder"
        Me.lblAnoLogFileFolder.Size = New System.Drawing.Size(116, 20)
        Me.lblAnoLogFileFolder.TabIndex = 464
        Me.lblAnoLogFileFolder.Text = "Anon. Log Files Folder"
        Me.lblAnoLogFileFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picNextStep4
        '
        Me.picNextStep4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picNextStep4.BackgroundImage = CType(resources.GetObject("picNextStep4.BackgroundImage"), System.Drawing.Image)
        Me.picNextStep4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picNextStep4.Location = New System.Drawing.Point(284, 312)
        Me.picNextStep4.Margin = New System.Windows.Forms.Padding(2)
        Me.picNextStep4.Name = "picNextStep4"
        Me.picNextStep4.Size = New System.Drawing.Size(32, 32)
        Me.picNextStep4.TabIndex = 460
        Me.picNextStep4.TabStop = False
        '
        'tbpRules
        '
        Me.tbpRules.BackColor = System.Drawing.SystemColors.Control
        Me.tbpRules.Controls.Add(Me.btnEditRuleDLL)
        Me.tbpRules.Controls.Add(Me.btnClearCacheData)
        Me.tbpRules.Controls.Add(Me.btnEditRule)
        Me.tbpRules.Controls.Add(Me.btnRuleSetChecks)
        Me.tbpRules.Controls.Add(Me.btnRuleClearChecks)
        Me.tbpRules.Controls.Add(Me.lblRuleNameList)
        Me.tbpRules.Controls.Add(Me.lblRuleName)
        Me.tbpRules.Controls.Add(Me.cmbRuleName)
        Me.tbpRules.Controls.Add(Me.clbRuleLines)
        Me.tbpRules.Location = New System.Drawing.Point(4, 22)
        Me.tbpRules.Name = "tbpRules"
        Me.tbpRules.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpRules.Size = New System.Drawing.Size(745, 349)
        Me.tbpRules.TabIndex = 1
        Me.tbpRules.Text = "Rules"
        Me.ToolTip1.SetToolTip(Me.tbpRules, "Rules")
        '
        'btnEditRuleDLL
        '
        Me.btnEditRuleDLL.BackgroundImage = My.Resources.Resources.dll_26
        Me.btnEditRuleDLL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEditRuleDLL.Location = New System.Drawing.Point(324, 4)
        Me.btnEditRuleDLL.Name = "btnEditRuleDLL"
        Me.btnEditRuleDLL.Size = New System.Drawing.Size(20, 20)
        Me.btnEditRuleDLL.TabIndex = 474
        Me.ToolTip1.SetToolTip(Me.btnEditRuleDLL, "Edit Configuration File")
        Me.btnEditRuleDLL.UseVisualStyleBackColor = True
        '
        'btnClearCacheData
        '
        Me.btnClearCacheData.BackgroundImage = My.Resources.Resources.clear_cache_16_2
        Me.btnClearCacheData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClearCacheData.Location = New System.Drawing.Point(348, 4)
        Me.btnClearCacheData.Name = "btnClearCacheData"
        Me.btnClearCacheData.Size = New System.Drawing.Size(20, 20)
        Me.btnClearCacheData.TabIndex = 473
        Me.ToolTip1.SetToolTip(Me.btnClearCacheData, "Clear related cache data")
        Me.btnClearCacheData.UseVisualStyleBackColor = True
        '
        'lblRuleNameList
        '
        Me.lblRuleNameList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRuleNameList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRuleNameList.Location = New System.Drawing.Point(4, 44)
        Me.lblRuleNameList.Name = "lblRuleNameList"
        Me.lblRuleNameList.Size = New System.Drawing.Size(736, 20)
        Me.lblRuleNameList.TabIndex = 469
        Me.lblRuleNameList.Text = "Rule Files List"
        Me.lblRuleNameList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRuleName
        '
        Me.lblRuleName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRuleName.Location = New System.Drawing.Point(4, 4)
        Me.lblRuleName.Name = "lblRuleName"
        Me.lblRuleName.Size = New System.Drawing.Size(116, 20)
        Me.lblRuleName.TabIndex = 453
        Me.lblRuleName.Text = "Rule Name"
        Me.lblRuleName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbRuleName
        '
        Me.cmbRuleName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRuleName.FormattingEnabled = True
        Me.cmbRuleName.Location = New System.Drawing.Point(120, 4)
        Me.cmbRuleName.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbRuleName.Name = "cmbRuleName"
        Me.cmbRuleName.Size = New System.Drawing.Size(176, 21)
        Me.cmbRuleName.TabIndex = 452
        '
        'clbRuleLines
        '
        Me.clbRuleLines.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbRuleLines.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clbRuleLines.FormattingEnabled = True
        Me.clbRuleLines.HorizontalScrollbar = True
        Me.clbRuleLines.Location = New System.Drawing.Point(4, 68)
        Me.clbRuleLines.Name = "clbRuleLines"
        Me.clbRuleLines.Size = New System.Drawing.Size(699, 274)
        Me.clbRuleLines.TabIndex = 463
        '
        'tbpExclusions
        '
        Me.tbpExclusions.BackColor = System.Drawing.SystemColors.Control
        Me.tbpExclusions.Controls.Add(Me.btnEditExclusionPhrase)
        Me.tbpExclusions.Controls.Add(Me.btnExclSetChecks)
        Me.tbpExclusions.Controls.Add(Me.btnExclClearChecks)
        Me.tbpExclusions.Controls.Add(Me.lblExclusionPhrases)
        Me.tbpExclusions.Controls.Add(Me.cmbPhrasesName)
        Me.tbpExclusions.Controls.Add(Me.lblExclusionPhraseList)
        Me.tbpExclusions.Controls.Add(Me.clbExclusionPhrases)
        Me.tbpExclusions.Location = New System.Drawing.Point(4, 22)
        Me.tbpExclusions.Name = "tbpExclusions"
        Me.tbpExclusions.Size = New System.Drawing.Size(745, 349)
        Me.tbpExclusions.TabIndex = 2
        Me.tbpExclusions.Text = "Exclusions"
        Me.ToolTip1.SetToolTip(Me.tbpExclusions, "Exclusions")
        '
        'lblExclusionPhrases
        '
        Me.lblExclusionPhrases.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExclusionPhrases.Location = New System.Drawing.Point(4, 4)
        Me.lblExclusionPhrases.Name = "lblExclusionPhrases"
        Me.lblExclusionPhrases.Size = New System.Drawing.Size(116, 20)
        Me.lblExclusionPhrases.TabIndex = 473
        Me.lblExclusionPhrases.Text = "Exclusion Phrases"
        Me.lblExclusionPhrases.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPhrasesName
        '
        Me.cmbPhrasesName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPhrasesName.FormattingEnabled = True
        Me.cmbPhrasesName.Location = New System.Drawing.Point(120, 4)
        Me.cmbPhrasesName.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbPhrasesName.Name = "cmbPhrasesName"
        Me.cmbPhrasesName.Size = New System.Drawing.Size(176, 21)
        Me.cmbPhrasesName.TabIndex = 472
        '
        'lblExclusionPhraseList
        '
        Me.lblExclusionPhraseList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExclusionPhraseList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExclusionPhraseList.Location = New System.Drawing.Point(4, 44)
        Me.lblExclusionPhraseList.Name = "lblExclusionPhraseList"
        Me.lblExclusionPhraseList.Size = New System.Drawing.Size(736, 20)
        Me.lblExclusionPhraseList.TabIndex = 471
        Me.lblExclusionPhraseList.Text = "Exclusion Phrase List"
        Me.lblExclusionPhraseList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'clbExclusionPhrases
        '
        Me.clbExclusionPhrases.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbExclusionPhrases.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clbExclusionPhrases.FormattingEnabled = True
        Me.clbExclusionPhrases.HorizontalScrollbar = True
        Me.clbExclusionPhrases.Location = New System.Drawing.Point(4, 68)
        Me.clbExclusionPhrases.Name = "clbExclusionPhrases"
        Me.clbExclusionPhrases.Size = New System.Drawing.Size(699, 274)
        Me.clbExclusionPhrases.TabIndex = 470
        '
        'tbpConfiguration
        '
        Me.tbpConfiguration.BackColor = System.Drawing.SystemColors.Control
        Me.tbpConfiguration.Controls.Add(Me.TabControl2)
        Me.tbpConfiguration.Controls.Add(Me.lblAppRestart)
        Me.tbpConfiguration.Controls.Add(Me.btnSaveSettings)
        Me.tbpConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.tbpConfiguration.Name = "tbpConfiguration"
        Me.tbpConfiguration.Size = New System.Drawing.Size(745, 349)
        Me.tbpConfiguration.TabIndex = 3
        Me.tbpConfiguration.Text = "Configuration"
        Me.ToolTip1.SetToolTip(Me.tbpConfiguration, "Configuration")
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tbpGeneral)
        Me.TabControl2.Controls.Add(Me.tbpLogFile)
        Me.TabControl2.Controls.Add(Me.tbpZIP)
        Me.TabControl2.Controls.Add(Me.tbpSecurity)
        Me.TabControl2.Location = New System.Drawing.Point(4, 4)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(736, 308)
        Me.TabControl2.TabIndex = 500
        '
        'tbpGeneral
        '
        Me.tbpGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tbpGeneral.Controls.Add(Me.picRubberDuck)
        Me.tbpGeneral.Controls.Add(Me.chkIgnoreCaseSensitive)
        Me.tbpGeneral.Controls.Add(Me.chkUseReplacementIndexing)
        Me.tbpGeneral.Controls.Add(Me.chkPreventNestedReplacement)
        Me.tbpGeneral.Controls.Add(Me.chkUseExclusionList)
        Me.tbpGeneral.Controls.Add(Me.chkUseTimer)
        Me.tbpGeneral.Controls.Add(Me.chkSaveCacheAuto)
        Me.tbpGeneral.Controls.Add(Me.chkUseSeparateLogMaskingLogic)
        Me.tbpGeneral.Controls.Add(Me.chkShowBalloonInfo)
        Me.tbpGeneral.Controls.Add(Me.chkReuseCacheInfo)
        Me.tbpGeneral.Controls.Add(Me.tbrOpacity)
        Me.tbpGeneral.Controls.Add(Me.lblLanguage)
        Me.tbpGeneral.Controls.Add(Me.btnStartEditConfig)
        Me.tbpGeneral.Controls.Add(Me.btnEditRules)
        Me.tbpGeneral.Controls.Add(Me.btnEditExclusionPhrases)
        Me.tbpGeneral.Controls.Add(Me.grbChart)
        Me.tbpGeneral.Controls.Add(Me.btnApplyLanguage)
        Me.tbpGeneral.Controls.Add(Me.chkLoadLogFilesAtStartup)
        Me.tbpGeneral.Controls.Add(Me.cmbLanguage)
        Me.tbpGeneral.Controls.Add(Me.lblStartEditConfig)
        Me.tbpGeneral.Controls.Add(Me.Label4)
        Me.tbpGeneral.Controls.Add(Me.lblEditRules)
        Me.tbpGeneral.Controls.Add(Me.Label3)
        Me.tbpGeneral.Controls.Add(Me.lblEditExclusionPhrases)
        Me.tbpGeneral.Controls.Add(Me.Label2)
        Me.tbpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tbpGeneral.Name = "tbpGeneral"
        Me.tbpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpGeneral.Size = New System.Drawing.Size(728, 282)
        Me.tbpGeneral.TabIndex = 0
        Me.tbpGeneral.Text = "General"
        '
        'picRubberDuck
        '
        Me.picRubberDuck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picRubberDuck.BackColor = System.Drawing.SystemColors.Control
        Me.picRubberDuck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picRubberDuck.Location = New System.Drawing.Point(648, 36)
        Me.picRubberDuck.Name = "picRubberDuck"
        Me.picRubberDuck.Size = New System.Drawing.Size(68, 68)
        Me.picRubberDuck.TabIndex = 490
        Me.picRubberDuck.TabStop = False
        '
        'chkUseReplacementIndexing
        '
        Me.chkUseReplacementIndexing.Location = New System.Drawing.Point(4, 52)
        Me.chkUseReplacementIndexing.Name = "chkUseReplacementIndexing"
        Me.chkUseReplacementIndexing.Size = New System.Drawing.Size(203, 17)
        Me.chkUseReplacementIndexing.TabIndex = 457
        Me.chkUseReplacementIndexing.Text = "Use Replacement Indexing"
        Me.chkUseReplacementIndexing.UseVisualStyleBackColor = True
        '
        'chkPreventNestedReplacement
        '
        Me.chkPreventNestedReplacement.Location = New System.Drawing.Point(4, 28)
        Me.chkPreventNestedReplacement.Name = "chkPreventNestedReplacement"
        Me.chkPreventNestedReplacement.Size = New System.Drawing.Size(203, 17)
        Me.chkPreventNestedReplacement.TabIndex = 460
        Me.chkPreventNestedReplacement.Text = "Prevent Nested Replacement"
        Me.chkPreventNestedReplacement.UseVisualStyleBackColor = True
        '
        'chkUseExclusionList
        '
        Me.chkUseExclusionList.Location = New System.Drawing.Point(4, 76)
        Me.chkUseExclusionList.Name = "chkUseExclusionList"
        Me.chkUseExclusionList.Size = New System.Drawing.Size(203, 17)
        Me.chkUseExclusionList.TabIndex = 461
        Me.chkUseExclusionList.Text = "Use Exclusion List"
        Me.chkUseExclusionList.UseVisualStyleBackColor = True
        '
        'chkUseTimer
        '
        Me.chkUseTimer.Location = New System.Drawing.Point(4, 100)
        Me.chkUseTimer.Name = "chkUseTimer"
        Me.chkUseTimer.Size = New System.Drawing.Size(203, 17)
        Me.chkUseTimer.TabIndex = 488
        Me.chkUseTimer.Text = "Use Timer"
        Me.ToolTip1.SetToolTip(Me.chkUseTimer, "Start / Stop timer usage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This function requires an application restart to keep the function permane" &
                "ntly.")
        Me.chkUseTimer.UseVisualStyleBackColor = True
        '
        'chkSaveCacheAuto
        '
        Me.chkSaveCacheAuto.Location = New System.Drawing.Point(4, 172)
        Me.chkSaveCacheAuto.Name = "chkSaveCacheAuto"
        Me.chkSaveCacheAuto.Size = New System.Drawing.Size(203, 17)
        Me.chkSaveCacheAuto.TabIndex = 481
        Me.chkSaveCacheAuto.Text = "Save Cache File Automatically"
        Me.chkSaveCacheAuto.UseVisualStyleBackColor = True
        '
        'chkUseSeparateLogMaskingLogic
        '
        Me.chkUseSeparateLogMaskingLogic.Location = New System.Drawing.Point(4, 124)
        Me.chkUseSeparateLogMaskingLogic.Name = "chkUseSeparateLogMaskingLogic"
        Me.chkUseSeparateLogMaskingLogic.Size = New System.Drawing.Size(203, 17)
        Me.chkUseSeparateLogMaskingLogic.TabIndex = 467
        Me.chkUseSeparateLogMaskingLogic.Text = "Use Separate Log File Masking Logic"
        Me.chkUseSeparateLogMaskingLogic.UseVisualStyleBackColor = True
        '
        'chkShowBalloonInfo
        '
        Me.chkShowBalloonInfo.Location = New System.Drawing.Point(248, 76)
        Me.chkShowBalloonInfo.Name = "chkShowBalloonInfo"
        Me.chkShowBalloonInfo.Size = New System.Drawing.Size(203, 17)
        Me.chkShowBalloonInfo.TabIndex = 489
        Me.chkShowBalloonInfo.Text = "Show Balloon Information"
        Me.ToolTip1.SetToolTip(Me.chkShowBalloonInfo, "Show Balloon Information in Taskbar")
        Me.chkShowBalloonInfo.UseVisualStyleBackColor = True
        '
        'chkReuseCacheInfo
        '
        Me.chkReuseCacheInfo.Location = New System.Drawing.Point(4, 148)
        Me.chkReuseCacheInfo.Name = "chkReuseCacheInfo"
        Me.chkReuseCacheInfo.Size = New System.Drawing.Size(203, 17)
        Me.chkReuseCacheInfo.TabIndex = 482
        Me.chkReuseCacheInfo.Text = "Reuse Cache Information"
        Me.ToolTip1.SetToolTip(Me.chkReuseCacheInfo, "Reuse Cache Information from former ")
        Me.chkReuseCacheInfo.UseVisualStyleBackColor = True
        '
        'tbrOpacity
        '
        Me.tbrOpacity.Location = New System.Drawing.Point(504, 232)
        Me.tbrOpacity.Maximum = 100
        Me.tbrOpacity.Minimum = 50
        Me.tbrOpacity.Name = "tbrOpacity"
        Me.tbrOpacity.Size = New System.Drawing.Size(220, 45)
        Me.tbrOpacity.TabIndex = 487
        Me.ToolTip1.SetToolTip(Me.tbrOpacity, "Make your application transparent")
        Me.tbrOpacity.Value = 100
        '
        'grbChart
        '
        Me.grbChart.Controls.Add(Me.rdbAnonymizedValues)
        Me.grbChart.Controls.Add(Me.rdbRealValues)
        Me.grbChart.Location = New System.Drawing.Point(240, 4)
        Me.grbChart.Name = "grbChart"
        Me.grbChart.Size = New System.Drawing.Size(228, 68)
        Me.grbChart.TabIndex = 476
        Me.grbChart.TabStop = False
        Me.grbChart.Text = "Chart Display"
        '
        'rdbAnonymizedValues
        '
        Me.rdbAnonymizedValues.Location = New System.Drawing.Point(8, 44)
        Me.rdbAnonymizedValues.Name = "rdbAnonymizedValues"
        Me.rdbAnonymizedValues.Size = New System.Drawing.Size(203, 17)
        Me.rdbAnonymizedValues.TabIndex = 1
        Me.rdbAnonymizedValues.TabStop = True
        Me.rdbAnonymizedValues.Text = "Anonymized Values"
        Me.rdbAnonymizedValues.UseVisualStyleBackColor = True
        '
        'rdbRealValues
        '
        Me.rdbRealValues.Location = New System.Drawing.Point(8, 20)
        Me.rdbRealValues.Name = "rdbRealValues"
        Me.rdbRealValues.Size = New System.Drawing.Size(203, 17)
        Me.rdbRealValues.TabIndex = 0
        Me.rdbRealValues.Text = "Real Values"
        Me.rdbRealValues.UseVisualStyleBackColor = True
        '
        'chkLoadLogFilesAtStartup
        '
        Me.chkLoadLogFilesAtStartup.Location = New System.Drawing.Point(248, 100)
        Me.chkLoadLogFilesAtStartup.Name = "chkLoadLogFilesAtStartup"
        Me.chkLoadLogFilesAtStartup.Size = New System.Drawing.Size(203, 17)
        Me.chkLoadLogFilesAtStartup.TabIndex = 466
        Me.chkLoadLogFilesAtStartup.Text = "Load Log Files at Startup"
        Me.chkLoadLogFilesAtStartup.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(612, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.TabIndex = 464
        Me.Label4.Text = "*)"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(612, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 13)
        Me.Label3.TabIndex = 463
        Me.Label3.Text = "*)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(612, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 13)
        Me.Label2.TabIndex = 462
        Me.Label2.Text = "*)"
        Me.ToolTip1.SetToolTip(Me.Label2, "Requires an application restart.")
        '
        'tbpLogFile
        '
        Me.tbpLogFile.BackColor = System.Drawing.SystemColors.Control
        Me.tbpLogFile.Controls.Add(Me.cmbLivePreviewFormat)
        Me.tbpLogFile.Controls.Add(Me.lblLivePreviewFormat)
        Me.tbpLogFile.Controls.Add(Me.cmbDecompressLogArchiveFormat)
        Me.tbpLogFile.Controls.Add(Me.lblDecompressLogArchives)
        Me.tbpLogFile.Controls.Add(Me.chkDecompressLogArchives)
        Me.tbpLogFile.Controls.Add(Me.chkLivePreviewLogFiles)
        Me.tbpLogFile.Controls.Add(Me.txtLogFileUploadLimit)
        Me.tbpLogFile.Controls.Add(Me.lblLogFileUploadLimit)
        Me.tbpLogFile.Controls.Add(Me.chkSplitLogFile)
        Me.tbpLogFile.Controls.Add(Me.chkReadLogFileLineByLine)
        Me.tbpLogFile.Controls.Add(Me.txtSplitLogFileSize)
        Me.tbpLogFile.Controls.Add(Me.chkBackupLogFiles)
        Me.tbpLogFile.Controls.Add(Me.lblSplitLogFileSize)
        Me.tbpLogFile.Controls.Add(Me.lblLogFilenameAnonymizedSuffix)
        Me.tbpLogFile.Controls.Add(Me.cmbLogFileExtension)
        Me.tbpLogFile.Controls.Add(Me.txtLogFilenameAnonymizedSuffix)
        Me.tbpLogFile.Controls.Add(Me.lblLogFileExtension)
        Me.tbpLogFile.Controls.Add(Me.lblIgnoreSpecificFileTypes)
        Me.tbpLogFile.Controls.Add(Me.chkReadSubFolder)
        Me.tbpLogFile.Controls.Add(Me.txtIgnoreSpecificFileTypes)
        Me.tbpLogFile.Location = New System.Drawing.Point(4, 22)
        Me.tbpLogFile.Name = "tbpLogFile"
        Me.tbpLogFile.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpLogFile.Size = New System.Drawing.Size(728, 282)
        Me.tbpLogFile.TabIndex = 1
        Me.tbpLogFile.Text = "Log File"
        '
        'cmbLivePreviewFormat
        '
        Me.cmbLivePreviewFormat.AutoCompleteCustomSource.AddRange(New String() {"Text", "HTML"})
        Me.cmbLivePreviewFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLivePreviewFormat.FormattingEnabled = True
        Me.cmbLivePreviewFormat.Items.AddRange(New Object() {"Text", "HTML"})
        Me.cmbLivePreviewFormat.Location = New System.Drawing.Point(384, 80)
        Me.cmbLivePreviewFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbLivePreviewFormat.Name = "cmbLivePreviewFormat"
        Me.cmbLivePreviewFormat.Size = New System.Drawing.Size(112, 21)
        Me.cmbLivePreviewFormat.TabIndex = 507
        '
        'lblLivePreviewFormat
        '
        Me.lblLivePreviewFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLivePreviewFormat.Location = New System.Drawing.Point(276, 80)
        Me.lblLivePreviewFormat.Name = "lblLivePreviewFormat"
        Me.lblLivePreviewFormat.Size = New System.Drawing.Size(108, 20)
        Me.lblLivePreviewFormat.TabIndex = 508
        Me.lblLivePreviewFormat.Text = "Live Preview Format"
        Me.lblLivePreviewFormat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbDecompressLogArchiveFormat
        '
        Me.cmbDecompressLogArchiveFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecompressLogArchiveFormat.FormattingEnabled = True
        Me.cmbDecompressLogArchiveFormat.Items.AddRange(New Object() {".ZIP", ".GZ", ".GZ;.ZIP"})
        Me.cmbDecompressLogArchiveFormat.Location = New System.Drawing.Point(384, 28)
        Me.cmbDecompressLogArchiveFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbDecompressLogArchiveFormat.Name = "cmbDecompressLogArchiveFormat"
        Me.cmbDecompressLogArchiveFormat.Size = New System.Drawing.Size(112, 21)
        Me.cmbDecompressLogArchiveFormat.TabIndex = 505
        '
        'lblDecompressLogArchives
        '
        Me.lblDecompressLogArchives.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDecompressLogArchives.Location = New System.Drawing.Point(276, 28)
        Me.lblDecompressLogArchives.Name = "lblDecompressLogArchives"
        Me.lblDecompressLogArchives.Size = New System.Drawing.Size(108, 20)
        Me.lblDecompressLogArchives.TabIndex = 506
        Me.lblDecompressLogArchives.Text = "Archive Log Format"
        Me.lblDecompressLogArchives.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDecompressLogArchives
        '
        Me.chkDecompressLogArchives.Location = New System.Drawing.Point(280, 4)
        Me.chkDecompressLogArchives.Name = "chkDecompressLogArchives"
        Me.chkDecompressLogArchives.Size = New System.Drawing.Size(220, 17)
        Me.chkDecompressLogArchives.TabIndex = 504
        Me.chkDecompressLogArchives.Text = "Decompress Log Archives"
        Me.chkDecompressLogArchives.UseVisualStyleBackColor = True
        '
        'chkLivePreviewLogFiles
        '
        Me.chkLivePreviewLogFiles.Location = New System.Drawing.Point(276, 56)
        Me.chkLivePreviewLogFiles.Name = "chkLivePreviewLogFiles"
        Me.chkLivePreviewLogFiles.Size = New System.Drawing.Size(220, 17)
        Me.chkLivePreviewLogFiles.TabIndex = 503
        Me.chkLivePreviewLogFiles.Text = "Live Preview Log Files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkLivePreviewLogFiles.UseVisualStyleBackColor = True
        '
        'txtLogFileUploadLimit
        '
        Me.txtLogFileUploadLimit.Location = New System.Drawing.Point(112, 196)
        Me.txtLogFileUploadLimit.Name = "txtLogFileUploadLimit"
        Me.txtLogFileUploadLimit.Size = New System.Drawing.Size(112, 20)
        Me.txtLogFileUploadLimit.TabIndex = 502
        '
        'lblLogFileUploadLimit
        '
        Me.lblLogFileUploadLimit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogFileUploadLimit.Location = New System.Drawing.Point(4, 196)
        Me.lblLogFileUploadLimit.Name = "lblLogFileUploadLimit"
        Me.lblLogFileUploadLimit.Size = New System.Drawing.Size(108, 20)
        Me.lblLogFileUploadLimit.TabIndex = 501
        Me.lblLogFileUploadLimit.Text = "Log File Upload Limit"
        Me.lblLogFileUploadLimit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSplitLogFile
        '
        Me.chkSplitLogFile.Location = New System.Drawing.Point(4, 4)
        Me.chkSplitLogFile.Name = "chkSplitLogFile"
        Me.chkSplitLogFile.Size = New System.Drawing.Size(220, 17)
        Me.chkSplitLogFile.TabIndex = 447
        Me.chkSplitLogFile.Text = "Split Log File"
        Me.chkSplitLogFile.UseVisualStyleBackColor = True
        '
        'chkReadLogFileLineByLine
        '
        Me.chkReadLogFileLineByLine.Location = New System.Drawing.Point(4, 28)
        Me.chkReadLogFileLineByLine.Name = "chkReadLogFileLineByLine"
        Me.chkReadLogFileLineByLine.Size = New System.Drawing.Size(220, 17)
        Me.chkReadLogFileLineByLine.TabIndex = 499
        Me.chkReadLogFileLineByLine.Text = "Read Log File Line by Line"
        Me.chkReadLogFileLineByLine.UseVisualStyleBackColor = True
        '
        'txtSplitLogFileSize
        '
        Me.txtSplitLogFileSize.Location = New System.Drawing.Point(112, 148)
        Me.txtSplitLogFileSize.Name = "txtSplitLogFileSize"
        Me.txtSplitLogFileSize.Size = New System.Drawing.Size(112, 20)
        Me.txtSplitLogFileSize.TabIndex = 448
        '
        'chkBackupLogFiles
        '
        Me.chkBackupLogFiles.Location = New System.Drawing.Point(4, 76)
        Me.chkBackupLogFiles.Name = "chkBackupLogFiles"
        Me.chkBackupLogFiles.Size = New System.Drawing.Size(220, 17)
        Me.chkBackupLogFiles.TabIndex = 498
        Me.chkBackupLogFiles.Text = "Backup Log Files"
        Me.chkBackupLogFiles.UseVisualStyleBackColor = True
        '
        'lblLogFilenameAnonymizedSuffix
        '
        Me.lblLogFilenameAnonymizedSuffix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogFilenameAnonymizedSuffix.Location = New System.Drawing.Point(4, 172)
        Me.lblLogFilenameAnonymizedSuffix.Name = "lblLogFilenameAnonymizedSuffix"
        Me.lblLogFilenameAnonymizedSuffix.Size = New System.Drawing.Size(108, 20)
        Me.lblLogFilenameAnonymizedSuffix.TabIndex = 497
        Me.lblLogFilenameAnonymizedSuffix.Text = "Anonymized Suffix"
        Me.lblLogFilenameAnonymizedSuffix.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblLogFilenameAnonymizedSuffix, "Log Filename Anonymized Suffix")
        '
        'cmbLogFileExtension
        '
        Me.cmbLogFileExtension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLogFileExtension.FormattingEnabled = True
        Me.cmbLogFileExtension.Location = New System.Drawing.Point(112, 100)
        Me.cmbLogFileExtension.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbLogFileExtension.Name = "cmbLogFileExtension"
        Me.cmbLogFileExtension.Size = New System.Drawing.Size(112, 21)
        Me.cmbLogFileExtension.TabIndex = 458
        '
        'txtLogFilenameAnonymizedSuffix
        '
        Me.txtLogFilenameAnonymizedSuffix.Location = New System.Drawing.Point(112, 172)
        Me.txtLogFilenameAnonymizedSuffix.Name = "txtLogFilenameAnonymizedSuffix"
        Me.txtLogFilenameAnonymizedSuffix.Size = New System.Drawing.Size(112, 20)
        Me.txtLogFilenameAnonymizedSuffix.TabIndex = 496
        '
        'lblLogFileExtension
        '
        Me.lblLogFileExtension.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogFileExtension.Location = New System.Drawing.Point(4, 100)
        Me.lblLogFileExtension.Name = "lblLogFileExtension"
        Me.lblLogFileExtension.Size = New System.Drawing.Size(108, 20)
        Me.lblLogFileExtension.TabIndex = 459
        Me.lblLogFileExtension.Text = "Log File Extension"
        Me.lblLogFileExtension.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIgnoreSpecificFileTypes
        '
        Me.lblIgnoreSpecificFileTypes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIgnoreSpecificFileTypes.Location = New System.Drawing.Point(4, 124)
        Me.lblIgnoreSpecificFileTypes.Name = "lblIgnoreSpecificFileTypes"
        Me.lblIgnoreSpecificFileTypes.Size = New System.Drawing.Size(108, 20)
        Me.lblIgnoreSpecificFileTypes.TabIndex = 480
        Me.lblIgnoreSpecificFileTypes.Text = "Ignore File Types"
        Me.lblIgnoreSpecificFileTypes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIgnoreSpecificFileTypes, "Ignore specific file types")
        '
        'chkReadSubFolder
        '
        Me.chkReadSubFolder.Location = New System.Drawing.Point(4, 52)
        Me.chkReadSubFolder.Name = "chkReadSubFolder"
        Me.chkReadSubFolder.Size = New System.Drawing.Size(220, 17)
        Me.chkReadSubFolder.TabIndex = 478
        Me.chkReadSubFolder.Text = "Read Sub Folder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkReadSubFolder.UseVisualStyleBackColor = True
        '
        'txtIgnoreSpecificFileTypes
        '
        Me.txtIgnoreSpecificFileTypes.Location = New System.Drawing.Point(112, 124)
        Me.txtIgnoreSpecificFileTypes.Name = "txtIgnoreSpecificFileTypes"
        Me.txtIgnoreSpecificFileTypes.Size = New System.Drawing.Size(112, 20)
        Me.txtIgnoreSpecificFileTypes.TabIndex = 479
        '
        'tbpZIP
        '
        Me.tbpZIP.BackColor = System.Drawing.SystemColors.Control
        Me.tbpZIP.Controls.Add(Me.chkZipAnonymizedFiles)
        Me.tbpZIP.Controls.Add(Me.grpZIP)
        Me.tbpZIP.Location = New System.Drawing.Point(4, 22)
        Me.tbpZIP.Name = "tbpZIP"
        Me.tbpZIP.Size = New System.Drawing.Size(728, 282)
        Me.tbpZIP.TabIndex = 2
        Me.tbpZIP.Text = "ZIP"
        '
        'chkZipAnonymizedFiles
        '
        Me.chkZipAnonymizedFiles.Location = New System.Drawing.Point(4, 4)
        Me.chkZipAnonymizedFiles.Name = "chkZipAnonymizedFiles"
        Me.chkZipAnonymizedFiles.Size = New System.Drawing.Size(127, 17)
        Me.chkZipAnonymizedFiles.TabIndex = 477
        Me.chkZipAnonymizedFiles.Text = "ZIP Anonymized Files"
        Me.chkZipAnonymizedFiles.UseVisualStyleBackColor = True
        '
        'grpZIP
        '
        Me.grpZIP.Controls.Add(Me.lblZIPfolder)
        Me.grpZIP.Controls.Add(Me.lblZipCompressionLevel)
        Me.grpZIP.Controls.Add(Me.btnZIPfolder)
        Me.grpZIP.Controls.Add(Me.cmbZipCompressionLevel)
        Me.grpZIP.Controls.Add(Me.txtZIPfolder)
        Me.grpZIP.Location = New System.Drawing.Point(4, 32)
        Me.grpZIP.Name = "grpZIP"
        Me.grpZIP.Size = New System.Drawing.Size(248, 72)
        Me.grpZIP.TabIndex = 477
        Me.grpZIP.TabStop = False
        Me.grpZIP.Text = "ZIP Options"
        '
        'lblZipCompressionLevel
        '
        Me.lblZipCompressionLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZipCompressionLevel.Location = New System.Drawing.Point(4, 44)
        Me.lblZipCompressionLevel.Name = "lblZipCompressionLevel"
        Me.lblZipCompressionLevel.Size = New System.Drawing.Size(108, 20)
        Me.lblZipCompressionLevel.TabIndex = 484
        Me.lblZipCompressionLevel.Text = "Compression Level"
        Me.lblZipCompressionLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnZIPfolder
        '
        Me.btnZIPfolder.BackgroundImage = My.Resources.Resources.open_folder
        Me.btnZIPfolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnZIPfolder.Location = New System.Drawing.Point(224, 20)
        Me.btnZIPfolder.Name = "btnZIPfolder"
        Me.btnZIPfolder.Size = New System.Drawing.Size(20, 20)
        Me.btnZIPfolder.TabIndex = 481
        Me.ToolTip1.SetToolTip(Me.btnZIPfolder, "ZIP Folder")
        Me.btnZIPfolder.UseVisualStyleBackColor = True
        '
        'cmbZipCompressionLevel
        '
        Me.cmbZipCompressionLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZipCompressionLevel.FormattingEnabled = True
        Me.cmbZipCompressionLevel.Items.AddRange(New Object() {"Fastest", "NoCompression", "Optimal"})
        Me.cmbZipCompressionLevel.Location = New System.Drawing.Point(112, 44)
        Me.cmbZipCompressionLevel.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbZipCompressionLevel.Name = "cmbZipCompressionLevel"
        Me.cmbZipCompressionLevel.Size = New System.Drawing.Size(112, 21)
        Me.cmbZipCompressionLevel.TabIndex = 483
        '
        'tbpSecurity
        '
        Me.tbpSecurity.BackColor = System.Drawing.SystemColors.Control
        Me.tbpSecurity.Controls.Add(Me.grpHashEncryption)
        Me.tbpSecurity.Controls.Add(Me.grpLogFileEncryption)
        Me.tbpSecurity.Location = New System.Drawing.Point(4, 22)
        Me.tbpSecurity.Name = "tbpSecurity"
        Me.tbpSecurity.Size = New System.Drawing.Size(728, 282)
        Me.tbpSecurity.TabIndex = 3
        Me.tbpSecurity.Text = "Security"
        '
        'grpHashEncryption
        '
        Me.grpHashEncryption.Controls.Add(Me.lblObfuscateMethod)
        Me.grpHashEncryption.Controls.Add(Me.cmbObfuscateMethod)
        Me.grpHashEncryption.Controls.Add(Me.txtHashPassword)
        Me.grpHashEncryption.Controls.Add(Me.lblHashPassword)
        Me.grpHashEncryption.Controls.Add(Me.btnEncryptPasswordShow)
        Me.grpHashEncryption.Controls.Add(Me.cmbHashMethod)
        Me.grpHashEncryption.Controls.Add(Me.lblHashMethod)
        Me.grpHashEncryption.Location = New System.Drawing.Point(4, 6)
        Me.grpHashEncryption.Name = "grpHashEncryption"
        Me.grpHashEncryption.Size = New System.Drawing.Size(248, 96)
        Me.grpHashEncryption.TabIndex = 495
        Me.grpHashEncryption.TabStop = False
        Me.grpHashEncryption.Text = "Hash Encryption"
        '
        'lblObfuscateMethod
        '
        Me.lblObfuscateMethod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblObfuscateMethod.Location = New System.Drawing.Point(4, 20)
        Me.lblObfuscateMethod.Name = "lblObfuscateMethod"
        Me.lblObfuscateMethod.Size = New System.Drawing.Size(108, 20)
        Me.lblObfuscateMethod.TabIndex = 470
        Me.lblObfuscateMethod.Text = "Obfuscate Method"
        Me.lblObfuscateMethod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbObfuscateMethod
        '
        Me.cmbObfuscateMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObfuscateMethod.FormattingEnabled = True
        Me.cmbObfuscateMethod.Items.AddRange(New Object() {"Fix Text", "Base64", "Hash MD5", "Internal", "Cipher Text"})
        Me.cmbObfuscateMethod.Location = New System.Drawing.Point(112, 20)
        Me.cmbObfuscateMethod.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbObfuscateMethod.Name = "cmbObfuscateMethod"
        Me.cmbObfuscateMethod.Size = New System.Drawing.Size(112, 21)
        Me.cmbObfuscateMethod.TabIndex = 469
        '
        'txtHashPassword
        '
        Me.txtHashPassword.Location = New System.Drawing.Point(112, 44)
        Me.txtHashPassword.Name = "txtHashPassword"
        Me.txtHashPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtHashPassword.Size = New System.Drawing.Size(112, 20)
        Me.txtHashPassword.TabIndex = 471
        '
        'cmbHashMethod
        '
        Me.cmbHashMethod.AutoCompleteCustomSource.AddRange(New String() {"CRC32", "SHA1", "SHA256", "SHA384", "SHA512", "MD5"})
        Me.cmbHashMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHashMethod.FormattingEnabled = True
        Me.cmbHashMethod.Items.AddRange(New Object() {"CRC32", "SHA1", "SHA256", "SHA384", "SHA512", "MD5"})
        Me.cmbHashMethod.Location = New System.Drawing.Point(112, 68)
        Me.cmbHashMethod.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbHashMethod.Name = "cmbHashMethod"
        Me.cmbHashMethod.Size = New System.Drawing.Size(112, 21)
        Me.cmbHashMethod.TabIndex = 474
        '
        'lblHashMethod
        '
        Me.lblHashMethod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHashMethod.Location = New System.Drawing.Point(4, 68)
        Me.lblHashMethod.Name = "lblHashMethod"
        Me.lblHashMethod.Size = New System.Drawing.Size(108, 20)
        Me.lblHashMethod.TabIndex = 475
        Me.lblHashMethod.Text = "Hash Method"
        Me.lblHashMethod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpLogFileEncryption
        '
        Me.grpLogFileEncryption.Controls.Add(Me.chkLogFileEncryption)
        Me.grpLogFileEncryption.Controls.Add(Me.btnLogFileEncryptPasswordShow)
        Me.grpLogFileEncryption.Controls.Add(Me.txtLogFileEncryptionPassword)
        Me.grpLogFileEncryption.Controls.Add(Me.lblLogFileEncryptionPassword)
        Me.grpLogFileEncryption.Location = New System.Drawing.Point(4, 106)
        Me.grpLogFileEncryption.Name = "grpLogFileEncryption"
        Me.grpLogFileEncryption.Size = New System.Drawing.Size(248, 72)
        Me.grpLogFileEncryption.TabIndex = 494
        Me.grpLogFileEncryption.TabStop = False
        Me.grpLogFileEncryption.Text = "Log File Encryption"
        '
        'chkLogFileEncryption
        '
        Me.chkLogFileEncryption.Location = New System.Drawing.Point(8, 20)
        Me.chkLogFileEncryption.Name = "chkLogFileEncryption"
        Me.chkLogFileEncryption.Size = New System.Drawing.Size(232, 17)
        Me.chkLogFileEncryption.TabIndex = 490
        Me.chkLogFileEncryption.Text = "Encrypt anonymized Log Files"
        Me.chkLogFileEncryption.UseVisualStyleBackColor = True
        '
        'btnLogFileEncryptPasswordShow
        '
        Me.btnLogFileEncryptPasswordShow.BackgroundImage = My.Resources.Resources.Eye_Invisible
        Me.btnLogFileEncryptPasswordShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnLogFileEncryptPasswordShow.Location = New System.Drawing.Point(224, 44)
        Me.btnLogFileEncryptPasswordShow.Name = "btnLogFileEncryptPasswordShow"
        Me.btnLogFileEncryptPasswordShow.Size = New System.Drawing.Size(20, 20)
        Me.btnLogFileEncryptPasswordShow.TabIndex = 493
        Me.btnLogFileEncryptPasswordShow.Tag = "LogFileEncryptPasswordShow"
        Me.ToolTip1.SetToolTip(Me.btnLogFileEncryptPasswordShow, "Show password clearly")
        Me.btnLogFileEncryptPasswordShow.UseVisualStyleBackColor = True
        '
        'txtLogFileEncryptionPassword
        '
        Me.txtLogFileEncryptionPassword.Location = New System.Drawing.Point(112, 44)
        Me.txtLogFileEncryptionPassword.Name = "txtLogFileEncryptionPassword"
        Me.txtLogFileEncryptionPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtLogFileEncryptionPassword.Size = New System.Drawing.Size(112, 20)
        Me.txtLogFileEncryptionPassword.TabIndex = 491
        '
        'lblLogFileEncryptionPassword
        '
        Me.lblLogFileEncryptionPassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogFileEncryptionPassword.Location = New System.Drawing.Point(4, 44)
        Me.lblLogFileEncryptionPassword.Name = "lblLogFileEncryptionPassword"
        Me.lblLogFileEncryptionPassword.Size = New System.Drawing.Size(108, 20)
        Me.lblLogFileEncryptionPassword.TabIndex = 492
        Me.lblLogFileEncryptionPassword.Text = "Encryption Password"
        Me.lblLogFileEncryptionPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblLogFileEncryptionPassword, "Encryption Password for anonymized Log Files")
        '
        'lblAppRestart
        '
        Me.lblAppRestart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAppRestart.Location = New System.Drawing.Point(44, 324)
        Me.lblAppRestart.Name = "lblAppRestart"
        Me.lblAppRestart.Size = New System.Drawing.Size(180, 13)
        Me.lblAppRestart.TabIndex = 465
        Me.lblAppRestart.Text = "*) Requires an application restart."
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveSettings.BackgroundImage = My.Resources.Resources.save_48
        Me.btnSaveSettings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSaveSettings.Location = New System.Drawing.Point(8, 313)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(32, 32)
        Me.btnSaveSettings.TabIndex = 450
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'tbpUploadLogFiles
        '
        Me.tbpUploadLogFiles.BackColor = System.Drawing.SystemColors.Control
        Me.tbpUploadLogFiles.Controls.Add(Me.grpNextcloud)
        Me.tbpUploadLogFiles.Controls.Add(Me.grpSFTP)
        Me.tbpUploadLogFiles.Controls.Add(Me.lblUploadTarget)
        Me.tbpUploadLogFiles.Controls.Add(Me.cmbUploadTarget)
        Me.tbpUploadLogFiles.Controls.Add(Me.btnSaveUploadSettings)
        Me.tbpUploadLogFiles.Controls.Add(Me.grpDropbox)
        Me.tbpUploadLogFiles.Controls.Add(Me.grpOneDrive)
        Me.tbpUploadLogFiles.Controls.Add(Me.grpWebDAV)
        Me.tbpUploadLogFiles.Controls.Add(Me.grpFTP)
        Me.tbpUploadLogFiles.Controls.Add(Me.chkUploadDeleteZipFile)
        Me.tbpUploadLogFiles.Controls.Add(Me.lblUploadMethod)
        Me.tbpUploadLogFiles.Controls.Add(Me.cmbUploadMethod)
        Me.tbpUploadLogFiles.Controls.Add(Me.grpEmail)
        Me.tbpUploadLogFiles.Location = New System.Drawing.Point(4, 22)
        Me.tbpUploadLogFiles.Name = "tbpUploadLogFiles"
        Me.tbpUploadLogFiles.Size = New System.Drawing.Size(745, 349)
        Me.tbpUploadLogFiles.TabIndex = 5
        Me.tbpUploadLogFiles.Text = "Upload Log Files"
        Me.ToolTip1.SetToolTip(Me.tbpUploadLogFiles, "Upload Log Files")
        '
        'grpSFTP
        '
        Me.grpSFTP.Controls.Add(Me.cmbSFTPmethod)
        Me.grpSFTP.Controls.Add(Me.lblSFTPformat)
        Me.grpSFTP.Controls.Add(Me.picSFTP)
        Me.grpSFTP.Controls.Add(Me.btnSFTPpasswordShow)
        Me.grpSFTP.Controls.Add(Me.lblSFTPpassword)
        Me.grpSFTP.Controls.Add(Me.txtSFTPpassword)
        Me.grpSFTP.Controls.Add(Me.txtSFTPusername)
        Me.grpSFTP.Controls.Add(Me.lblSFTPusername)
        Me.grpSFTP.Controls.Add(Me.txtSFTPportno)
        Me.grpSFTP.Controls.Add(Me.lblSFTPportno)
        Me.grpSFTP.Controls.Add(Me.txtSFTPservername)
        Me.grpSFTP.Controls.Add(Me.lblSFTPservername)
        Me.grpSFTP.Location = New System.Drawing.Point(408, 76)
        Me.grpSFTP.Name = "grpSFTP"
        Me.grpSFTP.Size = New System.Drawing.Size(736, 284)
        Me.grpSFTP.TabIndex = 481
        Me.grpSFTP.TabStop = False
        Me.grpSFTP.Text = "SFTP"
        '
        'cmbSFTPmethod
        '
        Me.cmbSFTPmethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSFTPmethod.FormattingEnabled = True
        Me.cmbSFTPmethod.Items.AddRange(New Object() {"SSH.NET", "WinSCP"})
        Me.cmbSFTPmethod.Location = New System.Drawing.Point(116, 16)
        Me.cmbSFTPmethod.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbSFTPmethod.Name = "cmbSFTPmethod"
        Me.cmbSFTPmethod.Size = New System.Drawing.Size(112, 21)
        Me.cmbSFTPmethod.TabIndex = 507
        '
        'lblSFTPformat
        '
        Me.lblSFTPformat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSFTPformat.Location = New System.Drawing.Point(8, 16)
        Me.lblSFTPformat.Name = "lblSFTPformat"
        Me.lblSFTPformat.Size = New System.Drawing.Size(108, 20)
        Me.lblSFTPformat.TabIndex = 508
        Me.lblSFTPformat.Text = "SFTP Method"
        Me.lblSFTPformat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picSFTP
        '
        Me.picSFTP.BackgroundImage = My.Resources.Resources.sftp_64
        Me.picSFTP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picSFTP.Location = New System.Drawing.Point(668, 16)
        Me.picSFTP.Name = "picSFTP"
        Me.picSFTP.Size = New System.Drawing.Size(64, 64)
        Me.picSFTP.TabIndex = 480
        Me.picSFTP.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picSFTP, "SFTP")
        '
        'lblSFTPpassword
        '
        Me.lblSFTPpassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSFTPpassword.Location = New System.Drawing.Point(8, 112)
        Me.lblSFTPpassword.Name = "lblSFTPpassword"
        Me.lblSFTPpassword.Size = New System.Drawing.Size(108, 20)
        Me.lblSFTPpassword.TabIndex = 459
        Me.lblSFTPpassword.Text = "Password"
        Me.lblSFTPpassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSFTPpassword
        '
        Me.txtSFTPpassword.Location = New System.Drawing.Point(116, 112)
        Me.txtSFTPpassword.Name = "txtSFTPpassword"
        Me.txtSFTPpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSFTPpassword.Size = New System.Drawing.Size(108, 20)
        Me.txtSFTPpassword.TabIndex = 478
        '
        'txtSFTPusername
        '
        Me.txtSFTPusername.Location = New System.Drawing.Point(116, 88)
        Me.txtSFTPusername.Name = "txtSFTPusername"
        Me.txtSFTPusername.Size = New System.Drawing.Size(108, 20)
        Me.txtSFTPusername.TabIndex = 456
        '
        'lblSFTPusername
        '
        Me.lblSFTPusername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSFTPusername.Location = New System.Drawing.Point(8, 88)
        Me.lblSFTPusername.Name = "lblSFTPusername"
        Me.lblSFTPusername.Size = New System.Drawing.Size(108, 20)
        Me.lblSFTPusername.TabIndex = 457
        Me.lblSFTPusername.Text = "Username"
        Me.lblSFTPusername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSFTPportno
        '
        Me.txtSFTPportno.Location = New System.Drawing.Point(116, 64)
        Me.txtSFTPportno.Name = "txtSFTPportno"
        Me.txtSFTPportno.Size = New System.Drawing.Size(108, 20)
        Me.txtSFTPportno.TabIndex = 454
        '
        'lblSFTPportno
        '
        Me.lblSFTPportno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSFTPportno.Location = New System.Drawing.Point(8, 64)
        Me.lblSFTPportno.Name = "lblSFTPportno"
        Me.lblSFTPportno.Size = New System.Drawing.Size(108, 20)
        Me.lblSFTPportno.TabIndex = 455
        Me.lblSFTPportno.Text = "Port number"
        Me.lblSFTPportno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSFTPservername
        '
        Me.txtSFTPservername.Location = New System.Drawing.Point(116, 40)
        Me.txtSFTPservername.Name = "txtSFTPservername"
        Me.txtSFTPservername.Size = New System.Drawing.Size(408, 20)
        Me.txtSFTPservername.TabIndex = 452
        '
        'lblSFTPservername
        '
        Me.lblSFTPservername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSFTPservername.Location = New System.Drawing.Point(8, 40)
        Me.lblSFTPservername.Name = "lblSFTPservername"
        Me.lblSFTPservername.Size = New System.Drawing.Size(108, 20)
        Me.lblSFTPservername.TabIndex = 453
        Me.lblSFTPservername.Text = "Server name && path"
        Me.lblSFTPservername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpNextcloud
        '
        Me.grpNextcloud.Controls.Add(Me.grpNextcloudNSF)
        Me.grpNextcloud.Controls.Add(Me.grpNextcloudNative)
        Me.grpNextcloud.Controls.Add(Me.rdbNextcloudNFS)
        Me.grpNextcloud.Controls.Add(Me.rdbNextcloudNative)
        Me.grpNextcloud.Controls.Add(Me.PictureBox2)
        Me.grpNextcloud.Location = New System.Drawing.Point(56, 40)
        Me.grpNextcloud.Name = "grpNextcloud"
        Me.grpNextcloud.Size = New System.Drawing.Size(736, 284)
        Me.grpNextcloud.TabIndex = 485
        Me.grpNextcloud.TabStop = False
        Me.grpNextcloud.Text = "Nextcloud"
        '
        'grpNextcloudNSF
        '
        Me.grpNextcloudNSF.Controls.Add(Me.btnSetNextcloudOff)
        Me.grpNextcloudNSF.Controls.Add(Me.txtNextcloudShareDrive)
        Me.grpNextcloudNSF.Controls.Add(Me.btnSetNextcloudOn)
        Me.grpNextcloudNSF.Controls.Add(Me.lblNextcloudShareDrive)
        Me.grpNextcloudNSF.Controls.Add(Me.txtNextcloudHostNFS)
        Me.grpNextcloudNSF.Controls.Add(Me.lblNextcloudHostNFS)
        Me.grpNextcloudNSF.Controls.Add(Me.btnNextcloudPasswordShow)
        Me.grpNextcloudNSF.Controls.Add(Me.lblNextcloudPassword)
        Me.grpNextcloudNSF.Controls.Add(Me.txtNextcloudPassword)
        Me.grpNextcloudNSF.Controls.Add(Me.txtNextcloudUsername)
        Me.grpNextcloudNSF.Controls.Add(Me.lblNextcloudUsername)
        Me.grpNextcloudNSF.Controls.Add(Me.txtNextcloudDriveLetter)
        Me.grpNextcloudNSF.Controls.Add(Me.lblNextcloudDriveLetter)
        Me.grpNextcloudNSF.Controls.Add(Me.txtNextcloudPathNFS)
        Me.grpNextcloudNSF.Controls.Add(Me.lblNextcloudPathNFS)
        Me.grpNextcloudNSF.Location = New System.Drawing.Point(152, 44)
        Me.grpNextcloudNSF.Name = "grpNextcloudNSF"
        Me.grpNextcloudNSF.Size = New System.Drawing.Size(724, 208)
        Me.grpNextcloudNSF.TabIndex = 487
        Me.grpNextcloudNSF.TabStop = False
        Me.grpNextcloudNSF.Text = "Nextcloud NSF"
        '
        'btnSetNextcloudOff
        '
        Me.btnSetNextcloudOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetNextcloudOff.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetNextcloudOff.BackgroundImage = My.Resources.Resources.SetNextcloudOff_48
        Me.btnSetNextcloudOff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSetNextcloudOff.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSetNextcloudOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetNextcloudOff.Location = New System.Drawing.Point(48, 168)
        Me.btnSetNextcloudOff.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetNextcloudOff.Name = "btnSetNextcloudOff"
        Me.btnSetNextcloudOff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSetNextcloudOff.Size = New System.Drawing.Size(32, 32)
        Me.btnSetNextcloudOff.TabIndex = 491
        Me.ToolTip1.SetToolTip(Me.btnSetNextcloudOff, "Disconnect from Nextcloud")
        Me.btnSetNextcloudOff.UseVisualStyleBackColor = True
        '
        'txtNextcloudShareDrive
        '
        Me.txtNextcloudShareDrive.Location = New System.Drawing.Point(116, 140)
        Me.txtNextcloudShareDrive.Name = "txtNextcloudShareDrive"
        Me.txtNextcloudShareDrive.Size = New System.Drawing.Size(108, 20)
        Me.txtNextcloudShareDrive.TabIndex = 491
        '
        'btnSetNextcloudOn
        '
        Me.btnSetNextcloudOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetNextcloudOn.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetNextcloudOn.BackgroundImage = My.Resources.Resources.SetNextcloudOn_48
        Me.btnSetNextcloudOn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSetNextcloudOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSetNextcloudOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetNextcloudOn.Location = New System.Drawing.Point(8, 168)
        Me.btnSetNextcloudOn.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetNextcloudOn.Name = "btnSetNextcloudOn"
        Me.btnSetNextcloudOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSetNextcloudOn.Size = New System.Drawing.Size(32, 32)
        Me.btnSetNextcloudOn.TabIndex = 490
        Me.ToolTip1.SetToolTip(Me.btnSetNextcloudOn, "Connect to Nextcloud")
        Me.btnSetNextcloudOn.UseVisualStyleBackColor = True
        '
        'lblNextcloudShareDrive
        '
        Me.lblNextcloudShareDrive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextcloudShareDrive.Location = New System.Drawing.Point(8, 140)
        Me.lblNextcloudShareDrive.Name = "lblNextcloudShareDrive"
        Me.lblNextcloudShareDrive.Size = New System.Drawing.Size(108, 20)
        Me.lblNextcloudShareDrive.TabIndex = 492
        Me.lblNextcloudShareDrive.Text = "Share Drive"
        Me.lblNextcloudShareDrive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNextcloudHostNFS
        '
        Me.txtNextcloudHostNFS.Location = New System.Drawing.Point(116, 92)
        Me.txtNextcloudHostNFS.Name = "txtNextcloudHostNFS"
        Me.txtNextcloudHostNFS.Size = New System.Drawing.Size(408, 20)
        Me.txtNextcloudHostNFS.TabIndex = 489
        '
        'lblNextcloudHostNFS
        '
        Me.lblNextcloudHostNFS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextcloudHostNFS.Location = New System.Drawing.Point(8, 92)
        Me.lblNextcloudHostNFS.Name = "lblNextcloudHostNFS"
        Me.lblNextcloudHostNFS.Size = New System.Drawing.Size(108, 20)
        Me.lblNextcloudHostNFS.TabIndex = 490
        Me.lblNextcloudHostNFS.Text = "Host (NFS)"
        Me.lblNextcloudHostNFS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNextcloudPasswordShow
        '
        Me.btnNextcloudPasswordShow.BackgroundImage = My.Resources.Resources.Eye_Invisible
        Me.btnNextcloudPasswordShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnNextcloudPasswordShow.Location = New System.Drawing.Point(224, 44)
        Me.btnNextcloudPasswordShow.Name = "btnNextcloudPasswordShow"
        Me.btnNextcloudPasswordShow.Size = New System.Drawing.Size(20, 20)
        Me.btnNextcloudPasswordShow.TabIndex = 488
        Me.btnNextcloudPasswordShow.Tag = "NextcloudPasswordShow"
        Me.ToolTip1.SetToolTip(Me.btnNextcloudPasswordShow, "Show password clearly")
        Me.btnNextcloudPasswordShow.UseVisualStyleBackColor = True
        '
        'lblNextcloudPassword
        '
        Me.lblNextcloudPassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextcloudPassword.Location = New System.Drawing.Point(8, 44)
        Me.lblNextcloudPassword.Name = "lblNextcloudPassword"
        Me.lblNextcloudPassword.Size = New System.Drawing.Size(108, 20)
        Me.lblNextcloudPassword.TabIndex = 486
        Me.lblNextcloudPassword.Text = "Password"
        Me.lblNextcloudPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNextcloudPassword
        '
        Me.txtNextcloudPassword.Location = New System.Drawing.Point(116, 44)
        Me.txtNextcloudPassword.Name = "txtNextcloudPassword"
        Me.txtNextcloudPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNextcloudPassword.Size = New System.Drawing.Size(108, 20)
        Me.txtNextcloudPassword.TabIndex = 487
        '
        'txtNextcloudUsername
        '
        Me.txtNextcloudUsername.Location = New System.Drawing.Point(116, 20)
        Me.txtNextcloudUsername.Name = "txtNextcloudUsername"
        Me.txtNextcloudUsername.Size = New System.Drawing.Size(108, 20)
        Me.txtNextcloudUsername.TabIndex = 484
        '
        'lblNextcloudUsername
        '
        Me.lblNextcloudUsername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextcloudUsername.Location = New System.Drawing.Point(8, 20)
        Me.lblNextcloudUsername.Name = "lblNextcloudUsername"
        Me.lblNextcloudUsername.Size = New System.Drawing.Size(108, 20)
        Me.lblNextcloudUsername.TabIndex = 485
        Me.lblNextcloudUsername.Text = "Username"
        Me.lblNextcloudUsername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNextcloudDriveLetter
        '
        Me.txtNextcloudDriveLetter.Location = New System.Drawing.Point(116, 116)
        Me.txtNextcloudDriveLetter.Name = "txtNextcloudDriveLetter"
        Me.txtNextcloudDriveLetter.Size = New System.Drawing.Size(108, 20)
        Me.txtNextcloudDriveLetter.TabIndex = 482
        '
        'lblNextcloudDriveLetter
        '
        Me.lblNextcloudDriveLetter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextcloudDriveLetter.Location = New System.Drawing.Point(8, 116)
        Me.lblNextcloudDriveLetter.Name = "lblNextcloudDriveLetter"
        Me.lblNextcloudDriveLetter.Size = New System.Drawing.Size(108, 20)
        Me.lblNextcloudDriveLetter.TabIndex = 483
        Me.lblNextcloudDriveLetter.Text = "Drive Letter"
        Me.lblNextcloudDriveLetter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNextcloudPathNFS
        '
        Me.txtNextcloudPathNFS.Location = New System.Drawing.Point(116, 68)
        Me.txtNextcloudPathNFS.Name = "txtNextcloudPathNFS"
        Me.txtNextcloudPathNFS.Size = New System.Drawing.Size(408, 20)
        Me.txtNextcloudPathNFS.TabIndex = 480
        '
        'lblNextcloudPathNFS
        '
        Me.lblNextcloudPathNFS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextcloudPathNFS.Location = New System.Drawing.Point(8, 68)
        Me.lblNextcloudPathNFS.Name = "lblNextcloudPathNFS"
        Me.lblNextcloudPathNFS.Size = New System.Drawing.Size(108, 20)
        Me.lblNextcloudPathNFS.TabIndex = 481
        Me.lblNextcloudPathNFS.Text = "Path (NFS)"
        Me.lblNextcloudPathNFS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpNextcloudNative
        '
        Me.grpNextcloudNative.Controls.Add(Me.lblNextcloudFolder)
        Me.grpNextcloudNative.Controls.Add(Me.txtNextcloudFolder)
        Me.grpNextcloudNative.Controls.Add(Me.btnNextcloudFolder)
        Me.grpNextcloudNative.Location = New System.Drawing.Point(52, 124)
        Me.grpNextcloudNative.Name = "grpNextcloudNative"
        Me.grpNextcloudNative.Size = New System.Drawing.Size(724, 208)
        Me.grpNextcloudNative.TabIndex = 486
        Me.grpNextcloudNative.TabStop = False
        Me.grpNextcloudNative.Text = "Nextcloud Native"
        '
        'lblNextcloudFolder
        '
        Me.lblNextcloudFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextcloudFolder.Location = New System.Drawing.Point(8, 20)
        Me.lblNextcloudFolder.Name = "lblNextcloudFolder"
        Me.lblNextcloudFolder.Size = New System.Drawing.Size(108, 20)
        Me.lblNextcloudFolder.TabIndex = 453
        Me.lblNextcloudFolder.Text = "Target folder"
        Me.lblNextcloudFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNextcloudFolder
        '
        Me.txtNextcloudFolder.Location = New System.Drawing.Point(116, 20)
        Me.txtNextcloudFolder.Name = "txtNextcloudFolder"
        Me.txtNextcloudFolder.Size = New System.Drawing.Size(392, 20)
        Me.txtNextcloudFolder.TabIndex = 452
        '
        'btnNextcloudFolder
        '
        Me.btnNextcloudFolder.BackgroundImage = My.Resources.Resources.open_folder
        Me.btnNextcloudFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnNextcloudFolder.Location = New System.Drawing.Point(508, 20)
        Me.btnNextcloudFolder.Name = "btnNextcloudFolder"
        Me.btnNextcloudFolder.Size = New System.Drawing.Size(20, 20)
        Me.btnNextcloudFolder.TabIndex = 483
        Me.btnNextcloudFolder.UseVisualStyleBackColor = True
        '
        'rdbNextcloudNFS
        '
        Me.rdbNextcloudNFS.AutoSize = True
        Me.rdbNextcloudNFS.Location = New System.Drawing.Point(8, 44)
        Me.rdbNextcloudNFS.Name = "rdbNextcloudNFS"
        Me.rdbNextcloudNFS.Size = New System.Drawing.Size(97, 17)
        Me.rdbNextcloudNFS.TabIndex = 485
        Me.rdbNextcloudNFS.TabStop = True
        Me.rdbNextcloudNFS.Tag = "NextcloudNFS"
        Me.rdbNextcloudNFS.Text = "Nextcloud NFS"
        Me.rdbNextcloudNFS.UseVisualStyleBackColor = True
        '
        'rdbNextcloudNative
        '
        Me.rdbNextcloudNative.AutoSize = True
        Me.rdbNextcloudNative.Location = New System.Drawing.Point(8, 20)
        Me.rdbNextcloudNative.Name = "rdbNextcloudNative"
        Me.rdbNextcloudNative.Size = New System.Drawing.Size(107, 17)
        Me.rdbNextcloudNative.TabIndex = 484
        Me.rdbNextcloudNative.TabStop = True
        Me.rdbNextcloudNative.Tag = "NextcloudNative"
        Me.rdbNextcloudNative.Text = "Nextcloud Native"
        Me.rdbNextcloudNative.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Nextcloud_64
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(668, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox2.TabIndex = 482
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "OneDrive")
        '
        'lblUploadTarget
        '
        Me.lblUploadTarget.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUploadTarget.Location = New System.Drawing.Point(238, 4)
        Me.lblUploadTarget.Name = "lblUploadTarget"
        Me.lblUploadTarget.Size = New System.Drawing.Size(108, 20)
        Me.lblUploadTarget.TabIndex = 486
        Me.lblUploadTarget.Text = "Upload Target"
        Me.lblUploadTarget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbUploadTarget
        '
        Me.cmbUploadTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUploadTarget.FormattingEnabled = True
        Me.cmbUploadTarget.Location = New System.Drawing.Point(346, 4)
        Me.cmbUploadTarget.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbUploadTarget.Name = "cmbUploadTarget"
        Me.cmbUploadTarget.Size = New System.Drawing.Size(108, 21)
        Me.cmbUploadTarget.TabIndex = 485
        '
        'btnSaveUploadSettings
        '
        Me.btnSaveUploadSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveUploadSettings.BackgroundImage = My.Resources.Resources.save_48
        Me.btnSaveUploadSettings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSaveUploadSettings.Location = New System.Drawing.Point(8, 313)
        Me.btnSaveUploadSettings.Name = "btnSaveUploadSettings"
        Me.btnSaveUploadSettings.Size = New System.Drawing.Size(32, 32)
        Me.btnSaveUploadSettings.TabIndex = 451
        Me.ToolTip1.SetToolTip(Me.btnSaveUploadSettings, "Save Upload Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnSaveUploadSettings.UseVisualStyleBackColor = True
        '
        'grpDropbox
        '
        Me.grpDropbox.Controls.Add(Me.btnDropboxFolder)
        Me.grpDropbox.Controls.Add(Me.picDropbox)
        Me.grpDropbox.Controls.Add(Me.txtDropboxFolder)
        Me.grpDropbox.Controls.Add(Me.lblDropboxFolder)
        Me.grpDropbox.Location = New System.Drawing.Point(208, 208)
        Me.grpDropbox.Name = "grpDropbox"
        Me.grpDropbox.Size = New System.Drawing.Size(736, 284)
        Me.grpDropbox.TabIndex = 483
        Me.grpDropbox.TabStop = False
        Me.grpDropbox.Text = "Dropbox"
        '
        'btnDropboxFolder
        '
        Me.btnDropboxFolder.BackgroundImage = My.Resources.Resources.open_folder
        Me.btnDropboxFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnDropboxFolder.Location = New System.Drawing.Point(508, 16)
        Me.btnDropboxFolder.Name = "btnDropboxFolder"
        Me.btnDropboxFolder.Size = New System.Drawing.Size(20, 20)
        Me.btnDropboxFolder.TabIndex = 483
        Me.btnDropboxFolder.UseVisualStyleBackColor = True
        '
        'picDropbox
        '
        Me.picDropbox.BackgroundImage = My.Resources.Resources.dropbox_64
        Me.picDropbox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picDropbox.Location = New System.Drawing.Point(668, 16)
        Me.picDropbox.Name = "picDropbox"
        Me.picDropbox.Size = New System.Drawing.Size(64, 64)
        Me.picDropbox.TabIndex = 482
        Me.picDropbox.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picDropbox, "Dropbox")
        '
        'txtDropboxFolder
        '
        Me.txtDropboxFolder.Location = New System.Drawing.Point(116, 16)
        Me.txtDropboxFolder.Name = "txtDropboxFolder"
        Me.txtDropboxFolder.Size = New System.Drawing.Size(392, 20)
        Me.txtDropboxFolder.TabIndex = 452
        '
        'lblDropboxFolder
        '
        Me.lblDropboxFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDropboxFolder.Location = New System.Drawing.Point(8, 16)
        Me.lblDropboxFolder.Name = "lblDropboxFolder"
        Me.lblDropboxFolder.Size = New System.Drawing.Size(108, 20)
        Me.lblDropboxFolder.TabIndex = 453
        Me.lblDropboxFolder.Text = "Target folder"
        Me.lblDropboxFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpOneDrive
        '
        Me.grpOneDrive.Controls.Add(Me.btnOneDriveFolder)
        Me.grpOneDrive.Controls.Add(Me.picOneDrive)
        Me.grpOneDrive.Controls.Add(Me.txtOneDriveFolder)
        Me.grpOneDrive.Controls.Add(Me.lblOneDriveFolder)
        Me.grpOneDrive.Location = New System.Drawing.Point(252, 172)
        Me.grpOneDrive.Name = "grpOneDrive"
        Me.grpOneDrive.Size = New System.Drawing.Size(736, 284)
        Me.grpOneDrive.TabIndex = 484
        Me.grpOneDrive.TabStop = False
        Me.grpOneDrive.Text = "OneDrive"
        '
        'btnOneDriveFolder
        '
        Me.btnOneDriveFolder.BackgroundImage = My.Resources.Resources.open_folder
        Me.btnOneDriveFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnOneDriveFolder.Location = New System.Drawing.Point(508, 16)
        Me.btnOneDriveFolder.Name = "btnOneDriveFolder"
        Me.btnOneDriveFolder.Size = New System.Drawing.Size(20, 20)
        Me.btnOneDriveFolder.TabIndex = 483
        Me.btnOneDriveFolder.UseVisualStyleBackColor = True
        '
        'picOneDrive
        '
        Me.picOneDrive.BackgroundImage = My.Resources.Resources.OneDrive_64
        Me.picOneDrive.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picOneDrive.Location = New System.Drawing.Point(668, 16)
        Me.picOneDrive.Name = "picOneDrive"
        Me.picOneDrive.Size = New System.Drawing.Size(64, 64)
        Me.picOneDrive.TabIndex = 482
        Me.picOneDrive.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picOneDrive, "OneDrive")
        '
        'txtOneDriveFolder
        '
        Me.txtOneDriveFolder.Location = New System.Drawing.Point(116, 16)
        Me.txtOneDriveFolder.Name = "txtOneDriveFolder"
        Me.txtOneDriveFolder.Size = New System.Drawing.Size(392, 20)
        Me.txtOneDriveFolder.TabIndex = 452
        '
        'lblOneDriveFolder
        '
        Me.lblOneDriveFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOneDriveFolder.Location = New System.Drawing.Point(8, 16)
        Me.lblOneDriveFolder.Name = "lblOneDriveFolder"
        Me.lblOneDriveFolder.Size = New System.Drawing.Size(108, 20)
        Me.lblOneDriveFolder.TabIndex = 453
        Me.lblOneDriveFolder.Text = "Target folder"
        Me.lblOneDriveFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpWebDAV
        '
        Me.grpWebDAV.Controls.Add(Me.picWebDav)
        Me.grpWebDAV.Controls.Add(Me.btnWebDAVpasswordShow)
        Me.grpWebDAV.Controls.Add(Me.lblWebDAVpassword)
        Me.grpWebDAV.Controls.Add(Me.txtWebDAVpassword)
        Me.grpWebDAV.Controls.Add(Me.txtWebDAVusername)
        Me.grpWebDAV.Controls.Add(Me.lblWebDAVusername)
        Me.grpWebDAV.Controls.Add(Me.txtWebDAVportno)
        Me.grpWebDAV.Controls.Add(Me.lblWebDAVportno)
        Me.grpWebDAV.Controls.Add(Me.txtWebDAVurl)
        Me.grpWebDAV.Controls.Add(Me.lblWebDAVurl)
        Me.grpWebDAV.Location = New System.Drawing.Point(304, 140)
        Me.grpWebDAV.Name = "grpWebDAV"
        Me.grpWebDAV.Size = New System.Drawing.Size(736, 284)
        Me.grpWebDAV.TabIndex = 477
        Me.grpWebDAV.TabStop = False
        Me.grpWebDAV.Text = "WebDAV"
        '
        'picWebDav
        '
        Me.picWebDav.BackgroundImage = My.Resources.Resources.webdav_64
        Me.picWebDav.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picWebDav.Location = New System.Drawing.Point(668, 16)
        Me.picWebDav.Name = "picWebDav"
        Me.picWebDav.Size = New System.Drawing.Size(64, 64)
        Me.picWebDav.TabIndex = 482
        Me.picWebDav.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picWebDav, "WebDav")
        '
        'lblWebDAVpassword
        '
        Me.lblWebDAVpassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWebDAVpassword.Location = New System.Drawing.Point(8, 88)
        Me.lblWebDAVpassword.Name = "lblWebDAVpassword"
        Me.lblWebDAVpassword.Size = New System.Drawing.Size(108, 20)
        Me.lblWebDAVpassword.TabIndex = 459
        Me.lblWebDAVpassword.Text = "Password"
        Me.lblWebDAVpassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWebDAVpassword
        '
        Me.txtWebDAVpassword.Location = New System.Drawing.Point(116, 88)
        Me.txtWebDAVpassword.Name = "txtWebDAVpassword"
        Me.txtWebDAVpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWebDAVpassword.Size = New System.Drawing.Size(108, 20)
        Me.txtWebDAVpassword.TabIndex = 478
        '
        'txtWebDAVusername
        '
        Me.txtWebDAVusername.Location = New System.Drawing.Point(116, 64)
        Me.txtWebDAVusername.Name = "txtWebDAVusername"
        Me.txtWebDAVusername.Size = New System.Drawing.Size(108, 20)
        Me.txtWebDAVusername.TabIndex = 456
        '
        'lblWebDAVusername
        '
        Me.lblWebDAVusername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWebDAVusername.Location = New System.Drawing.Point(8, 64)
        Me.lblWebDAVusername.Name = "lblWebDAVusername"
        Me.lblWebDAVusername.Size = New System.Drawing.Size(108, 20)
        Me.lblWebDAVusername.TabIndex = 457
        Me.lblWebDAVusername.Text = "Username"
        Me.lblWebDAVusername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWebDAVportno
        '
        Me.txtWebDAVportno.Location = New System.Drawing.Point(116, 40)
        Me.txtWebDAVportno.Name = "txtWebDAVportno"
        Me.txtWebDAVportno.Size = New System.Drawing.Size(108, 20)
        Me.txtWebDAVportno.TabIndex = 454
        '
        'lblWebDAVportno
        '
        Me.lblWebDAVportno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWebDAVportno.Location = New System.Drawing.Point(8, 40)
        Me.lblWebDAVportno.Name = "lblWebDAVportno"
        Me.lblWebDAVportno.Size = New System.Drawing.Size(108, 20)
        Me.lblWebDAVportno.TabIndex = 455
        Me.lblWebDAVportno.Text = "Port number"
        Me.lblWebDAVportno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWebDAVurl
        '
        Me.txtWebDAVurl.Location = New System.Drawing.Point(116, 16)
        Me.txtWebDAVurl.Name = "txtWebDAVurl"
        Me.txtWebDAVurl.Size = New System.Drawing.Size(408, 20)
        Me.txtWebDAVurl.TabIndex = 452
        '
        'lblWebDAVurl
        '
        Me.lblWebDAVurl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWebDAVurl.Location = New System.Drawing.Point(8, 16)
        Me.lblWebDAVurl.Name = "lblWebDAVurl"
        Me.lblWebDAVurl.Size = New System.Drawing.Size(108, 20)
        Me.lblWebDAVurl.TabIndex = 453
        Me.lblWebDAVurl.Text = "URL"
        Me.lblWebDAVurl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpFTP
        '
        Me.grpFTP.Controls.Add(Me.picFTP)
        Me.grpFTP.Controls.Add(Me.btnFTPpasswordShow)
        Me.grpFTP.Controls.Add(Me.lblFTPpassword)
        Me.grpFTP.Controls.Add(Me.txtFTPpassword)
        Me.grpFTP.Controls.Add(Me.txtFTPusername)
        Me.grpFTP.Controls.Add(Me.lblFTPusername)
        Me.grpFTP.Controls.Add(Me.txtFTPportno)
        Me.grpFTP.Controls.Add(Me.lblFTPportno)
        Me.grpFTP.Controls.Add(Me.txtFTPservername)
        Me.grpFTP.Controls.Add(Me.lblFTPservername)
        Me.grpFTP.Location = New System.Drawing.Point(348, 108)
        Me.grpFTP.Name = "grpFTP"
        Me.grpFTP.Size = New System.Drawing.Size(736, 284)
        Me.grpFTP.TabIndex = 480
        Me.grpFTP.TabStop = False
        Me.grpFTP.Text = "FTP"
        '
        'picFTP
        '
        Me.picFTP.BackgroundImage = My.Resources.Resources.ftp_64___Kopie1
        Me.picFTP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picFTP.Location = New System.Drawing.Point(668, 16)
        Me.picFTP.Name = "picFTP"
        Me.picFTP.Size = New System.Drawing.Size(64, 64)
        Me.picFTP.TabIndex = 481
        Me.picFTP.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picFTP, "FTP")
        '
        'lblFTPpassword
        '
        Me.lblFTPpassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFTPpassword.Location = New System.Drawing.Point(8, 88)
        Me.lblFTPpassword.Name = "lblFTPpassword"
        Me.lblFTPpassword.Size = New System.Drawing.Size(108, 20)
        Me.lblFTPpassword.TabIndex = 459
        Me.lblFTPpassword.Text = "Password"
        Me.lblFTPpassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFTPpassword
        '
        Me.txtFTPpassword.Location = New System.Drawing.Point(116, 88)
        Me.txtFTPpassword.Name = "txtFTPpassword"
        Me.txtFTPpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPpassword.Size = New System.Drawing.Size(108, 20)
        Me.txtFTPpassword.TabIndex = 478
        '
        'txtFTPusername
        '
        Me.txtFTPusername.Location = New System.Drawing.Point(116, 64)
        Me.txtFTPusername.Name = "txtFTPusername"
        Me.txtFTPusername.Size = New System.Drawing.Size(108, 20)
        Me.txtFTPusername.TabIndex = 456
        '
        'lblFTPusername
        '
        Me.lblFTPusername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFTPusername.Location = New System.Drawing.Point(8, 64)
        Me.lblFTPusername.Name = "lblFTPusername"
        Me.lblFTPusername.Size = New System.Drawing.Size(108, 20)
        Me.lblFTPusername.TabIndex = 457
        Me.lblFTPusername.Text = "Username"
        Me.lblFTPusername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFTPportno
        '
        Me.txtFTPportno.Location = New System.Drawing.Point(116, 40)
        Me.txtFTPportno.Name = "txtFTPportno"
        Me.txtFTPportno.Size = New System.Drawing.Size(108, 20)
        Me.txtFTPportno.TabIndex = 454
        '
        'lblFTPportno
        '
        Me.lblFTPportno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFTPportno.Location = New System.Drawing.Point(8, 40)
        Me.lblFTPportno.Name = "lblFTPportno"
        Me.lblFTPportno.Size = New System.Drawing.Size(108, 20)
        Me.lblFTPportno.TabIndex = 455
        Me.lblFTPportno.Text = "Port number"
        Me.lblFTPportno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFTPservername
        '
        Me.txtFTPservername.Location = New System.Drawing.Point(116, 16)
        Me.txtFTPservername.Name = "txtFTPservername"
        Me.txtFTPservername.Size = New System.Drawing.Size(408, 20)
        Me.txtFTPservername.TabIndex = 452
        '
        'lblFTPservername
        '
        Me.lblFTPservername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFTPservername.Location = New System.Drawing.Point(8, 16)
        Me.lblFTPservername.Name = "lblFTPservername"
        Me.lblFTPservername.Size = New System.Drawing.Size(108, 20)
        Me.lblFTPservername.TabIndex = 453
        Me.lblFTPservername.Text = "Server name && path"
        Me.lblFTPservername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUploadDeleteZipFile
        '
        Me.chkUploadDeleteZipFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUploadDeleteZipFile.AutoSize = True
        Me.chkUploadDeleteZipFile.Location = New System.Drawing.Point(580, 8)
        Me.chkUploadDeleteZipFile.Name = "chkUploadDeleteZipFile"
        Me.chkUploadDeleteZipFile.Size = New System.Drawing.Size(155, 17)
        Me.chkUploadDeleteZipFile.TabIndex = 484
        Me.chkUploadDeleteZipFile.Text = "Delete Zip File after Upload"
        Me.ToolTip1.SetToolTip(Me.chkUploadDeleteZipFile, "Delete Zip File after Upload")
        Me.chkUploadDeleteZipFile.UseVisualStyleBackColor = True
        '
        'lblUploadMethod
        '
        Me.lblUploadMethod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUploadMethod.Location = New System.Drawing.Point(4, 4)
        Me.lblUploadMethod.Name = "lblUploadMethod"
        Me.lblUploadMethod.Size = New System.Drawing.Size(108, 20)
        Me.lblUploadMethod.TabIndex = 483
        Me.lblUploadMethod.Text = "Upload Method"
        Me.lblUploadMethod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbUploadMethod
        '
        Me.cmbUploadMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUploadMethod.FormattingEnabled = True
        Me.cmbUploadMethod.Items.AddRange(New Object() {"WebDAV", "FTP", "SFTP", "OneDrive", "Dropbox", "Email", "Nextcloud", "<NONE>"})
        Me.cmbUploadMethod.Location = New System.Drawing.Point(112, 4)
        Me.cmbUploadMethod.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbUploadMethod.Name = "cmbUploadMethod"
        Me.cmbUploadMethod.Size = New System.Drawing.Size(108, 21)
        Me.cmbUploadMethod.TabIndex = 482
        '
        'grpEmail
        '
        Me.grpEmail.Controls.Add(Me.Label7)
        Me.grpEmail.Controls.Add(Me.Label6)
        Me.grpEmail.Controls.Add(Me.Label5)
        Me.grpEmail.Controls.Add(Me.lblEmailEdit)
        Me.grpEmail.Controls.Add(Me.txtEmailWeitereEmpfaenger)
        Me.grpEmail.Controls.Add(Me.btnEmailRemove)
        Me.grpEmail.Controls.Add(Me.btnEmailAdd)
        Me.grpEmail.Controls.Add(Me.btnEmailAnlageRemove)
        Me.grpEmail.Controls.Add(Me.btnEmailAnlage)
        Me.grpEmail.Controls.Add(Me.btnEmailSenden)
        Me.grpEmail.Controls.Add(Me.btnEmailEdit)
        Me.grpEmail.Controls.Add(Me.chkEmailSMTPEnableSSL)
        Me.grpEmail.Controls.Add(Me.txtEmailSMTPport)
        Me.grpEmail.Controls.Add(Me.txtEmailNachricht)
        Me.grpEmail.Controls.Add(Me.lblEmailNachricht)
        Me.grpEmail.Controls.Add(Me.btnEmailPasswordShow)
        Me.grpEmail.Controls.Add(Me.lstEmailAnlage)
        Me.grpEmail.Controls.Add(Me.lblEmailAnlage)
        Me.grpEmail.Controls.Add(Me.txtEmailBetreff)
        Me.grpEmail.Controls.Add(Me.lblEmailBetreff)
        Me.grpEmail.Controls.Add(Me.txtEmailSMTP)
        Me.grpEmail.Controls.Add(Me.lblEmailSMTPAdresse)
        Me.grpEmail.Controls.Add(Me.Panel1)
        Me.grpEmail.Controls.Add(Me.txtEmailPasswort)
        Me.grpEmail.Controls.Add(Me.txtEmailKontoname)
        Me.grpEmail.Controls.Add(Me.lblEmailPasswort)
        Me.grpEmail.Controls.Add(Me.lblEmailKontoname)
        Me.grpEmail.Controls.Add(Me.panLinie)
        Me.grpEmail.Controls.Add(Me.lblEmailWeitereEmpfaenger)
        Me.grpEmail.Controls.Add(Me.txtEmailEmpfaenger)
        Me.grpEmail.Controls.Add(Me.txtEmailAbsender)
        Me.grpEmail.Controls.Add(Me.lblEmailEmpfaenger)
        Me.grpEmail.Controls.Add(Me.lblEmailAbsender)
        Me.grpEmail.Controls.Add(Me.PictureBox1)
        Me.grpEmail.Controls.Add(Me.Label1)
        Me.grpEmail.Location = New System.Drawing.Point(468, 48)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(736, 284)
        Me.grpEmail.TabIndex = 484
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = "Email"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(452, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 13)
        Me.Label7.TabIndex = 522
        Me.Label7.Text = "*)"
        Me.ToolTip1.SetToolTip(Me.Label7, "Saved core field.")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(452, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 13)
        Me.Label6.TabIndex = 521
        Me.Label6.Text = "*)"
        Me.ToolTip1.SetToolTip(Me.Label6, "Saved core field.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(404, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 520
        Me.Label5.Text = "*)"
        Me.ToolTip1.SetToolTip(Me.Label5, "Saved core field.")
        '
        'lblEmailEdit
        '
        Me.lblEmailEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEmailEdit.AutoSize = True
        Me.lblEmailEdit.Location = New System.Drawing.Point(524, 264)
        Me.lblEmailEdit.Name = "lblEmailEdit"
        Me.lblEmailEdit.Size = New System.Drawing.Size(108, 13)
        Me.lblEmailEdit.TabIndex = 519
        Me.lblEmailEdit.Text = "*) Saved core field(s)."
        '
        'txtEmailWeitereEmpfaenger
        '
        Me.txtEmailWeitereEmpfaenger.Location = New System.Drawing.Point(108, 64)
        Me.txtEmailWeitereEmpfaenger.Name = "txtEmailWeitereEmpfaenger"
        Me.txtEmailWeitereEmpfaenger.ReadOnly = True
        Me.txtEmailWeitereEmpfaenger.Size = New System.Drawing.Size(292, 20)
        Me.txtEmailWeitereEmpfaenger.TabIndex = 518
        '
        'btnEmailRemove
        '
        Me.btnEmailRemove.BackgroundImage = My.Resources.Resources.delete_icon
        Me.btnEmailRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmailRemove.Location = New System.Drawing.Point(428, 64)
        Me.btnEmailRemove.Name = "btnEmailRemove"
        Me.btnEmailRemove.Size = New System.Drawing.Size(20, 20)
        Me.btnEmailRemove.TabIndex = 517
        Me.ToolTip1.SetToolTip(Me.btnEmailRemove, "Edit Configuration File")
        Me.btnEmailRemove.UseVisualStyleBackColor = True
        '
        'btnEmailAdd
        '
        Me.btnEmailAdd.BackgroundImage = My.Resources.Resources.add_icon
        Me.btnEmailAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmailAdd.Location = New System.Drawing.Point(404, 64)
        Me.btnEmailAdd.Name = "btnEmailAdd"
        Me.btnEmailAdd.Size = New System.Drawing.Size(20, 20)
        Me.btnEmailAdd.TabIndex = 516
        Me.ToolTip1.SetToolTip(Me.btnEmailAdd, "Edit Configuration File")
        Me.btnEmailAdd.UseVisualStyleBackColor = True
        '
        'btnEmailAnlageRemove
        '
        Me.btnEmailAnlageRemove.BackgroundImage = My.Resources.Resources.delete_icon
        Me.btnEmailAnlageRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmailAnlageRemove.Location = New System.Drawing.Point(428, 172)
        Me.btnEmailAnlageRemove.Name = "btnEmailAnlageRemove"
        Me.btnEmailAnlageRemove.Size = New System.Drawing.Size(20, 20)
        Me.btnEmailAnlageRemove.TabIndex = 515
        Me.ToolTip1.SetToolTip(Me.btnEmailAnlageRemove, "Edit Configuration File")
        Me.btnEmailAnlageRemove.UseVisualStyleBackColor = True
        '
        'btnEmailAnlage
        '
        Me.btnEmailAnlage.BackgroundImage = My.Resources.Resources.add_icon
        Me.btnEmailAnlage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmailAnlage.Location = New System.Drawing.Point(404, 172)
        Me.btnEmailAnlage.Name = "btnEmailAnlage"
        Me.btnEmailAnlage.Size = New System.Drawing.Size(20, 20)
        Me.btnEmailAnlage.TabIndex = 514
        Me.ToolTip1.SetToolTip(Me.btnEmailAnlage, "Edit Configuration File")
        Me.btnEmailAnlage.UseVisualStyleBackColor = True
        '
        'btnEmailSenden
        '
        Me.btnEmailSenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEmailSenden.BackgroundImage = My.Resources.Resources.mail_send
        Me.btnEmailSenden.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmailSenden.Location = New System.Drawing.Point(696, 244)
        Me.btnEmailSenden.Name = "btnEmailSenden"
        Me.btnEmailSenden.Size = New System.Drawing.Size(32, 32)
        Me.btnEmailSenden.TabIndex = 513
        Me.ToolTip1.SetToolTip(Me.btnEmailSenden, "Save Upload Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnEmailSenden.UseVisualStyleBackColor = True
        '
        'btnEmailEdit
        '
        Me.btnEmailEdit.BackgroundImage = My.Resources.Resources.edit_32
        Me.btnEmailEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmailEdit.Location = New System.Drawing.Point(696, 208)
        Me.btnEmailEdit.Name = "btnEmailEdit"
        Me.btnEmailEdit.Size = New System.Drawing.Size(32, 32)
        Me.btnEmailEdit.TabIndex = 512
        Me.ToolTip1.SetToolTip(Me.btnEmailEdit, "Edit Configuration File")
        Me.btnEmailEdit.UseVisualStyleBackColor = True
        '
        'chkEmailSMTPEnableSSL
        '
        Me.chkEmailSMTPEnableSSL.Enabled = False
        Me.chkEmailSMTPEnableSSL.Location = New System.Drawing.Point(364, 116)
        Me.chkEmailSMTPEnableSSL.Name = "chkEmailSMTPEnableSSL"
        Me.chkEmailSMTPEnableSSL.Size = New System.Drawing.Size(84, 17)
        Me.chkEmailSMTPEnableSSL.TabIndex = 510
        Me.chkEmailSMTPEnableSSL.Text = "Enable SSL"
        Me.chkEmailSMTPEnableSSL.UseVisualStyleBackColor = True
        '
        'txtEmailSMTPport
        '
        Me.txtEmailSMTPport.Location = New System.Drawing.Point(304, 116)
        Me.txtEmailSMTPport.Name = "txtEmailSMTPport"
        Me.txtEmailSMTPport.ReadOnly = True
        Me.txtEmailSMTPport.Size = New System.Drawing.Size(52, 20)
        Me.txtEmailSMTPport.TabIndex = 508
        '
        'txtEmailNachricht
        '
        Me.txtEmailNachricht.Location = New System.Drawing.Point(108, 220)
        Me.txtEmailNachricht.Multiline = True
        Me.txtEmailNachricht.Name = "txtEmailNachricht"
        Me.txtEmailNachricht.Size = New System.Drawing.Size(340, 56)
        Me.txtEmailNachricht.TabIndex = 507
        '
        'lblEmailNachricht
        '
        Me.lblEmailNachricht.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailNachricht.Location = New System.Drawing.Point(8, 220)
        Me.lblEmailNachricht.Name = "lblEmailNachricht"
        Me.lblEmailNachricht.Size = New System.Drawing.Size(100, 20)
        Me.lblEmailNachricht.TabIndex = 506
        Me.lblEmailNachricht.Text = "Message"
        '
        'btnEmailPasswordShow
        '
        Me.btnEmailPasswordShow.BackgroundImage = My.Resources.Resources.Eye_Invisible
        Me.btnEmailPasswordShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmailPasswordShow.Location = New System.Drawing.Point(428, 92)
        Me.btnEmailPasswordShow.Name = "btnEmailPasswordShow"
        Me.btnEmailPasswordShow.Size = New System.Drawing.Size(20, 20)
        Me.btnEmailPasswordShow.TabIndex = 503
        Me.btnEmailPasswordShow.Tag = "EmailPasswordShow"
        Me.ToolTip1.SetToolTip(Me.btnEmailPasswordShow, "Show password clearly")
        Me.btnEmailPasswordShow.UseVisualStyleBackColor = True
        '
        'lstEmailAnlage
        '
        Me.lstEmailAnlage.FormattingEnabled = True
        Me.lstEmailAnlage.Location = New System.Drawing.Point(108, 172)
        Me.lstEmailAnlage.Name = "lstEmailAnlage"
        Me.lstEmailAnlage.Size = New System.Drawing.Size(292, 43)
        Me.lstEmailAnlage.TabIndex = 501
        '
        'lblEmailAnlage
        '
        Me.lblEmailAnlage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailAnlage.Location = New System.Drawing.Point(7, 172)
        Me.lblEmailAnlage.Name = "lblEmailAnlage"
        Me.lblEmailAnlage.Size = New System.Drawing.Size(100, 20)
        Me.lblEmailAnlage.TabIndex = 500
        Me.lblEmailAnlage.Text = "Attachment"
        '
        'txtEmailBetreff
        '
        Me.txtEmailBetreff.Location = New System.Drawing.Point(108, 148)
        Me.txtEmailBetreff.Name = "txtEmailBetreff"
        Me.txtEmailBetreff.Size = New System.Drawing.Size(292, 20)
        Me.txtEmailBetreff.TabIndex = 499
        '
        'lblEmailBetreff
        '
        Me.lblEmailBetreff.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailBetreff.Location = New System.Drawing.Point(8, 148)
        Me.lblEmailBetreff.Name = "lblEmailBetreff"
        Me.lblEmailBetreff.Size = New System.Drawing.Size(100, 20)
        Me.lblEmailBetreff.TabIndex = 498
        Me.lblEmailBetreff.Text = "Subject"
        '
        'txtEmailSMTP
        '
        Me.txtEmailSMTP.Location = New System.Drawing.Point(108, 116)
        Me.txtEmailSMTP.Name = "txtEmailSMTP"
        Me.txtEmailSMTP.ReadOnly = True
        Me.txtEmailSMTP.Size = New System.Drawing.Size(184, 20)
        Me.txtEmailSMTP.TabIndex = 497
        '
        'lblEmailSMTPAdresse
        '
        Me.lblEmailSMTPAdresse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailSMTPAdresse.Location = New System.Drawing.Point(8, 116)
        Me.lblEmailSMTPAdresse.Name = "lblEmailSMTPAdresse"
        Me.lblEmailSMTPAdresse.Size = New System.Drawing.Size(100, 20)
        Me.lblEmailSMTPAdresse.TabIndex = 496
        Me.lblEmailSMTPAdresse.Text = "SMTP"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(8, 140)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(440, 4)
        Me.Panel1.TabIndex = 495
        '
        'txtEmailPasswort
        '
        Me.txtEmailPasswort.Location = New System.Drawing.Point(324, 92)
        Me.txtEmailPasswort.Name = "txtEmailPasswort"
        Me.txtEmailPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEmailPasswort.ReadOnly = True
        Me.txtEmailPasswort.Size = New System.Drawing.Size(102, 20)
        Me.txtEmailPasswort.TabIndex = 494
        '
        'txtEmailKontoname
        '
        Me.txtEmailKontoname.Location = New System.Drawing.Point(108, 92)
        Me.txtEmailKontoname.Name = "txtEmailKontoname"
        Me.txtEmailKontoname.ReadOnly = True
        Me.txtEmailKontoname.Size = New System.Drawing.Size(124, 20)
        Me.txtEmailKontoname.TabIndex = 493
        '
        'lblEmailPasswort
        '
        Me.lblEmailPasswort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailPasswort.Location = New System.Drawing.Point(252, 92)
        Me.lblEmailPasswort.Name = "lblEmailPasswort"
        Me.lblEmailPasswort.Size = New System.Drawing.Size(72, 20)
        Me.lblEmailPasswort.TabIndex = 491
        Me.lblEmailPasswort.Text = "Password"
        '
        'lblEmailKontoname
        '
        Me.lblEmailKontoname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailKontoname.Location = New System.Drawing.Point(8, 92)
        Me.lblEmailKontoname.Name = "lblEmailKontoname"
        Me.lblEmailKontoname.Size = New System.Drawing.Size(100, 20)
        Me.lblEmailKontoname.TabIndex = 490
        Me.lblEmailKontoname.Text = "Account name"
        '
        'panLinie
        '
        Me.panLinie.BackColor = System.Drawing.Color.Silver
        Me.panLinie.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panLinie.Location = New System.Drawing.Point(8, 88)
        Me.panLinie.Name = "panLinie"
        Me.panLinie.Size = New System.Drawing.Size(440, 4)
        Me.panLinie.TabIndex = 489
        '
        'lblEmailWeitereEmpfaenger
        '
        Me.lblEmailWeitereEmpfaenger.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailWeitereEmpfaenger.Location = New System.Drawing.Point(8, 64)
        Me.lblEmailWeitereEmpfaenger.Name = "lblEmailWeitereEmpfaenger"
        Me.lblEmailWeitereEmpfaenger.Size = New System.Drawing.Size(100, 20)
        Me.lblEmailWeitereEmpfaenger.TabIndex = 487
        Me.lblEmailWeitereEmpfaenger.Text = "Additional recipients"
        '
        'txtEmailEmpfaenger
        '
        Me.txtEmailEmpfaenger.Location = New System.Drawing.Point(108, 40)
        Me.txtEmailEmpfaenger.Name = "txtEmailEmpfaenger"
        Me.txtEmailEmpfaenger.Size = New System.Drawing.Size(292, 20)
        Me.txtEmailEmpfaenger.TabIndex = 486
        '
        'txtEmailAbsender
        '
        Me.txtEmailAbsender.Location = New System.Drawing.Point(108, 16)
        Me.txtEmailAbsender.Name = "txtEmailAbsender"
        Me.txtEmailAbsender.ReadOnly = True
        Me.txtEmailAbsender.Size = New System.Drawing.Size(292, 20)
        Me.txtEmailAbsender.TabIndex = 485
        '
        'lblEmailEmpfaenger
        '
        Me.lblEmailEmpfaenger.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailEmpfaenger.Location = New System.Drawing.Point(8, 40)
        Me.lblEmailEmpfaenger.Name = "lblEmailEmpfaenger"
        Me.lblEmailEmpfaenger.Size = New System.Drawing.Size(100, 20)
        Me.lblEmailEmpfaenger.TabIndex = 484
        Me.lblEmailEmpfaenger.Text = "Recipient"
        '
        'lblEmailAbsender
        '
        Me.lblEmailAbsender.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmailAbsender.Location = New System.Drawing.Point(8, 16)
        Me.lblEmailAbsender.Name = "lblEmailAbsender"
        Me.lblEmailAbsender.Size = New System.Drawing.Size(100, 20)
        Me.lblEmailAbsender.TabIndex = 483
        Me.lblEmailAbsender.Text = "Sender"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.email_64
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(668, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabIndex = 482
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Dropbox")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(292, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 13)
        Me.Label1.TabIndex = 509
        Me.Label1.Text = ":"
        '
        'tbpChart
        '
        Me.tbpChart.BackColor = System.Drawing.SystemColors.Control
        Me.tbpChart.Controls.Add(Me.Chart1)
        Me.tbpChart.Controls.Add(Me.grpChartCommands)
        Me.tbpChart.Location = New System.Drawing.Point(4, 22)
        Me.tbpChart.Name = "tbpChart"
        Me.tbpChart.Size = New System.Drawing.Size(745, 349)
        Me.tbpChart.TabIndex = 4
        Me.tbpChart.Text = "Chart"
        Me.ToolTip1.SetToolTip(Me.tbpChart, "Chart")
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(706, 349)
        Me.Chart1.TabIndex = 314
        Me.Chart1.Text = "Chart1"
        '
        'grpChartCommands
        '
        Me.grpChartCommands.Controls.Add(Me.btnCopy)
        Me.grpChartCommands.Controls.Add(Me.btnSave)
        Me.grpChartCommands.Controls.Add(Me.btnPreview)
        Me.grpChartCommands.Controls.Add(Me.btnPrint)
        Me.grpChartCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.grpChartCommands.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpChartCommands.Location = New System.Drawing.Point(706, 0)
        Me.grpChartCommands.Name = "grpChartCommands"
        Me.grpChartCommands.Size = New System.Drawing.Size(39, 349)
        Me.grpChartCommands.TabIndex = 313
        Me.grpChartCommands.TabStop = False
        '
        'btAboutBox
        '
        Me.btAboutBox.BackColor = System.Drawing.Color.White
        Me.btAboutBox.Location = New System.Drawing.Point(128, 48)
        Me.btAboutBox.Name = "btAboutBox"
        Me.btAboutBox.Size = New System.Drawing.Size(452, 276)
        Me.btAboutBox.TabIndex = 472
        Me.btAboutBox.Visible = False
        '
        'conMenu
        '
        Me.conMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptions, Me.mnuLicence})
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 0
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCheck4Updates, Me.mnuSetAutoUpdateCheck, Me.mnuCreateNoInstallPackage})
        Me.mnuOptions.Text = "Options"
        '
        'mnuCheck4Updates
        '
        Me.mnuCheck4Updates.Index = 0
        Me.mnuCheck4Updates.Text = "Check for Updates..."
        '
        'mnuSetAutoUpdateCheck
        '
        Me.mnuSetAutoUpdateCheck.Index = 1
        Me.mnuSetAutoUpdateCheck.Text = "Automatic Update Check (ON/OFF)"
        '
        'mnuCreateNoInstallPackage
        '
        Me.mnuCreateNoInstallPackage.Index = 2
        Me.mnuCreateNoInstallPackage.Text = "Create NoInstall Package"
        '
        'mnuLicence
        '
        Me.mnuLicence.Index = 1
        Me.mnuLicence.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShop, Me.mnuLicenceFileEdit})
        Me.mnuLicence.Text = "Licence"
        '
        'mnuShop
        '
        Me.mnuShop.Index = 0
        Me.mnuShop.Text = "Shop"
        '
        'mnuLicenceFileEdit
        '
        Me.mnuLicenceFileEdit.Index = 1
        Me.mnuLicenceFileEdit.Text = "Edit Licence File"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'contextMenu1
        '
        Me.contextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.itemExit, Me.itemShowmelleLio})
        '
        'itemExit
        '
        Me.itemExit.Index = 0
        Me.itemExit.Text = "Exit"
        '
        'itemShowmelleLio
        '
        Me.itemShowmelleLio.Index = 1
        Me.itemShowmelleLio.Text = "Open MelvaLin"
        '
        'dlgOpenFile
        '
        Me.dlgOpenFile.FileName = "OpenFileDialog1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 375)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(753, 22)
        Me.StatusStrip1.TabIndex = 479
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'frm_LogFileAnonymizer
        '
        Me.AccessibleDescription = "btLog File Anonymizer"
        Me.AccessibleName = "btLog File Anonymizer"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 397)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btAboutBox)
        Me.Controls.Add(Me.picCoffee)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.conMenu
        Me.Name = "frm_LogFileAnonymizer"
        Me.Text = "btLog File Anonymizer"
        CType(Me.picCoffee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tbpAnonymizer.ResumeLayout(False)
        Me.tbpAnonymizer.PerformLayout()
        CType(Me.picNextStep3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDataEvaluation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNextStep5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNextStep1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNextStep2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNextStep4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpRules.ResumeLayout(False)
        Me.tbpExclusions.ResumeLayout(False)
        Me.tbpConfiguration.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tbpGeneral.ResumeLayout(False)
        Me.tbpGeneral.PerformLayout()
        CType(Me.picRubberDuck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbrOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbChart.ResumeLayout(False)
        Me.tbpLogFile.ResumeLayout(False)
        Me.tbpLogFile.PerformLayout()
        Me.tbpZIP.ResumeLayout(False)
        Me.grpZIP.ResumeLayout(False)
        Me.grpZIP.PerformLayout()
        Me.tbpSecurity.ResumeLayout(False)
        Me.grpHashEncryption.ResumeLayout(False)
        Me.grpHashEncryption.PerformLayout()
        Me.grpLogFileEncryption.ResumeLayout(False)
        Me.grpLogFileEncryption.PerformLayout()
        Me.tbpUploadLogFiles.ResumeLayout(False)
        Me.tbpUploadLogFiles.PerformLayout()
        Me.grpSFTP.ResumeLayout(False)
        Me.grpSFTP.PerformLayout()
        CType(Me.picSFTP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNextcloud.ResumeLayout(False)
        Me.grpNextcloud.PerformLayout()
        Me.grpNextcloudNSF.ResumeLayout(False)
        Me.grpNextcloudNSF.PerformLayout()
        Me.grpNextcloudNative.ResumeLayout(False)
        Me.grpNextcloudNative.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDropbox.ResumeLayout(False)
        Me.grpDropbox.PerformLayout()
        CType(Me.picDropbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOneDrive.ResumeLayout(False)
        Me.grpOneDrive.PerformLayout()
        CType(Me.picOneDrive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWebDAV.ResumeLayout(False)
        Me.grpWebDAV.PerformLayout()
        CType(Me.picWebDav, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFTP.ResumeLayout(False)
        Me.grpFTP.PerformLayout()
        CType(Me.picFTP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmail.ResumeLayout(False)
        Me.grpEmail.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpChart.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpChartCommands.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
