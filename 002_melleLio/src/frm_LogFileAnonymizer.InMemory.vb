' Anonymizes a list of log files in memory and ties that run to the form's preview, cache-saving,
' about and exit handlers. StartLogFileAnonymization_InMemory reads settings from the INI file and
' loads each chosen file into a string. It parses the rule lines into pattern/replacement pairs
' and runs each valid pattern through ReplaceStr, passing the shared CacheArr so matched values
' get stable substitutes. It then writes the result, optionally encrypted, under the anonymized
' folder, mirroring each file's subfolder. After the loop it zips, uploads and may save CacheArr
' to a cache file through btnSaveCache_Click.
Imports System.Globalization
Imports Microsoft.WindowsAPICodePack.Taskbar

Partial Public Class frm_LogFileAnonymizer
    Inherits System.Windows.Forms.Form

#Region "File selection Logic"

    ''' <summary>
    ''' Runs on the UI thread and keeps the form responsive with Application.DoEvents between files
    ''' and rules; any exception is logged by the Catch block and swallowed, and the progress bar
    ''' and hourglass are reset after the Try in every case.
    ''' </summary>
    Private Sub StartLogFileAnonymization_InMemory(sender As Object, e As EventArgs)
        Dim mySM As New cls_SelfmadeClass
        Dim Culture As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
        Dim RuleFilesFolder As String = String.Empty
        Dim LogFileFilename As String = String.Empty
        Dim LogFileSubFolder As String = String.Empty
        Dim i As Int16
        Dim z As Int16
        Dim RegexString(400) As String
        Dim RegexStringReplaceValue(400) As String
        Dim beforeZip As Date
        Dim afterSend As Date
        Dim ANstartTime As String
        Dim ANendTime As String
        Dim RLcount As Integer = 0
        Dim ReplaceDummy As String
        Dim RuleFilesOnly As Boolean
        Dim RulesLevelOnly As Boolean
        Dim ExclusionPhrasesOnly As Boolean
        Dim FileCount As Integer
        Dim myTaskbar As Object
        Dim iconSpin As System.Drawing.Icon
        Dim iconSync As System.Drawing.Icon
        Dim LogFileZipName As String

        Dim LogFileStreamReader As System.IO.StreamReader
        Dim LogFileStreamReaderContentData As String
        Dim RuleIndex As Int16
        Dim LogFileStreamWriter As System.IO.StreamWriter
        Dim LogFileNew As String

        Dim BoxFileName As String
        Dim DetFileName As String
        Dim DetFileName_notExist As String

        Call SetHourglass(True)

        Try
            'Store the start date and time
            beforeZip = Now

            'Delete all zipped files to avoid multiple copies and not to run out of storage
            DeleteZippedAnonymizedFiles()

            'Show the tab-page
            mdl_OLFolderSync.ManageTabs(Me.TabControl1, Me.tbpChart, -1)

            ' SucheKeyInSYSDirect fills the shared SuchKeyValue array, and index 1 holds the value
            ' that was read, so each value must be copied out before the next lookup overwrites
            ' it.
            mySM.SucheKeyInSYSDirect("General", "RuleFilesFolder", SuchKeyValue, IniFileName)
            RuleFilesFolder = RemoveAppPath(SuchKeyValue(1))
            RuleFilesFolder += System.IO.Path.DirectorySeparatorChar & Me.cmbRuleName.Text
            mySM.SucheKeyInSYSDirect("General", "ReplacementDummy", SuchKeyValue, IniFileName)
            ReplaceDummy = SuchKeyValue(1)
            mySM.SucheKeyInSYSDirect("General", "ZipCompressionLevel", SuchKeyValue, IniFileName)
            ZipCompressionLevel = SuchKeyValue(1)

            ' Each flag comes from one checked list box and decides below whether only checked
            ' items or all items of that list are used.
            RuleFilesOnly = DetermineSeletedRules(Me.clbLogFiles)
            RulesLevelOnly = DetermineSeletedRules(Me.clbRuleLines)
            ExclusionPhrasesOnly = DetermineSeletedRules(Me.clbExclusionPhrases)

            ' CacheArr has three columns per row (match text, replacement, index, as written by
            ' btnSaveCache_Click); ReDim without Preserve empties it before an optional reload
            ' from the saved cache file.
            ReDim CacheArr(CacheMaxVal, 2)

            If fnc_SyncOLrecords.ReuseCacheInformation = True Then
                Call ReadCacheFile(Me.cmbRuleName.Text, CacheArr)
            End If

            NotifyIcon1.Icon = My.Resources.anonymous_64_sync

            FileCount = Me.clbLogFiles.Items.Count
            myTaskbar = Nothing

            ' running on windows7 or above
            If TaskbarManager.IsPlatformSupported Then
                myTaskbar = TaskbarManager.Instance
                myTaskbar.SetProgressState(TaskbarProgressBarState.Normal)
            End If

            iconSpin = My.Resources.Timer
            iconSync = My.Resources.sync

            ' The overlay shows the timer icon when the sync timer drives this run, otherwise the
            ' sync icon; the overlay is removed again after the loop.
            If TaskbarManager.IsPlatformSupported And timSync.Enabled = True Then
                Call TaskbarManager.Instance.SetOverlayIcon(Me.Handle, iconSpin, "Start/Stop Timer.")
            ElseIf TaskbarManager.IsPlatformSupported Then
                Call TaskbarManager.Instance.SetOverlayIcon(Me.Handle, iconSync, "Run log file anonymization.")
            End If

            For i = 0 To CType(Me.clbLogFiles.Items.Count - 1, Int16) Step 1

                ' running on windows7 or above
                If TaskbarManager.IsPlatformSupported Then
                    ' The taskbar counts every listed file, checked or not, so it reaches the end
                    ' even when only some files are processed.
                    Call myTaskbar.SetProgressValue(i, FileCount)
                End If

                ' Clearing CacheArr per file gives each file its own value mapping instead of one
                ' shared across the whole run.
                If fnc_SyncOLrecords.UseSeparateLogMaskingLogic = True Then
                    ReDim CacheArr(CacheMaxVal, 2)
                End If

                ' A file is processed when it is checked, or for every file when RuleFilesOnly is
                ' False.
                If Me.clbLogFiles.GetItemChecked(i) = True Or RuleFilesOnly = False Then

                    '########## Multi-Threading is NOT used and NOT possible ##########

                    LogFileStreamReader = My.Computer.FileSystem.OpenTextFileReader(Me.clbLogFiles.Items.Item(i))
                    LogFileStreamReaderContentData = LogFileStreamReader.ReadToEnd
                    ' The whole file is now in memory, so the backup step below may move the
                    ' source file away without affecting the anonymization.
                    LogFileStreamReader.Close()

                    If fnc_SyncOLrecords.BackupLogFiles = True Then
                        If System.IO.File.Exists(Me.clbLogFiles.Items.Item(i)) Then
                            BoxFileName = System.IO.Path.GetFileName(Me.clbLogFiles.Items.Item(i))
                            ' The backup path swaps the log folder prefix for the backup folder;
                            ' removing the file name then leaves the directory to create before
                            ' the move.
                            DetFileName = Replace(Me.clbLogFiles.Items.Item(i), Me.txtLogFileFolder.Text, Me.txtBackupLogFileFolder.Text)
                            DetFileName_notExist = Replace(DetFileName, BoxFileName, "")
                            'Create all missing folders
                            If Not System.IO.Directory.Exists(DetFileName_notExist) Then
                                System.IO.Directory.CreateDirectory(DetFileName_notExist)
                            End If
                            If System.IO.File.Exists(DetFileName) Then
                                System.IO.File.Delete(DetFileName)
                            End If
                            'Move the file(s)
                            System.IO.File.Move(Me.clbLogFiles.Items.Item(i), DetFileName)
                        End If
                    End If

                    If LogFileStreamReaderContentData.Length > 19500000000 Then
                        fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message6", Culture.CultureInfo)
                        Call WriteStatus(msg, False)
                        Exit For
                    End If

                    ' Select the lines of the current processed element of the loop
                    Me.clbLogFiles.SetSelected(i, True)
                    ' For the item C:\logs\a\b.log with log folder C:\logs, the name becomes b.log
                    ' and the subfolder \a\ after both prefix and name are removed.
                    LogFileFilename = Mid(Me.clbLogFiles.Items.Item(i), InStrRev(Me.clbLogFiles.Items.Item(i), System.IO.Path.DirectorySeparatorChar) + 1)
                    LogFileSubFolder = Replace(Me.clbLogFiles.Items.Item(i), Me.txtLogFileFolder.Text, "")
                    LogFileSubFolder = Replace(LogFileSubFolder, LogFileFilename, "")
                    fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message3", Culture.CultureInfo) 'DEBUG
                    WriteStatus(fnc_SyncOLrecords.msg & " " & i + 1 & "/" & Me.clbLogFiles.Items.Count & " - " & LogFileFilename, False) 'DEBUG
                    Application.DoEvents()
                    RuleIndex = 1
                    ' Each rule line has the form pattern ~|~ replacement; parsing stops at the
                    ' first line without the separator or when the array is full, and slot 0 stays
                    ' unused so rule z matches list item z-1.
                    For Each L As String In clbRuleLines.Items
                        If InStr(L, "~|~") = 0 Then
                            Exit For
                        End If
                        If RuleIndex > UBound(RegexString) Then
                            Exit For
                        End If
                        ' For "ab ~|~ X" the separator starts at 4, so Left takes "ab " and Mid
                        ' from 7 takes " X", which trim to "ab" and "X".
                        RegexString(RuleIndex) = Strings.Left(L, InStr(L, "~|~") - 1).Trim
                        RegexStringReplaceValue(RuleIndex) = Mid(L, InStr(L, "~|~") + 3).Trim
                        RuleIndex += 1
                    Next
                    fnc_SyncOLrecords.SuchKeyValue = New String(400) {}

                    'Which rule lines are selected and need to be read from the cache file
                    RLcount = 0
                    ' RLcount is the number of leading non-empty patterns and serves as the
                    ' progress bar maximum, so z never exceeds it in the loop below.
                    For z = 1 To UBound(RegexString)
                        If RegexString(z) = Nothing OrElse RegexString(z).Length = 0 Then
                            'Do nothing
                            Exit For
                        End If
                        RLcount += 1
                    Next

                    ' Rules are applied one after another to the same string, so a later pattern
                    ' sees the text already replaced by earlier ones.
                    For z = 1 To UBound(RegexString)
                        Dim ErrorMessage As String
                        ErrorMessage = String.Empty

                        If RegexString(z) = Nothing OrElse RegexString(z).Length = 0 Then
                            'Do nothing
                            Exit For
                        End If

                        ' An invalid pattern is reported and logged but skipped, and the remaining
                        ' rules still run.
                        If IsValidRegex(RegexString(z), ErrorMessage) = False Then
                            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message36", Culture.CultureInfo)
                            WriteStatus(msg, False) 'DEBUG
                            Call StoreDebugInfoFile("Sub: btnStartLogFileAnonymization_Click - Message   : ", fnc_SyncOLrecords.msg, ErrorMessage)
                        Else
                            ToolStripProgressBar1.Maximum = RLcount
                            ToolStripProgressBar1.Value = z
                            Application.DoEvents()
                            If RulesLevelOnly = True Then
                                ' With rule selection active a rule runs only if its list item is
                                ' checked and that item's text starts with the parsed pattern.
                                If Me.clbRuleLines.GetItemChecked(z - 1) = True And
                                   Strings.Left(CStr(clbRuleLines.Items(z - 1)), RegexString(z).Length) = RegexString(z) Then
                                    Call StoreDebugInfoFile("SUB: btnStartLogFileAnonymization_Click - ", "Regex Filter: " & RegexString(z), "Regex Replace Text: " & RegexStringReplaceValue(z))
                                    ReplaceStr(LogFileStreamReaderContentData, RegexString(z), Me.clbExclusionPhrases, ExclusionPhrasesOnly, CacheArr, Me.picDataEvaluation, RegexStringReplaceValue(z), fnc_SyncOLrecords.HashPassword)
                                End If
                            Else
                                Call StoreDebugInfoFile("SUB: btnStartLogFileAnonymization_Click - ", "Regex Filter: " & RegexString(z), "Regex Replace Text: " & RegexStringReplaceValue(z))
                                ReplaceStr(LogFileStreamReaderContentData, RegexString(z), Me.clbExclusionPhrases, ExclusionPhrasesOnly, CacheArr, Me.picDataEvaluation, RegexStringReplaceValue(z), fnc_SyncOLrecords.HashPassword)
                            End If
                        End If

                        'Display in live preview
                        Call open_PreviewLogFileData(Me.clbLogFiles.Items.Item(i), LogFileStreamReaderContentData)
                    Next

                    ' Determine the new filename based on the option value "DetermineLogFileNameAnonymized" = True or False
                    LogFileNew = mdl_OLFolderSync.DetermineLogFileNameAnonymized(Mid(Me.clbLogFiles.Items.Item(i), InStrRev(Me.clbLogFiles.Items.Item(i), System.IO.Path.DirectorySeparatorChar) + 1))
                    'Create all missing folders
                    If Not System.IO.Directory.Exists(Me.txtAnonymizedLogFileFolder.Text & LogFileSubFolder) Then
                        System.IO.Directory.CreateDirectory(Me.txtAnonymizedLogFileFolder.Text & LogFileSubFolder)
                    End If
                    ' Add the new directory to the log file name
                    LogFileNew = Me.txtAnonymizedLogFileFolder.Text & LogFileSubFolder & System.IO.Path.DirectorySeparatorChar & LogFileNew
                    ' The replacement dummy from the INI file is stripped from the whole text only
                    ' after all rules have run.
                    LogFileStreamReaderContentData = Replace(LogFileStreamReaderContentData, ReplaceDummy, "")
                    ' Encrypt file data
                    If fnc_SyncOLrecords.UseLogFileEncryption = True Then
                        ' For example, with the suffix _anon the file name x_anon.log becomes
                        ' x_anon_encrypted.log.
                        LogFileNew = Replace(LogFileNew, fnc_SyncOLrecords.LogFileNameAnonymizedSuffix & ".", fnc_SyncOLrecords.LogFileNameAnonymizedSuffix & "_encrypted.")
                        ' The Simple3Des result replaces the content, so the encrypted string is
                        ' what gets written.
                        Dim myEnc As New Simple3Des(LogFileEncryptPassword)
                        LogFileStreamReaderContentData = myEnc.EncryptData(LogFileStreamReaderContentData)
                    End If
                    ' Append is False, so an existing anonymized file of the same name is
                    ' overwritten.
                    LogFileStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(LogFileNew, False)
                    LogFileStreamWriter.WriteLine(LogFileStreamReaderContentData)
                    LogFileStreamWriter.Close()

                    ' When LicCheck is False, the run stops after writing the first processed file
                    ' and reports the message.
                    If fnc_SyncOLrecords.LicCheck = False Then
                        fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message38", Culture.CultureInfo)
                        ANstartTime = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message39", Culture.CultureInfo)
                        WriteStatus(msg & " - " & ANstartTime, False)
                        Call StoreDebugInfoFile("Sub: btnStartLogFileAnonymization_Click - Message   : ", fnc_SyncOLrecords.msg, ANstartTime)
                        Exit For
                    End If
                End If
            Next

            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetOverlayIcon(Me.Handle, Nothing, "")
            End If

            If TaskbarManager.IsPlatformSupported Then
                myTaskbar.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If

            LogFileZipName = String.Empty
            If fnc_SyncOLrecords.ZipAnonymizedFiles = True Then
                ' LogFileZipName stays empty when zipping is off, and UploadAnonymizedFiles
                ' receives it either way.
                LogFileZipName = CreateZippedAnonymizedFiles()
            End If

            fnc_SyncOLrecords.msg = UploadAnonymizedFiles(RuleFilesOnly, LogFileZipName)

            afterSend = Now
            ANstartTime = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message4", Culture.CultureInfo)
            ANendTime = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message5", Culture.CultureInfo)
            ' The status line shows the upload result followed by the run's start time and the
            ' time after the upload.
            WriteStatus(msg & " " & ANstartTime & " " & beforeZip & " / " & ANendTime & " " & afterSend, False)

            ' Delete the zip files right after the compression is completed
            If System.IO.File.Exists(ZipFileFolder & System.IO.Path.DirectorySeparatorChar & LogFileZipName) And chkUploadDeleteZipFile.Checked = True Then
                System.IO.File.Delete(ZipFileFolder & System.IO.Path.DirectorySeparatorChar & LogFileZipName)
            End If

            ' Saving the cache lets later runs read it back so the same values get the same
            ' replacements.
            If SaveCacheAutomatically = True Then
                ' Write the cache file to the local system for future executions to have a steady identification algorithm
                btnSaveCache_Click(sender, e)
            End If
            ' Reloading the log file list shows the folder's state after backups moved files away.
            btnReloadLogFileFolder_Click(sender, e)
            NotifyIcon1.Icon = My.Resources.anonymous_64_stop

        Catch ex As Exception
            StoreDebugInfoFile("Sub: StartLogFileAnonymization_InMemory - Message   : ", ex.Message)
            StoreDebugInfoFile("Sub: StartLogFileAnonymization_InMemory - Source    : ", ex.Source)
            StoreDebugInfoFile("Sub: StartLogFileAnonymization_InMemory - StackTrace: ", ex.StackTrace)
        End Try
        ToolStripProgressBar1.Value = 0

        Call SetHourglass(False)

    End Sub

    ''' <summary>
    ''' Does nothing unless both live preview flags are set; it opens the preview form on first use
    ''' and configures it for text or HTML mode.
    ''' </summary>
    Sub open_PreviewLogFileData(LogFilename As String, LogFileData As String)

        If fnc_SyncOLrecords.LivePreviewLogFiles = True And fnc_SyncOLrecords.LivePreviewLogFilesToggle = True Then

            ' The default form instance is set up only when it is not already open, so later calls
            ' just update its content.
            If Not Application.OpenForms().OfType(Of frm_LiveTextPreview).Any Then
                If cmbLivePreviewFormat.Text = "Text" Then
                    frm_LiveTextPreview.txtTextPreview.Visible = True
                    frm_LiveTextPreview.webTextPreview.Visible = False
                    frm_LiveTextPreview.btnInc.Enabled = True
                    frm_LiveTextPreview.btnDec.Enabled = True
                    frm_LiveTextPreview.btnNull.Enabled = True
                Else
                    frm_LiveTextPreview.txtTextPreview.Visible = False
                    frm_LiveTextPreview.webTextPreview.Visible = True
                    frm_LiveTextPreview.btnInc.Enabled = False
                    frm_LiveTextPreview.btnDec.Enabled = False
                    frm_LiveTextPreview.btnNull.Enabled = False
                End If
                frm_LiveTextPreview.Show()
            End If

            If cmbLivePreviewFormat.Text = "Text" Then
                ' In Text mode LogFileData is overwritten here, so only the file name line is
                ' appended, not the log content.
                LogFileData = "Log filename: " & LogFilename & vbCrLf
                frm_LiveTextPreview.txtTextPreview.Text += LogFileData
                frm_LiveTextPreview.txtTextPreview.SelectionStart = frm_LiveTextPreview.txtTextPreview.Text.Length
                frm_LiveTextPreview.txtTextPreview.SelectedText = Environment.NewLine
                frm_LiveTextPreview.txtTextPreview.Focus()
            ElseIf cmbLivePreviewFormat.Text = "HTML" Then
                ' Loading a blank page and pumping events gives the browser a Document with a Body
                ' before InnerHtml is set.
                frm_LiveTextPreview.webTextPreview.Navigate("about:blank")
                Call FA_DoEvents()
                ' The log text is HTML-encoded so markup-like characters in the log show as text.
                LogFileData = Web.HttpUtility.HtmlEncode(LogFileData)
                Dim html As String = "<h1>Log filename: " & LogFilename & "</h1>" & vbCrLf & "<p><code><font color=green>" & LogFileData & "</code></p>"
                frm_LiveTextPreview.webTextPreview.Document.Body.InnerHtml = html
            End If
            Call FA_DoEvents()
        End If

    End Sub
    Sub close_PreviewLogFileData()
        If Application.OpenForms().OfType(Of frm_LiveTextPreview).Any Then
            frm_LiveTextPreview.Close()
        End If
    End Sub

    ''' <summary>
    ''' Building a regex from an invalid pattern throws ArgumentException, so matching against an
    ''' empty string is enough to test it; errorMessage carries the parser's text back.
    ''' </summary>
    Private Function IsValidRegex(regex As String, ByRef errorMessage As String) As Boolean
        Dim isValid As Boolean = True
        errorMessage = String.Empty

        Try
            System.Text.RegularExpressions.Regex.Match("", regex)
        Catch ex As ArgumentException
            errorMessage = ex.Message
            isValid = False
        End Try
        Return isValid
    End Function

    ''' <summary>
    ''' Writes CacheArr as a text file: a header block, then one "match ~|~ replacement ~|~ index"
    ''' line per row.
    ''' </summary>
    Private Sub btnSaveCache_Click(sender As Object, e As EventArgs) Handles btnSaveCache.Click

        Dim i As Int16
        Dim FileName As String

        Dim SchlüsselFiele As Int16

        ' New File Name
        FileName = mdl_OLFolderSync.DetermineCacheFilename(Me.cmbRuleName.Text)
        ' CreateDirectory does nothing when the folder already exists, so it can run before every
        ' save.
        System.IO.Directory.CreateDirectory(CacheFileFolder)

        ' FreeFile returns an unused file number for the FileOpen, PrintLine and FileClose calls
        ' that follow.
        SchlüsselFiele = FreeFile()

        FileOpen(SchlüsselFiele, CacheFileFolder & System.IO.Path.DirectorySeparatorChar & FileName, OpenMode.Output)

        ' Write to the file to track changes
        PrintLine(SchlüsselFiele, "Rule Name: " & Me.cmbRuleName.Text)
        PrintLine(SchlüsselFiele, "Date/Time: " & DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss"))
        PrintLine(SchlüsselFiele, "Header String:")
        PrintLine(SchlüsselFiele, "Match String ~|~ Replacement String ~|~ Replacement Index")
        PrintLine(SchlüsselFiele, "=========================================================")
        PrintLine(SchlüsselFiele, "Cached Value Strings:")
        For i = 0 To UBound(CacheArr) Step 1
            ' Rows are filled from the top, so the first row with an empty replacement ends the
            ' data.
            If CacheArr(i, 1) = String.Empty Then
                Exit For
            Else
                ' Carriage returns and one leading space are removed from the match text so a
                ' saved line stays on one line and reads back without the extra space.
                CacheArr(i, 0) = Replace(CacheArr(i, 0), vbCr, "")
                If Strings.Left(CacheArr(i, 0), 1) = " " Then
                    CacheArr(i, 0) = Mid(CacheArr(i, 0), 2)
                End If
                PrintLine(SchlüsselFiele, CacheArr(i, 0) & " ~|~ " & CacheArr(i, 1) & " ~|~ " & CacheArr(i, 2))
            End If
        Next

        FileClose(SchlüsselFiele)

        ' Runs only after FileClose, so the cache file is complete when it is checked.
        PreCheckCacheFile(1, Me.cmbRuleName.Text, Me.btnClearCacheData)

    End Sub

#End Region

    Private Sub btnAbout_Click(sender As Object, e As EventArgs) Handles btnAbout.Click

        Dim info As New AssemblyInfo
        Dim txtData As String
        Dim tmpfilename As String = String.Empty

        btAboutBox.lblTitle.Text = info.Product
        btAboutBox.lblJobDescr.Text = info.Description
        btAboutBox.lblTitle2.Text = "for Windows 10, 11"
        btAboutBox.lblVersion.Text = info.Version
        btAboutBox.lblBT.Text = info.Copyright
        btAboutBox.lblWWW.Text = "https://www.prinedex.example"
        btAboutBox.lblINIFileName.Text = fnc_SyncOLrecords.HOMEPath & System.IO.Path.DirectorySeparatorChar & "Licence.INI"
        btAboutBox.lblRegTitle.Text = "melleLio"

        ' The licence text shown comes from Licence.INI in the home path, with a fixed message
        ' when that file is missing.
        tmpfilename = fnc_SyncOLrecords.HOMEPath & System.IO.Path.DirectorySeparatorChar & "Licence.INI"
        If System.IO.File.Exists(tmpfilename) Then
            ' Using disposes the reader even if reading fails.
            Using sr As New System.IO.StreamReader(tmpfilename)
                txtData = sr.ReadToEnd
                sr.Close()
                btAboutBox.txtLicence.Text = txtData
            End Using
        Else
            btAboutBox.txtLicence.Text = "Licence file not found."
        End If

        btAboutBox.Visible = True
        btAboutBox.Show()

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        Dim mySM As New cls_SelfmadeClass
        Dim Culture As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
        Dim Answer As Microsoft.VisualBasic.MsgBoxResult
        Dim MsgCapt As String

        ' Only save window size when it is in normal mode
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            ' Save window size
            mySM.PutKeyInSYSDirect("General", "WindowX", Me.Width.ToString, IniFileName)
            mySM.PutKeyInSYSDirect("General", "WindowY", Me.Height.ToString, IniFileName)
        End If

        ' Stopping the Sync-Timer
        If Me.picSpin.Visible = True Then
            Call btnStartStopTimer_Click(sender, e)
        End If

        ' Both settings handlers run only on a Yes answer, so a No discards the unsaved changes.
        If SomethingHasChanged = True Then
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message45", Culture.CultureInfo)
            MsgCapt = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message46", Culture.CultureInfo)
            'Save the Settings before you exit
            Answer = MsgBox(fnc_SyncOLrecords.msg, MsgBoxStyle.YesNo, MsgCapt)
            If Answer = vbYes Then
                Call btnSaveSettings_Click(sender, e)
                Call btnSaveUploadSettings_Click(sender, e)
            End If
        End If
        ' Environment.Exit ends the process at once, so every save has to finish before this line.
        ' The form and the tray icon are disposed first: under Mono the finalizers of its controls fail once Exit has
        ' closed the display, and the tray icon's hung the exit (Mono's NotifyIcon does not join the form's components).
        NotifyIcon1.Dispose()
        Me.Dispose()
        Environment.Exit(0)
        End

    End Sub

End Class
