' Handles the anonymizer form's interactive events: keyboard shortcuts, minimizing, language
' switching, folder drag-and-drop, rule selection and starting the anonymization run. Most
' handlers read the selected culture from cmbLanguage to fetch localized text from
' cls_FormLanguageSwitchSingleton, and report it through WriteStatus using the shared form-level
' msg variable. The log, anonymized and backup folder boxes write their text to the INI file on
' each change, so a browsed or dropped folder is stored at once. Choosing a rule fills
' clbRuleLines, and starting a run calls either the line-by-line or the in-memory routine
' depending on ReadLogFileLineByLine.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports btLogging
Imports btRegistyHandler
Partial Public Class frm_LogFileAnonymizer
    Inherits System.Windows.Forms.Form

    Private Sub frm_LogFileAnonymizer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Try
            If e.Alt AndAlso e.KeyCode = Keys.C Then
                ' Alt+C runs a command that changes to HOMEPath; the /d switch also changes the
                ' drive, not just the directory.
                RunCommandCom("cd /d " + HOMEPath, "", True)
            ElseIf e.Alt AndAlso e.KeyCode = Keys.P Then
                ' The permission shortcut does nothing when running in the development
                ' environment.
                If DevEnviron Then Exit Sub
                ' FP is the startup path cut just before the "\BIN" segment, e.g.
                ' "C:\melleLio\BIN\Release" gives InStr 12, so Left takes 11 characters,
                ' "C:\melleLio".
                Dim FP = Strings.Left(GetStartupPath, InStr(GetStartupPath, Path.DirectorySeparatorChar & "BIN") - 1)
                ' KP is the per-machine data folder CommonApplicationData\CompanyName\ProductName.
                Dim KP = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & Path.DirectorySeparatorChar & Application.CompanyName & Path.DirectorySeparatorChar & Application.ProductName


                ' ICACLS grants the current user full control inherited by files (OI) and
                ' subfolders (CI); /GRANT:r replaces that user's explicit grants, /T recurses and
                ' /C continues past errors.
                RunCommandCom("ICACLS """ & FP & """ /INHERITANCE:e /GRANT:r """ & Environment.UserName & ":(OI)(CI)F"" /T /C", "", True)
                RunCommandCom("ICACLS """ & KP & """ /INHERITANCE:e /GRANT:r """ & Environment.UserName & ":(OI)(CI)F"" /T /C", "", True)
                msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message37", li.CultureInfo)
                WriteStatus(msg, False)
            End If
        Catch ex As Exception
            ' Failures are only logged as message, source and stack trace, then swallowed, so the
            ' key press never crashes the form.
            StoreDebugInfoFile("Sub: frm_LogFileAnonymizer_KeyDown - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: frm_LogFileAnonymizer_KeyDown - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: frm_LogFileAnonymizer_KeyDown - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    Private Sub frm_LogFileAnonymizer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window goes through the same path as the Exit button, passing the
        ' FormClosingEventArgs on as plain EventArgs.
        btnExit_Click(sender, e)
    End Sub

    Private Sub frm_LogFileAnonymizer_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Minimizing hides the window and removes its taskbar button instead of leaving it
        ' minimized.
        If FormWindowState.Minimized = Me.WindowState Then
            Me.ShowInTaskbar = False
            Me.Hide()
        End If
        ' Controls are rescaled by rs only when UseVisualFormResizer is set, on every resize
        ' including the minimize above.
        If UseVisualFormResizer Then rs.ResizeAllControls(Me)
    End Sub

    Sub PrintHelp()
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)

        ' Builds the localized command-line help: a usage template, a concrete example, then one
        ' description per switch, all shown in one message box.
        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message17", li.CultureInfo) & vbCrLf
        msg = msg & ".\melleLio.exe -LogFileFolder=<LOGFILEANALYZER_HOME>\logs -AnonymizedLogFileFolder=<LOGFILEANALYZER_HOME>\anonymized -RuleName=<RULE_NAME> -PhrasesName=<PHRASE_NAME>" & vbCrLf
        msg = msg & cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message18", li.CultureInfo) & vbCrLf
        msg = msg & ".\melleLio.exe -LogFileFolder=C:\melleLio\logs -AnonymizedLogFileFolder=C:\melleLio\anonymized -RuleName=AnyApp.ini -PhrasesName=ExclusionPhrases.ini" & vbCrLf & vbCrLf
        msg = msg & "-LogFileFolder --- " & cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message19", li.CultureInfo) & vbCrLf
        msg = msg & "-AnonymizedLogFileFolder --- " & cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message20", li.CultureInfo) & vbCrLf
        msg = msg & "-RuleName --- " & cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message21", li.CultureInfo) & vbCrLf
        msg = msg & "-PhrasesName --- " & cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message22", li.CultureInfo) & vbCrLf
        MsgBox(msg)
    End Sub

    Private Sub btnApplyLanguage_Click(sender As Object, e As EventArgs) Handles btnApplyLanguage.Click
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)

        ' Relabels the form's controls first, then LoadMenuText refreshes menu captions; DoEvents
        ' lets the new texts repaint before the setting is saved.
        cls_FormLanguageSwitchSingleton.Instance.ChangeLanguage(Me, li.CultureInfo)
        LoadMenuText()
        Application.DoEvents()

        Dim cls As New cls_SelfmadeClass
        ' The combo's display text, not the culture name, is stored as General/Language.
        cls.PutKeyInSYSDirect("General", "Language", cmbLanguage.Text, IniFileName)
    End Sub

    Sub ControlEffects(e As DragEventArgs)
        ' Only file-system drops get the Copy effect; any other data leaves the effect unchanged.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Sub PlaceFilename(e As DragEventArgs, txt As TextBox)
        Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' When several items are dropped, only the first is used.
        txt.Text = files(0)
    End Sub

    ''' <summary>
    ''' txt is typed Object, so Text and Name are resolved at run time on whatever control raised
    ''' the drop.
    ''' </summary>
    Sub PlaceFoldername(e As DragEventArgs, txt As Object)
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim rc As Boolean
        Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' Setting Text raises that box's TextChanged handler, which saves the folder to the INI
        ' file.
        txt.Text = files(0)

        WriteStatus("", False)
        ' Only a drop on the log folder box lists its files into clbLogFiles; a False result
        ' reports Message23 with LastUsedLogFileExtension appended.
        If txt.Name = "txtLogFileFolder" Then
            rc = ListLogFiles(files(0), clbLogFiles, ToolStripProgressBar1)
            If rc = False Then
                msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message23", li.CultureInfo) & " " & LastUsedLogFileExtension
                WriteStatus(msg, False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' All four folder boxes share the same DragEnter and DragDrop helpers.
    ''' </summary>
    Private Sub txtLogFileFolder_DragDrop(sender As Object, e As DragEventArgs) Handles txtLogFileFolder.DragDrop
        PlaceFoldername(e, sender)
    End Sub

    Private Sub txtLogFileFolder_DragEnter(sender As Object, e As DragEventArgs) Handles txtLogFileFolder.DragEnter
        ControlEffects(e)
    End Sub

    Private Sub txtAnonymizedLogFileFolder_DragDrop(sender As Object, e As DragEventArgs) Handles txtAnonymizedLogFileFolder.DragDrop
        PlaceFoldername(e, sender)
    End Sub

    Private Sub txtAnonymizedLogFileFolder_DragEnter(sender As Object, e As DragEventArgs) Handles txtAnonymizedLogFileFolder.DragEnter
        ControlEffects(e)
    End Sub

    Private Sub txtBackupLogFileFolder_DragDrop(sender As Object, e As DragEventArgs) Handles txtBackupLogFileFolder.DragDrop
        PlaceFoldername(e, sender)
    End Sub

    Private Sub txtBackupLogFileFolder_DragEnter(sender As Object, e As DragEventArgs) Handles txtBackupLogFileFolder.DragEnter
        ControlEffects(e)
    End Sub

    Private Sub txtZIPfolder_DragDrop(sender As Object, e As DragEventArgs) Handles txtZIPfolder.DragDrop
        PlaceFoldername(e, sender)
    End Sub

    Private Sub txtZIPfolder_DragEnter(sender As Object, e As DragEventArgs) Handles txtZIPfolder.DragEnter
        ControlEffects(e)
    End Sub

    Private Sub cmbRuleName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRuleName.SelectedIndexChanged
        Dim cls As New cls_SelfmadeClass
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)


        ' An empty selection clears the rule lines and saves nothing.
        If cmbRuleName.Text.Length > 0 Then
            ' The rule is saved as LastUsedRule before it is validated, so a rule that fails the
            ' check below is still stored.
            cls.PutKeyInSYSDirect("General", "LastUsedRule", cmbRuleName.Text, IniFileName)
            ' The suffix test ignores case: "AnyApp.ini" gives ".INI" and loads as an INI rule
            ' file; any other name is treated as a DLL rule.
            If Strings.Right(cmbRuleName.Text, 4).ToUpper = ".INI" Then
                btnEditRule.Enabled = True
                btnEditRuleDLL.Enabled = False
                ' The file must pass CheckRulefileValidity for the "Rules" section and "Rule" key
                ' before its lines are shown and its cache state checked.
                If CheckRulefileValidity(cmbRuleName.Text, "Rules", "Rule") Then
                    FeedRuleBox(cmbRuleName.Text, clbRuleLines)
                    PreCheckCacheFile(1, cmbRuleName.Text, btnClearCacheData)
                Else
                    cmbRuleName.Text = ""
                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message24", li.CultureInfo)
                    WriteStatus(msg, False)
                End If
            Else
                btnEditRule.Enabled = False
                btnEditRuleDLL.Enabled = True
                FeedRuleBoxDLL(cmbRuleName.Text, clbRuleLines, btnClearCacheData)
                ' A DLL rule that yields no lines is treated as invalid and the selection is
                ' reset.
                If clbRuleLines.Items.Count = 0 Then
                    cmbRuleName.Text = ""
                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message24", li.CultureInfo)
                    WriteStatus(msg, False)
                End If
            End If
        Else
            clbRuleLines.Items.Clear()
        End If
    End Sub

    Private Sub btnRuleSetChecks_Click(sender As Object, e As EventArgs) Handles btnRuleSetChecks.Click
        SetClearCheckedListBox(clbRuleLines, True)
    End Sub

    Private Sub btnRuleClearChecks_Click(sender As Object, e As EventArgs) Handles btnRuleClearChecks.Click
        SetClearCheckedListBox(clbRuleLines, False)
    End Sub

    Private Sub btnLoadData_Click(sender As Object, e As EventArgs) Handles btnLoadData.Click
        Dim fb As New FolderBrowserDialog
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim rc As Boolean

        ' The folder dialog opens at the application's startup folder.
        fb.SelectedPath = Application.StartupPath
        WriteStatus("", False)
        If DialogResult.OK = fb.ShowDialog() Then
            txtLogFileFolder.Text = fb.SelectedPath
            rc = ListLogFiles(txtLogFileFolder.Text, clbLogFiles, ToolStripProgressBar1)
            If rc = False Then
                msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message23", li.CultureInfo) & " " & LastUsedLogFileExtension
                WriteStatus(msg, False)
            End If
        End If
        ' The folder is logged even when the dialog is cancelled, recording whatever text the box
        ' already held.
        StoreDebugInfoFile("SUB: btnLoadData_Click - ", "Log File Folder: " & txtLogFileFolder.Text, "", "", "", "")
    End Sub

    Private Sub txtLogFileFolder_TextChanged(sender As Object, e As EventArgs) Handles txtLogFileFolder.TextChanged
        Dim cls As New cls_SelfmadeClass
        cls.PutKeyInSYSDirect("General", "LastLogFileFolder", txtLogFileFolder.Text, IniFileName)
    End Sub

    Private Sub txtAnonymizedLogFileFolder_TextChanged(sender As Object, e As EventArgs) Handles txtAnonymizedLogFileFolder.TextChanged
        Dim cls As New cls_SelfmadeClass
        cls.PutKeyInSYSDirect("General", "AnonymizedLogFileFolder", txtAnonymizedLogFileFolder.Text, IniFileName)
    End Sub

    Private Sub txtBackupLogFileFolder_TextChanged(sender As Object, e As EventArgs) Handles txtBackupLogFileFolder.TextChanged
        Dim cls As New cls_SelfmadeClass
        cls.PutKeyInSYSDirect("General", "BackupLogFileFolder", txtBackupLogFileFolder.Text, IniFileName)
    End Sub

    ''' <summary>
    ''' Both btnStartLogFileAnonymization and button1 start the same run.
    ''' </summary>
    Private Sub btnStartLogFileAnonymization_Click(sender As Object, e As EventArgs) Handles btnStartLogFileAnonymization.Click, button1.Click
        Dim li As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)

        ' LivePreviewLogFilesToggle is set before either routine runs.
        LivePreviewLogFilesToggle = True
        If ReadLogFileLineByLine Then
            StartLogFileAnonymization_LineByLine(sender, e)
        Else
            StartLogFileAnonymization_InMemory(sender, e)
        End If


        ' Message2 is shown after the chosen routine returns, whatever its outcome.
        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message2", li.CultureInfo)
        WriteStatus(msg, False)
    End Sub

End Class
