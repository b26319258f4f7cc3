Imports System.Security.Cryptography
Imports Microsoft.WindowsAPICodePack
Imports btAbout
Imports btEncryptionClassLibrary
Imports btLogging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_LogFileAnonymizer
    Inherits System.Windows.Forms.Form

    'FSW

    'Form Resizing class

    'Eigene E-Mail-Klasse laden

    ''' <summary>
    ''' Addresses is Nothing until assigned and iAddressIndex starts at 0. Indexing before
    ''' assignment throws, and any index must stay below Addresses.Length.
    ''' </summary>
    Private Addresses As String()

    'Variables to manipulate the button pressed

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is Friend WithEvents, so any class in this assembly can reach it.
    ''' Assigning a new instance to one of these fields detaches the Handles-bound handlers from the
    ''' old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents chkIgnoreCaseSensitive As CheckBox
    Friend WithEvents btnApplyLanguage As Button
    Friend WithEvents lblLanguage As Label
    Friend WithEvents cmbLanguage As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblLogFileFolder As Label
    Friend WithEvents txtLogFileFolder As TextBox
    Friend WithEvents cmbRuleName As ComboBox
    Friend WithEvents lblRuleName As Label
    Friend WithEvents picNextStep1 As PictureBox
    Friend WithEvents btnSaveCache As Button
    Friend WithEvents btnStartLogFileAnonymization As Button
    Friend WithEvents btnLoadData As Button
    Friend WithEvents clbRuleLines As CheckedListBox
    Friend WithEvents txtAnonymizedLogFileFolder As TextBox
    Friend WithEvents lblAnoLogFileFolder As Label
    Friend WithEvents lblLogFiles As Label
    Friend WithEvents btnExit As Button
    Friend WithEvents btnAbout As Button
    ''' <summary>
    ''' This field has the same name as its type. Inside this class the bare name btAboutBox means
    ''' the field, so reaching the type needs the qualified name btAbout.btAboutBox.
    ''' </summary>
    Friend WithEvents btAboutBox As btAboutBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tbpAnonymizer As TabPage
    Friend WithEvents picNextStep2 As PictureBox
    Friend WithEvents picNextStep4 As PictureBox
    Friend WithEvents tbpRules As TabPage
    Friend WithEvents lblRuleNameList As Label
    Friend WithEvents tbpExclusions As TabPage
    Friend WithEvents lblExclusionPhraseList As Label
    Friend WithEvents clbExclusionPhrases As CheckedListBox
    Friend WithEvents tbpConfiguration As TabPage
    Friend WithEvents lblExclusionPhrases As Label
    Friend WithEvents cmbPhrasesName As ComboBox
    Friend WithEvents btnReloadLogFileFolder As Button
    Friend WithEvents lblSplitLogFileSize As Label
    Friend WithEvents txtSplitLogFileSize As TextBox
    Friend WithEvents chkSplitLogFile As CheckBox
    Friend WithEvents btnSaveSettings As Button
    Friend WithEvents picCoffee As PictureBox
    Friend WithEvents lblLicenceMsg As Label
    ''' <summary>
    ''' MainMenu and MenuItem are the older Windows Forms menu classes, not MenuStrip and
    ''' ToolStripMenuItem. Their events and properties differ, so handlers cannot be moved between
    ''' the two families unchanged.
    ''' </summary>
    Friend WithEvents conMenu As MainMenu
    Friend WithEvents mnuOptions As MenuItem
    Friend WithEvents mnuCheck4Updates As MenuItem
    Friend WithEvents btnRuleClearChecks As Button
    Friend WithEvents btnExclClearChecks As Button
    Friend WithEvents btnRuleSetChecks As Button
    Friend WithEvents btnExclSetChecks As Button
    Friend WithEvents btnStartEditConfig As Button
    Friend WithEvents lblStartEditConfig As Label
    Friend WithEvents lblEditExclusionPhrases As Label
    Friend WithEvents lblEditRules As Label
    Friend WithEvents btnEditExclusionPhrases As Button
    Friend WithEvents btnEditRules As Button
    Friend WithEvents tbpChart As TabPage
    Friend WithEvents btnChartResultAnonymized As Button
    Friend WithEvents grpChartCommands As GroupBox
    Friend WithEvents btnCopy As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnPreview As Button
    Friend WithEvents btnPrint As Button
    ''' <summary>
    ''' This chart comes from the System.Windows.Forms.DataVisualization.Charting namespace of the
    ''' Microsoft Chart Controls.
    ''' </summary>
    Friend WithEvents Chart1 As DataVisualization.Charting.Chart
    Friend WithEvents picNextStep5 As PictureBox
    Friend WithEvents chkUseReplacementIndexing As CheckBox
    Friend WithEvents lblLogFileExtension As Label
    Friend WithEvents cmbLogFileExtension As ComboBox
    Friend WithEvents chkPreventNestedReplacement As CheckBox
    Friend WithEvents picDataEvaluation As PictureBox
    Friend WithEvents chkUseExclusionList As CheckBox
    Friend WithEvents btnLogFilesSetChecks As Button
    Friend WithEvents btnLogFilesClearChecks As Button
    Friend WithEvents clbLogFiles As CheckedListBox
    Friend WithEvents lblAppRestart As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnEditRule As Button
    Friend WithEvents btnEditExclusionPhrase As Button
    Friend WithEvents chkLoadLogFilesAtStartup As CheckBox
    Friend WithEvents chkUseSeparateLogMaskingLogic As CheckBox
    Friend WithEvents lblObfuscateMethod As Label
    Friend WithEvents cmbObfuscateMethod As ComboBox
    Friend WithEvents lblHashPassword As Label
    Friend WithEvents txtHashPassword As TextBox
    Friend WithEvents btnEncryptPasswordShow As Button
    Friend WithEvents lblHashMethod As Label
    Friend WithEvents cmbHashMethod As ComboBox
    Friend WithEvents grbChart As GroupBox
    ''' <summary>
    ''' RadioButtons exclude each other only within the same parent container. These two must share
    ''' a parent for exactly one to stay checked.
    ''' </summary>
    Friend WithEvents rdbAnonymizedValues As RadioButton
    Friend WithEvents rdbRealValues As RadioButton
    Friend WithEvents chkZipAnonymizedFiles As CheckBox
    Friend WithEvents lblZIPfolder As Label
    Friend WithEvents btnZIPfolder As Button
    Friend WithEvents txtZIPfolder As TextBox
    Friend WithEvents lblZipCompressionLevel As Label
    Friend WithEvents cmbZipCompressionLevel As ComboBox
    Friend WithEvents grpZIP As GroupBox
    Friend WithEvents btnZipAnonymizedFiles As Button
    Friend WithEvents btnLogFilePreview As Button
    Friend WithEvents tbpUploadLogFiles As TabPage
    Friend WithEvents grpWebDAV As GroupBox
    Friend WithEvents txtWebDAVurl As TextBox
    Friend WithEvents lblWebDAVurl As Label
    Friend WithEvents btnSaveUploadSettings As Button
    Friend WithEvents lblWebDAVpassword As Label
    Friend WithEvents txtWebDAVusername As TextBox
    Friend WithEvents lblWebDAVusername As Label
    Friend WithEvents txtWebDAVportno As TextBox
    Friend WithEvents lblWebDAVportno As Label
    Friend WithEvents btnWebDAVpasswordShow As Button
    Friend WithEvents txtWebDAVpassword As TextBox
    Friend WithEvents grpFTP As GroupBox
    Friend WithEvents btnFTPpasswordShow As Button
    Friend WithEvents lblFTPpassword As Label
    Friend WithEvents txtFTPpassword As TextBox
    Friend WithEvents txtFTPusername As TextBox
    Friend WithEvents lblFTPusername As Label
    Friend WithEvents txtFTPportno As TextBox
    Friend WithEvents lblFTPportno As Label
    Friend WithEvents txtFTPservername As TextBox
    Friend WithEvents lblFTPservername As Label
    Friend WithEvents lblUploadMethod As Label
    Friend WithEvents cmbUploadMethod As ComboBox
    Friend WithEvents grpSFTP As GroupBox
    Friend WithEvents btnSFTPpasswordShow As Button
    Friend WithEvents lblSFTPpassword As Label
    Friend WithEvents txtSFTPpassword As TextBox
    Friend WithEvents txtSFTPusername As TextBox
    Friend WithEvents lblSFTPusername As Label
    Friend WithEvents txtSFTPportno As TextBox
    Friend WithEvents lblSFTPportno As Label
    Friend WithEvents txtSFTPservername As TextBox
    Friend WithEvents lblSFTPservername As Label
    Friend WithEvents btnUploadAnonFiles As Button
    Friend WithEvents chkUploadDeleteZipFile As CheckBox
    Friend WithEvents picSFTP As PictureBox
    Friend WithEvents picFTP As PictureBox
    Friend WithEvents picWebDav As PictureBox
    Friend WithEvents grpDropbox As GroupBox
    Friend WithEvents picDropbox As PictureBox
    Friend WithEvents txtDropboxFolder As TextBox
    Friend WithEvents lblDropboxFolder As Label
    Friend WithEvents btnDropboxFolder As Button
    Friend WithEvents mnuSetAutoUpdateCheck As MenuItem
    Friend WithEvents chkReadSubFolder As CheckBox
    Friend WithEvents lblIgnoreSpecificFileTypes As Label
    Friend WithEvents txtIgnoreSpecificFileTypes As TextBox
    Friend WithEvents chkSaveCacheAuto As CheckBox
    Friend WithEvents chkReuseCacheInfo As CheckBox
    Friend WithEvents btnClearCacheData As Button
    Friend WithEvents tbrOpacity As TrackBar
    Friend WithEvents txtBackupLogFileFolder As TextBox
    Friend WithEvents lblBackupLogFileFolder As Label
    Friend WithEvents btnStartStopTimer As Button
    Friend WithEvents timSync As Timer
    Friend WithEvents chkUseTimer As CheckBox
    Friend WithEvents picSpin As PictureBox
    Friend WithEvents picNextStep3 As PictureBox
    Friend WithEvents btnHideApp As Button
    ''' <summary>
    ''' A NotifyIcon stays in the notification area until its Visible property is set to False or it
    ''' is disposed. Exiting without doing either can leave a stale tray icon behind.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As NotifyIcon
    ''' <summary>
    ''' ContextMenu is the older menu class that pairs with NotifyIcon.ContextMenu. A
    ''' ContextMenuStrip would go through the ContextMenuStrip property instead.
    ''' </summary>
    Friend WithEvents contextMenu1 As ContextMenu
    Friend WithEvents itemExit As MenuItem
    Friend WithEvents itemShowmelleLio As MenuItem
    Friend WithEvents chkShowBalloonInfo As CheckBox
    Friend WithEvents grpOneDrive As GroupBox
    Friend WithEvents btnOneDriveFolder As Button
    Friend WithEvents picOneDrive As PictureBox
    Friend WithEvents txtOneDriveFolder As TextBox
    Friend WithEvents lblOneDriveFolder As Label
    Friend WithEvents btnLogFileEncryptPasswordShow As Button
    Friend WithEvents lblLogFileEncryptionPassword As Label
    Friend WithEvents txtLogFileEncryptionPassword As TextBox
    Friend WithEvents chkLogFileEncryption As CheckBox
    Friend WithEvents grpHashEncryption As GroupBox
    Friend WithEvents grpLogFileEncryption As GroupBox
    Friend WithEvents lblLogFilenameAnonymizedSuffix As Label
    Friend WithEvents txtLogFilenameAnonymizedSuffix As TextBox
    Friend WithEvents chkBackupLogFiles As CheckBox
    Friend WithEvents mnuLicence As MenuItem
    Friend WithEvents mnuShop As MenuItem
    Friend WithEvents mnuLicenceFileEdit As MenuItem
    Friend WithEvents btnEditRuleDLL As Button
    Friend WithEvents chkReadLogFileLineByLine As CheckBox
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents tbpGeneral As TabPage
    Friend WithEvents tbpLogFile As TabPage
    Friend WithEvents tbpZIP As TabPage
    Friend WithEvents tbpSecurity As TabPage
    Friend WithEvents grpEmail As GroupBox
    Friend WithEvents lstEmailAnlage As ListBox
    Friend WithEvents lblEmailAnlage As Label
    Friend WithEvents txtEmailBetreff As TextBox
    Friend WithEvents lblEmailBetreff As Label
    Friend WithEvents txtEmailSMTP As TextBox
    Friend WithEvents lblEmailSMTPAdresse As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtEmailPasswort As TextBox
    Friend WithEvents txtEmailKontoname As TextBox
    Friend WithEvents lblEmailPasswort As Label
    Friend WithEvents lblEmailKontoname As Label
    Friend WithEvents panLinie As Panel
    Friend WithEvents lblEmailWeitereEmpfaenger As Label
    Friend WithEvents txtEmailEmpfaenger As TextBox
    Friend WithEvents txtEmailAbsender As TextBox
    Friend WithEvents lblEmailEmpfaenger As Label
    Friend WithEvents lblEmailAbsender As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblEmailNachricht As Label
    Friend WithEvents btnEmailPasswordShow As Button
    Friend WithEvents txtEmailNachricht As TextBox
    Friend WithEvents dlgOpenFile As OpenFileDialog
    Friend WithEvents Label1 As Label
    Friend WithEvents txtEmailSMTPport As TextBox
    Friend WithEvents chkEmailSMTPEnableSSL As CheckBox
    Friend WithEvents btnEmailEdit As Button
    Friend WithEvents btnEmailSenden As Button
    Friend WithEvents btnEmailAnlage As Button
    Friend WithEvents btnEmailAnlageRemove As Button
    Friend WithEvents btnEmailRemove As Button
    Friend WithEvents btnEmailAdd As Button
    Friend WithEvents txtEmailWeitereEmpfaenger As TextBox
    Friend WithEvents lblEmailEdit As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblLogFileUploadLimit As Label
    Friend WithEvents txtLogFileUploadLimit As TextBox
    Friend WithEvents lblUploadTarget As Label
    Friend WithEvents cmbUploadTarget As ComboBox
    Friend WithEvents chkLivePreviewLogFiles As CheckBox
    Friend WithEvents picRubberDuck As PictureBox
    Friend WithEvents chkDecompressLogArchives As CheckBox
    Friend WithEvents cmbDecompressLogArchiveFormat As ComboBox
    Friend WithEvents lblDecompressLogArchives As Label
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents mnuCreateNoInstallPackage As MenuItem
    Friend WithEvents cmbLivePreviewFormat As ComboBox
    Friend WithEvents lblLivePreviewFormat As Label
    Friend WithEvents grpNextcloud As GroupBox
    Friend WithEvents btnNextcloudFolder As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents txtNextcloudFolder As TextBox
    Friend WithEvents lblNextcloudFolder As Label
    ''' <summary>
    ''' As with the chart options, these two RadioButtons exclude each other only when they share a
    ''' parent container.
    ''' </summary>
    Friend WithEvents rdbNextcloudNFS As RadioButton
    Friend WithEvents rdbNextcloudNative As RadioButton
    Friend WithEvents grpNextcloudNSF As GroupBox
    Friend WithEvents grpNextcloudNative As GroupBox
    Friend WithEvents btnNextcloudPasswordShow As Button
    Friend WithEvents lblNextcloudPassword As Label
    Friend WithEvents txtNextcloudPassword As TextBox
    Friend WithEvents txtNextcloudUsername As TextBox
    Friend WithEvents lblNextcloudUsername As Label
    Friend WithEvents txtNextcloudDriveLetter As TextBox
    Friend WithEvents lblNextcloudDriveLetter As Label
    Friend WithEvents txtNextcloudPathNFS As TextBox
    Friend WithEvents lblNextcloudPathNFS As Label
    Friend WithEvents txtNextcloudShareDrive As TextBox
    Friend WithEvents lblNextcloudShareDrive As Label
    Friend WithEvents txtNextcloudHostNFS As TextBox
    Friend WithEvents lblNextcloudHostNFS As Label
    Friend WithEvents btnSetNextcloudOff As Button
    Friend WithEvents btnSetNextcloudOn As Button
    Friend WithEvents cmbSFTPmethod As ComboBox
    Friend WithEvents lblSFTPformat As Label
End Class
