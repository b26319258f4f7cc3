Imports System
Imports System.Collections
Imports System.Drawing
Imports System.IO
Imports System.Net.Mail
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.WindowsAPICodePack.Taskbar
''' <summary>
''' Form for anonymizing log files. Handles user interaction for replacing sensitive information with generic placeholders.
''' </summary>
Partial Public Class frm_LogFileAnonymizer
    Inherits Form
#Region "Variables"
    ''' <summary>
    ''' Instance of <see cref="cls_ControlCatcher"/> which exports the texts of the form's controls for translators.
    ''' </summary>
    Private cc As cls_ControlCatcher = New cls_ControlCatcher

    Private CacheMaxVal As Integer = 1000
    ''' <summary>
    ''' The array is sized from this value only once, when the form is created, so changing it later
    ''' at runtime does not resize the cache. It is an upper bound, not a count.
    ''' </summary>
    Private CacheArr(CacheMaxVal, 2) As String
    Private fsw As cls_FileSystemWatcher = New cls_FileSystemWatcher

    ''' <summary>
    ''' Icon used for button 1 in the thumbnail toolbar.
    ''' </summary>
    Private B1Icon As Icon = My.Resources.run_icon
    ''' <summary>
    ''' Icon used for button 2 in the thumbnail toolbar.
    ''' </summary>
    Private B2Icon As Icon = My.Resources.Timer
    ''' <summary>
    ''' Field initializers run in declaration order, so B1Icon and B2Icon must stay declared above
    ''' these buttons. Otherwise the buttons would be built with Nothing as their icon.
    ''' </summary>
    Private WithEvents button1 As ThumbnailToolbarButton = New ThumbnailToolbarButton(B1Icon, "Run log file anonymization")
    Private WithEvents button2 As ThumbnailToolbarButton = New ThumbnailToolbarButton(B2Icon, "Start/Stop Timer.")

    ''' <summary>
    ''' An instance of <see cref="Resizer"/> responsible for handling form resizing.
    ''' </summary>
    Private rs As Resizer = New Resizer
    ''' <summary>
    ''' eMail object ob type <see cref="cls_Email"/> for handling the email functionality.
    ''' </summary>
    Private eMail As cls_Email = New cls_Email

    Private iAddressIndex As Integer = 0

    ' --------------------------------------------------
    ' Variables for holding the state of the checkboxes
    ' --------------------------------------------------
    Private ButtonShowingLoadLog As Boolean = False
    Private ButtonShowingLogFile As Boolean = False
    Private ButtonShowingHideApp As Boolean = False
    Private ButtonShowingSaveCache As Boolean = False
    Private ButtonShowingChartResult As Boolean = False
    Private ButtonShowingLogFileAnonymization As Boolean = False
    Private ButtonShowingAbout As Boolean = False
    Private ButtonShowingExit As Boolean = False
    Private ButtonShowingLogFilesSetChecks As Boolean = False
    Private ButtonShowingLogFilesClearChecks As Boolean = False
    Private ButtonShowingLogFilePreview As Boolean = False
    Private ButtonShowingUploadAnonFiles As Boolean = False
    Private ButtonShowingRuleSetChecks As Boolean = False
    Private ButtonShowingRuleClearChecks As Boolean = False
    Private ButtonShowingExclSetChecks As Boolean = False
    Private ButtonShowingExclClearChecks As Boolean = False
    Private ButtonShowingSaveSettings As Boolean = False
    Private ButtonShowingSaveUploadSettings As Boolean = False
    Private ButtonShowingEmailEdit As Boolean = False
    Private ButtonShowingEmailSend As Boolean = False
    Private ButtonShowingCopy As Boolean = False
    Private ButtonShowingSave As Boolean = False
    Private ButtonShowingPreview As Boolean = False
    Private ButtonShowingPrint As Boolean = False
    Private ButtonShowingNextcloudOn As Boolean = False
    Private ButtonShowingNextcloudOff As Boolean = False
#End Region

    ''' <summary>
    ''' Creates the form and its controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
