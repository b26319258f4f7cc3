' Event handlers on the anonymizer form manage the exclusion-phrase list and the log-file list,
' and refresh the settings controls from the INI file. They share form-level state: msg for status
' text, SuchKeyValue as the buffer for INI reads, IniFileName, LastUsedLogFileExtension and
' CacheFileFolder. Choosing a phrase set saves its name, checks the rule file, and then fills the
' checked list box. Reloading lists the files and writes a localized status. A tab change re-reads
' each General key in turn; each read overwrites SuchKeyValue before index 1 is used, so every
' read must stay directly before its assignment.
Imports WinSCP
Imports Crypto = btEncryptionClassLibrary.clsEncryption
Imports Renci.SshNet
Imports System.Security.Cryptography
Imports System.IO
Imports System.Net.Mail
Imports System.IO.Compression
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Net.Sockets


Partial Public Class frm_LogFileAnonymizer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever the phrase combo's selection changes. An empty name clears the exclusion list,
    ''' and a non-empty name is saved and then loaded only if its rule file passes the check.
    ''' </summary>
    Private Sub cmbPhrasesName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPhrasesName.SelectedIndexChanged

        Dim [myClass] As New cls_SelfmadeClass
        Dim CultureInfoItem As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem

        If cmbPhrasesName.Text.Length > 0 Then
            ' store the last used replacement file
            With [myClass]
                ' The name is written to the INI before validation, so an invalid name is still
                ' stored as LastUsedPhrase.
                .PutKeyInSYSDirect("General", "LastUsedPhrase", cmbPhrasesName.Text, IniFileName)
            End With
            ' Validation looks in the rule file's "Phrases" section for "Phrase" entries; only a
            ' passing file reaches FeedExclusionBox, so clbExclusionPhrases is never filled from a
            ' failed file.
            If mdl_OLFolderSync.CheckRulefileValidity(cmbPhrasesName.Text, "Phrases", "Phrase") Then
                mdl_OLFolderSync.FeedExclusionBox(cmbPhrasesName.Text, clbExclusionPhrases)
            Else
                ' Blanking the combo text removes the rejected name from view; the localized
                ' Message25 then goes to the status line.
                cmbPhrasesName.Text = String.Empty
                msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message25", CultureInfoItem.CultureInfo)
                Call mdl_Selfmade.WriteStatus(msg, False)
            End If

        Else
            ' With no name selected, the list is emptied so phrases from an earlier selection
            ' don't stay checked.
            clbExclusionPhrases.Items.Clear()
        End If
    End Sub

    Private Sub btnExclSetChecks_Click(sender As Object, e As EventArgs) Handles btnExclSetChecks.Click
        ' The shared helper sets every item's check when passed True; the clear button passes
        ' False.
        SetClearCheckedListBox(clbExclusionPhrases, True)
    End Sub

    Private Sub btnExclClearChecks_Click(sender As Object, e As EventArgs) Handles btnExclClearChecks.Click
        SetClearCheckedListBox(clbExclusionPhrases, False)
    End Sub

    Private Sub btnReloadLogFileFolder_Click(sender As Object, e As EventArgs) Handles btnReloadLogFileFolder.Click

        Dim CultureInfoItem As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
        Dim occurence As Boolean

        ' The status line is blanked first so an old message isn't shown while ListLogFiles runs
        ' and drives the progress bar.
        Call mdl_Selfmade.WriteStatus(String.Empty, False)
        occurence = mdl_OLFolderSync.ListLogFiles(txtLogFileFolder.Text, clbLogFiles, ToolStripProgressBar1)

        If occurence = False Then
            ' A False result means no files were listed; the message appends the last used
            ' extension after a space, e.g. Message23 text followed by " log" when
            ' LastUsedLogFileExtension is "log".
            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message23", CultureInfoItem.CultureInfo) & " " & LastUsedLogFileExtension
        Else
            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message2", CultureInfoItem.CultureInfo)
        End If


        Call mdl_Selfmade.WriteStatus(msg, False)
    End Sub

    ''' <summary>
    ''' Fires on every tab switch and reloads all stored settings into the controls, so any edits
    ''' not yet written to the INI are replaced by the saved values.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim [myClass] As New cls_SelfmadeClass
        Dim myCrypto As New Crypto


        ' One Try covers every read, so the first failing conversion stops the reload; controls
        ' after that point keep their earlier values and only the error is logged.
        Try
            [myClass].SucheKeyInSYSDirect("General", "IgnoreCaseSensitive", SuchKeyValue, IniFileName)
            ' SuchKeyValue(1) holds the stored text and is converted implicitly: "True"/"False"
            ' and numeric strings such as "1"/"0" become Booleans, while other text throws and
            ' ends the reload.
            chkIgnoreCaseSensitive.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "SplitLogFile", SuchKeyValue, IniFileName)
            chkSplitLogFile.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "SplitLogFileSize", SuchKeyValue, IniFileName)
            txtSplitLogFileSize.Text = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "LogFileUploadLimit", SuchKeyValue, IniFileName)
            txtLogFileUploadLimit.Text = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "UseReplacementIndexing", SuchKeyValue, IniFileName)
            chkUseReplacementIndexing.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "PreventNestedReplacement", SuchKeyValue, IniFileName)
            chkPreventNestedReplacement.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "UseExclusionList", SuchKeyValue, IniFileName)
            chkUseExclusionList.Checked = SuchKeyValue(1)

            [myClass].SucheKeyInSYSDirect("General", "TimerInUse", SuchKeyValue, IniFileName)
            chkUseTimer.Checked = SuchKeyValue(1)

            [myClass].SucheKeyInSYSDirect("General", "LoadLogFilesAtStartup", SuchKeyValue, IniFileName)
            chkLoadLogFilesAtStartup.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "UseSeparateLogMaskingLogic", SuchKeyValue, IniFileName)
            chkUseSeparateLogMaskingLogic.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "ObfuscateMethod", SuchKeyValue, IniFileName)
            cmbObfuscateMethod.Text = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "HashPassword", SuchKeyValue, IniFileName)
            ' The hash password goes through base64DecodeCheck, whereas the encryption password
            ' below uses base64Decode, so the two stored values are decoded by different routines.
            txtHashPassword.Text = myCrypto.base64DecodeCheck(SuchKeyValue(1))
            [myClass].SucheKeyInSYSDirect("General", "HashMethod", SuchKeyValue, IniFileName)
            cmbHashMethod.Text = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "UseLogFileEncryption", SuchKeyValue, IniFileName)
            chkLogFileEncryption.Checked = SuchKeyValue(1)
            ' The password box and its show button are enabled here to match the stored flag,
            ' because the flag is set in code rather than by the user.
            If chkLogFileEncryption.Checked = True Then
                txtLogFileEncryptionPassword.Enabled = True
                btnLogFileEncryptPasswordShow.Enabled = True
            Else
                txtLogFileEncryptionPassword.Enabled = False
                btnLogFileEncryptPasswordShow.Enabled = False
            End If
            ' The encryption password is loaded even when encryption is off, so the disabled box
            ' still holds the saved value.
            [myClass].SucheKeyInSYSDirect("General", "LogFileEncryptPassword", SuchKeyValue, IniFileName)
            txtLogFileEncryptionPassword.Text = myCrypto.base64Decode(SuchKeyValue(1))

            [myClass].SucheKeyInSYSDirect("General", "ChartDisplayRealValues", SuchKeyValue, IniFileName)
            ' Each radio button has its own INI key, and the two are assigned one after the other
            ' from separate reads.
            rdbRealValues.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "ChartDisplayAnonymizedValues", SuchKeyValue, IniFileName)
            rdbAnonymizedValues.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "ZipAnonymizedFiles", SuchKeyValue, IniFileName)
            chkZipAnonymizedFiles.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "ZipFileFolder", SuchKeyValue, IniFileName)
            ' The stored ZIP folder passes through RemoveAppPath before it is shown in the text
            ' box.
            txtZIPfolder.Text = mdl_Selfmade.RemoveAppPath(SuchKeyValue(1))
            [myClass].SucheKeyInSYSDirect("General", "ZipCompressionLevel", SuchKeyValue, IniFileName)
            cmbZipCompressionLevel.Text = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "ScanSubFolder", SuchKeyValue, IniFileName)
            chkReadSubFolder.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "BackupLogFiles", SuchKeyValue, IniFileName)
            chkBackupLogFiles.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "LivePreviewLogFiles", SuchKeyValue, IniFileName)
            chkLivePreviewLogFiles.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "LivePreviewFormat", SuchKeyValue, IniFileName)
            cmbLivePreviewFormat.Text = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "IgnoreSpecificFileTypes", SuchKeyValue, IniFileName)
            txtIgnoreSpecificFileTypes.Text = SuchKeyValue(1)

            [myClass].SucheKeyInSYSDirect("General", "SaveCacheAutomatically", SuchKeyValue, IniFileName)
            chkSaveCacheAuto.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "ReuseCacheInformation", SuchKeyValue, IniFileName)
            chkReuseCacheInfo.Checked = SuchKeyValue(1)

            [myClass].SucheKeyInSYSDirect("General", "CacheFileFolder", SuchKeyValue, IniFileName)
            ' Unlike the other keys, the cache folder goes into the form-level CacheFileFolder
            ' field rather than a control, so other code on the form sees the value read here.
            CacheFileFolder = mdl_Selfmade.RemoveAppPath(SuchKeyValue(1))
            [myClass].SucheKeyInSYSDirect("General", "ShowBalloonInfo", SuchKeyValue, IniFileName)
            chkShowBalloonInfo.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "LastUsedLogFileExtension", SuchKeyValue, IniFileName)
            cmbLogFileExtension.Text = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "LogFileNameAnonymizedSuffix", SuchKeyValue, IniFileName)
            txtLogFilenameAnonymizedSuffix.Text = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "ReadLogFileLineByLine", SuchKeyValue, IniFileName)
            chkReadLogFileLineByLine.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "DecompressLogArchives", SuchKeyValue, IniFileName)
            chkDecompressLogArchives.Checked = SuchKeyValue(1)
            [myClass].SucheKeyInSYSDirect("General", "DecompressLogArchiveFormat", SuchKeyValue, IniFileName)
            cmbDecompressLogArchiveFormat.Text = SuchKeyValue(1)


        Catch ex As Exception
            ' Message, source and stack trace are written as three separate debug entries.
            mdl_Logging.StoreDebugInfoFile("Sub: TabControl1_SelectedIndexChanged - Message   : ", ex.Message, "", "", "", "")
            mdl_Logging.StoreDebugInfoFile("Sub: TabControl1_SelectedIndexChanged - Source    : ", ex.Source, "", "", "", "")
            mdl_Logging.StoreDebugInfoFile("Sub: TabControl1_SelectedIndexChanged - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

End Class
