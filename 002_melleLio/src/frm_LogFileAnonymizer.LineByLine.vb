Imports System.Globalization
Imports System.IO
Imports Microsoft.WindowsAPICodePack.Taskbar

Partial Public Class frm_LogFileAnonymizer
    Inherits System.Windows.Forms.Form

    Private Sub StartLogFileAnonymization_LineByLine(sender As Object, e As EventArgs)

        Dim selfmadeClass As New cls_SelfmadeClass
        Dim CultureInfo As cls_CultureInfoDisplayItem = CType(cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim sourceFilterPath As String = String.Empty
        Dim ShortFileName As String = String.Empty
        Dim LogFileSubFolder As String = String.Empty
        Dim FilterLines(400) As String
        Dim ReplacementLines(400) As String

        Dim j As Short
        Dim i As Short
        Dim startTime As Date, finishTime As Date
        Dim StrErrorMessage As String
        Dim StrErrorMessage_English As String
        Dim RowCounter As Integer = 0
        Dim LogFileReadStreamReader As StreamReader
        Dim cntFilterLines As Integer = 0
        Dim FileLine As String = Nothing
        Dim ReplacementFileName As String
        Dim ZipAnonymizedFileName As String

        Dim onlyChecked As Boolean
        Dim UseEvaluation As Boolean
        Dim UseEvaluationExclusion As Boolean

        Dim counterTotal As Integer
        Dim myObject As Object = Nothing
        Dim iconTimer As Icon
        Dim iconSync As Icon
        Dim UploadSuccess As String

        SetHourglass(True)

        Try

            startTime = Now

            'Delete Zipped (Anonymized) Files
            DeleteZippedAnonymizedFiles()

            'Managing the Tabs --> Only visible if it will be used later on
            '--------------------------------------------------------------
            ManageTabs(TabControl1, tbpChart, True)

            'Log-Parameters
            '--------------------------------------------------------------
            'Get hold of Parameter Values:
            selfmadeClass.SucheKeyInSYSDirect("General", "RuleFilesFolder", SuchKeyValue, IniFileName)
            ' Index 1 of SuchKeyValue holds the value read for the requested key; the path is made
            ' relative to the application folder.
            sourceFilterPath = RemoveAppPath(SuchKeyValue(1))

            'Add Rule Name to File Filter Path
            '---------------------------------
            sourceFilterPath = sourceFilterPath & Path.DirectorySeparatorChar & cmbRuleName.Text

            'Determine Replacement Dummy
            '---------------------------
            selfmadeClass.SucheKeyInSYSDirect("General", "ReplacementDummy", SuchKeyValue, IniFileName)
            ReplacementFileName = SuchKeyValue(1)

            'Determine the compression level (used when creating the zip file)
            '-----------------------------------------------------------------
            selfmadeClass.SucheKeyInSYSDirect("General", "ZipCompressionLevel", SuchKeyValue, IniFileName)
            ZipCompressionLevel = SuchKeyValue(1)

            'Determine which checked listboxes have been totally selected or if single items have been selected
            '--------------------------------------------------------------------------------------------------
            onlyChecked = DetermineSeletedRules(clbLogFiles)
            UseEvaluation = DetermineSeletedRules(clbRuleLines)
            UseEvaluationExclusion = DetermineSeletedRules(clbExclusionPhrases)

            ReDim CacheArr(CacheMaxVal, 2)

            'Load Cache
            '----------
            If ReuseCacheInformation = True Then
                ' Loaded only after the ReDim above, which sizes CacheArr as (CacheMaxVal, 2);
                ' reading it first would let the ReDim wipe the loaded entries.
                ReadCacheFile(cmbRuleName.Text, CacheArr)
            End If

            'Set Start Icon for NotifyIcon
            NotifyIcon1.Icon = My.Resources.anonymous_64_sync

            'Change the state of the progress on the Taskbar button. 
            'Show Timer in TaskBar Status
            counterTotal = clbLogFiles.Items.Count
            If TaskbarManager.IsPlatformSupported Then
                ' myObject is typed Object, so the later progress calls are late-bound; it is only
                ' set, and only used, when the platform is supported.
                myObject = TaskbarManager.Instance
                myObject.SetProgressState(TaskbarProgressBarState.Normal)
            End If

            'Add Timer Icon to indicate that the program is running
            iconTimer = My.Resources.Timer
            iconSync = My.Resources.sync
            ' The timer overlay is shown while timSync is enabled, the sync overlay otherwise.
            If TaskbarManager.IsPlatformSupported And timSync.Enabled Then
                TaskbarManager.Instance.SetOverlayIcon(Me.Handle, iconTimer, "Start/Stop Timer.")
            ElseIf TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetOverlayIcon(Me.Handle, iconSync, "Run log file anonymization.")
            End If

            'Searching for each file within the file list of Log-Files
            'and masking it --> then saving it to the selected Output Folder
            '-------------------------------------------------------
            For j = 0 To clbLogFiles.Items.Count - 1

                ' ************************************************************************************
                ' * Check for TaskBar Gadget status and increase the shown value accordingly!
                ' ************************************************************************************
                If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
                    ' Call the SetProgressValue method of the TaskbarManager to set the progress bar value.
                    myObject.SetProgressValue(j, counterTotal)
                End If

                'Reset Cache Array because the 'rule file' has changed
                If UseSeparateLogMaskingLogic = True Then
                    ' ReDim without Preserve empties the cache on every file, including the first,
                    ' so with separate masking logic nothing loaded from the cache file is reused
                    ' and no replacement carries over from one file to the next.
                    ReDim CacheArr(CacheMaxVal, 2)
                End If


                '1. Get Selected Item from List
                '------------------------------
                If clbLogFiles.GetItemChecked(j) = True Or onlyChecked = False Then

                    ' ************************************************************************************
                    ' * Copy Log-File to Backup Folder (only if required by the user)
                    ' ************************************************************************************
                    If BackupLogFiles = True Then
                        If File.Exists(clbLogFiles.Items(j)) Then

                            Dim ShortFileNameBkp As String = Path.GetFileName(clbLogFiles.Items(j))
                            ' The backup path mirrors the source tree: with folder C:\Logs, backup
                            ' D:\Bkp and item C:\Logs\A\app.log the result is D:\Bkp\A\app.log.
                            Dim BackupLogFolder As String = Replace(clbLogFiles.Items(j), txtLogFileFolder.Text, txtBackupLogFileFolder.Text)
                            ' Removing the file name leaves the backup folder, e.g. D:\Bkp\A\,
                            ' which is created when missing.
                            Dim BackupFolder As String = Replace(BackupLogFolder, ShortFileNameBkp, "")

                            If Directory.Exists(BackupFolder) = False Then
                                Directory.CreateDirectory(BackupFolder)
                            End If

                            ' File.Copy without overwrite throws when the target exists, so an
                            ' older backup of the same file is deleted first.
                            If File.Exists(BackupLogFolder) Then File.Delete(BackupLogFolder)
                            File.Copy(CStr(clbLogFiles.Items(j)), BackupLogFolder)
                        End If
                    End If

                    'Mark Log-File in CheckBox
                    clbLogFiles.SetSelected(j, True)

                    'Create Short Filename
                    ShortFileName = Mid(clbLogFiles.Items(j), InStrRev(clbLogFiles.Items(j), Path.DirectorySeparatorChar) + 1)

                    'Create Suffix-Path
                    LogFileSubFolder = Replace(clbLogFiles.Items(j), txtLogFileFolder.Text, "")
                    ' LogFileSubFolder becomes the subfolder relative to the log folder:
                    ' C:\Logs\A\app.log with folder C:\Logs gives \A\, so the output keeps the
                    ' same tree.
                    LogFileSubFolder = Replace(LogFileSubFolder, ShortFileName, "")

                    msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message3", CultureInfo.CultureInfo)

                    ' The status reads, for example, "<message> 3/10 - app.log"; during masking
                    ' the row number is added, as in 3/10/125.
                    WriteStatus(msg & " " & CStr(j + 1) & "/" & clbLogFiles.Items.Count & " - " & ShortFileName)
                    Application.DoEvents()

                    'Copy Content of Rule Lines into Arrays
                    'FilterLines
                    'ReplacementLines

                    ' Slot 0 stays unused, so rule x is list item x - 1, as the filter loops below read them.
                    Dim x As Short = 1
                    ' Each rule item has the form "filter ~|~ replacement"; the first item without
                    ' the separator ends the scan, and later items are not read.
                    For Each element As String In clbRuleLines.Items
                        If InStr(element, "~|~") = 0 Then
                            Exit For
                        Else
                            ' For "abc ~|~ XYZ" the filter is "abc" and the replacement "XYZ",
                            ' both trimmed.
                            FilterLines(x) = Strings.Left(element, InStr(element, "~|~") - 1).Trim
                            ReplacementLines(x) = Mid(element, InStr(element, "~|~") + 3).Trim

                            ' FilterLines and ReplacementLines hold 401 entries (0 to 400); a
                            ' further rule item raises an exception that ends the run in the Catch
                            ' below.
                            x += 1
                        End If
                    Next

                    ' SuchKeyValue is reallocated with 401 empty entries before each file.
                    ReDim SuchKeyValue(400)

                    ZipAnonymizedFileName = DetermineLogFileNameAnonymized(Mid(clbLogFiles.Items(j), InStrRev(clbLogFiles.Items(j), Path.DirectorySeparatorChar) + 1))
                    ZipAnonymizedFileName = txtAnonymizedLogFileFolder.Text & LogFileSubFolder & Path.DirectorySeparatorChar & ZipAnonymizedFileName

                    'Determine Replacement-Lines --> how many rows will have to be checked and replaced
                    cntFilterLines = 0

                    ' Counting starts at index 1 and stops at the first empty filter; the result
                    ' is the progress bar maximum for each line.
                    For i = 1 To UBound(FilterLines)
                        If Len(FilterLines(i)) = 0 Then
                            Exit For
                        Else
                            cntFilterLines += 1

                        End If
                    Next

                    'Anonymizing File and writing Results to Anonymized Log-File
                    '-----------------------------------------------------------
                    LogFileReadStreamReader = My.Computer.FileSystem.OpenTextFileReader(clbLogFiles.Items(j))

                    RowCounter = 0

                    'Anonymized File Name AND Folder Creation if required
                    ZipAnonymizedFileName = DetermineLogFileNameAnonymized(Mid(clbLogFiles.Items(j), InStrRev(clbLogFiles.Items(j), Path.DirectorySeparatorChar) + 1))

                    'Create Final Anonymized Output Folder if necessary
                    If Directory.Exists(txtAnonymizedLogFileFolder.Text & LogFileSubFolder) = False Then
                        Directory.CreateDirectory(txtAnonymizedLogFileFolder.Text & LogFileSubFolder)
                    End If

                    'Create FullNameFileNameWithPathAnonymized 
                    'This name will be used to save the final anonymized log-file
                    ZipAnonymizedFileName = txtAnonymizedLogFileFolder.Text & LogFileSubFolder & Path.DirectorySeparatorChar & ZipAnonymizedFileName

                    ' The second pass cannot write to the file it is reading, so the cleaned lines
                    ' go to this .tmp file, which then replaces the first-pass output.
                    Dim TempAnonymizeFileName As String = ZipAnonymizedFileName & ".tmp"

                    Using WriteFile As StreamWriter = File.CreateText(ZipAnonymizedFileName)
                        Do While LogFileReadStreamReader.EndOfStream <> True
                            FileLine = LogFileReadStreamReader.ReadLine

                            RowCounter += 1

                            ' Update Progress Bar
                            WriteStatus(msg & " " & CStr(j + 1) & "/" & clbLogFiles.Items.Count & "/" & RowCounter.ToString & " - " & ShortFileName)
                            ' DoEvents runs once per line so the status stays current; pending UI
                            ' events, including clicks, are handled here too.
                            Application.DoEvents()

                            ' Filters are applied in list order to the same line, so a later
                            ' filter sees the text already changed by earlier ones.
                            For i = 1 To UBound(FilterLines)
                                If Len(FilterLines(i)) = 0 Then
                                    Exit For
                                Else
                                    Dim regexPattern As String = FilterLines(i)
                                    Dim errorMessage As String = String.Empty

                                    ' *************************************************************************************
                                    ' * How to mask a Filter String? Regex or normal string replacement?
                                    ' *************************************************************************************
                                    If Not IsValidRegex(regexPattern, errorMessage) Then
                                        'Create ErrorMessage in Case RegEx cannot be used
                                        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message36", CultureInfo.CultureInfo)
                                        ' An invalid pattern is reported and skipped for this line
                                        ' only; the message repeats for every line of every file.
                                        WriteStatus(msg)
                                        StoreDebugInfoFile("Sub: btnStartLogFileAnonymization_Click - Message   : ", msg, errorMessage)
                                    Else


                                        ' The value i cannot exceed this maximum, because the
                                        ' filter loop starts at 1 and stops at the same first
                                        ' empty entry as the count.
                                        ToolStripProgressBar1.Maximum = cntFilterLines
                                        ToolStripProgressBar1.Value = i
                                        Application.DoEvents()

                                        '***************************************************************************************
                                        '* Find each filter setting and mask it (either normal string search or regex search)
                                        '***************************************************************************************
                                        'Mask "Key-Records" and write the Anonymized Lines to the Log-File 2
                                        If UseEvaluation = True Then
                                            If clbRuleLines.GetItemChecked(i - 1) = True And Strings.Left(clbRuleLines.Items(i - 1), FilterLines(i).Length) = FilterLines(i) Then
                                                StoreDebugInfoFile("SUB: btnStartLogFileAnonymization_Click - ", "Regex Filter: " & FilterLines(i), "Regex Replace Text: " & ReplacementLines(i))
                                                ReplaceStr(FileLine, FilterLines(i), clbExclusionPhrases, UseEvaluationExclusion, CacheArr, picDataEvaluation, ReplacementLines(i), HashPassword)
                                            End If
                                        Else
                                            StoreDebugInfoFile("SUB: btnStartLogFileAnonymization_Click - ", "Regex Filter: " & FilterLines(i), "Regex Replace Text: " & ReplacementLines(i))
                                            ReplaceStr(FileLine, FilterLines(i), clbExclusionPhrases, UseEvaluationExclusion, CacheArr, picDataEvaluation, ReplacementLines(i), HashPassword)
                                        End If
                                    End If

                                End If

                                'Show results (Log-Lines) to the end user so that it can be checked what filters have been used to mask data
                                'Upload Data into a PictureBox so that changes of replaced Datasets and success of regex masking can be shown
                                '--------------------------------------------------------------------------------------------------------------------------------
                                open_PreviewLogFileData(clbLogFiles.Items(j), FileLine)

                            Next

                            ' The line is written once, after every filter has been applied to it.
                            WriteFile.WriteLine(FileLine)

                        Loop
                    End Using

                    ' The reader is not in a Using block, so it is closed here before the same
                    ' variable opens the output file.
                    LogFileReadStreamReader.Close()


                    '*****************************************************
                    '* Remove Dummy
                    '****************************************************
                    'Open Anonymized File which was written just before and remove the Dummy Sign from Event-ID
                    LogFileReadStreamReader = My.Computer.FileSystem.OpenTextFileReader(ZipAnonymizedFileName)

                    ' This runs after the first Using block has closed its writer, so the file
                    ' read here is complete on disk.
                    Using WriteFile As StreamWriter = File.CreateText(TempAnonymizeFileName)
                        Do While LogFileReadStreamReader.EndOfStream <> True
                            FileLine = LogFileReadStreamReader.ReadLine
                            ' Every occurrence of the configured replacement dummy is removed from
                            ' each line, including any that was already in the original log text.
                            FileLine = Replace(FileLine, ReplacementFileName, "")
                            WriteFile.WriteLine(FileLine)
                        Loop
                    End Using
                    LogFileReadStreamReader.Close()

                    ' File.Move throws if the target exists, so the first-pass file is deleted
                    ' before the temp file takes its name.
                    File.Delete(ZipAnonymizedFileName)
                    File.Move(TempAnonymizeFileName, ZipAnonymizedFileName)


                    'Rename File Name to include "encrypted" if Encryption of Anonymization File has been enabled
                    '--------------------------------------------------------------------------------------------
                    If UseLogFileEncryption = True Then

                        'Encrypt Data before saving: the file written above is replaced by its encrypted data
                        Dim simpleDES As New Simple3Des(LogFileEncryptPassword)
                        FileLine = simpleDES.EncryptData(File.ReadAllText(ZipAnonymizedFileName))
                        File.Delete(ZipAnonymizedFileName)

                        'Add "encrypted" to the filename just prior to the suffix delimiter "."
                        ZipAnonymizedFileName = Replace(ZipAnonymizedFileName, LogFileNameAnonymizedSuffix & ".", LogFileNameAnonymizedSuffix & "_encrypted.")
                        File.WriteAllText(ZipAnonymizedFileName, FileLine & Environment.NewLine)

                    End If

                    '****************************************
                    '* DELETE ORIGION LOG-FILE AFTER MASKING
                    '****************************************
                    ' If BackupLogFiles = True the origion File will be removed because the File has already been copied to the Backup Folder

                    If BackupLogFiles = True Then
                        ' The original is deleted only when backups are on, since in that case it
                        ' was copied to the backup folder earlier in this iteration.
                        If File.Exists(clbLogFiles.Items(j)) Then
                            If File.Exists(clbLogFiles.Items(j)) Then
                                File.Delete(clbLogFiles.Items(j))
                            End If
                        End If
                    End If

                    ' **************************************************************
                    ' * Check if the program has been activated or not?
                    ' **************************************************************
                    If LicCheck = False Then
                        msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message38", CultureInfo.CultureInfo)
                        StrErrorMessage = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message39", CultureInfo.CultureInfo)
                        WriteStatus(msg & " - " & StrErrorMessage)
                        StoreDebugInfoFile("Sub: btnStartLogFileAnonymization_Click - Message   : ", msg, StrErrorMessage)
                        ' When not activated the loop stops after the first processed file;
                        ' zipping, upload, cache saving and the reload below still run.
                        Exit For
                    End If

                End If
            Next

            'Change the state of the progress on the Taskbar back to normal and stop the Icon
            If TaskbarManager.IsPlatformSupported Then
                'To stop displaying a progress overlay icon on the taskbar, pass null. 
                TaskbarManager.Instance.SetOverlayIcon(Me.Handle, Nothing, "")
            End If

            If TaskbarManager.IsPlatformSupported Then
                myObject.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If

            ' UploadSuccess stays empty unless a zip file is created; its value is then used as
            ' the zip file name in ZipFileFolder.
            UploadSuccess = String.Empty

            If ZipAnonymizedFiles = True Then
                UploadSuccess = CreateZippedAnonymizedFiles()
            End If

            '**************************************************
            '* Check if Files need to be uploaded or not
            '*************************************************

            msg = UploadAnonymizedFiles(onlyChecked, UploadSuccess)

            'Log-File anonymization process finished
            finishTime = Now

            StrErrorMessage = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message4", CultureInfo.CultureInfo)
            StrErrorMessage_English = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message5", CultureInfo.CultureInfo)
            WriteStatus(msg & " " & StrErrorMessage & " " & startTime & " / " & StrErrorMessage_English & " " & finishTime)

            'Delete "ZippedAnonymized Files"
            If File.Exists(ZipFileFolder & Path.DirectorySeparatorChar & UploadSuccess) And chkUploadDeleteZipFile.Checked = True Then
                ' The zip is removed only when it exists and the user asked to delete it after
                ' upload.
                File.Delete(ZipFileFolder & Path.DirectorySeparatorChar & UploadSuccess)
            End If

            '**********************************
            '* Save Automatically?
            '**********************************
            If SaveCacheAutomatically = True Then
                ' The save and reload handlers are called with this method's own sender and e.
                btnSaveCache_Click(sender, e)
            End If

            '***************************
            '* Reload Files
            '***************************
            btnReloadLogFileFolder_Click(sender, e)

            'Set Stop Icon for NotifyIcon
            NotifyIcon1.Icon = My.Resources.anonymous_64_stop

        Catch ex As Exception
            ' Errors are only logged; any output or backup files written before the failure are
            ' left as they are, and the log file being read is closed.
            If LogFileReadStreamReader IsNot Nothing Then LogFileReadStreamReader.Close()
            StoreDebugInfoFile("Sub: StartLogFileAnonymization_LineByLine - Message   : ", ex.Message)
            StoreDebugInfoFile("Sub: StartLogFileAnonymization_LineByLine - Source    : ", ex.Source)
            StoreDebugInfoFile("Sub: StartLogFileAnonymization_LineByLine - StackTrace: ", ex.StackTrace)
        End Try

        ' These run after success and after a caught exception alike, so the progress bar and
        ' cursor are always reset.
        ToolStripProgressBar1.Value = 0
        SetHourglass(False)

    End Sub
End Class
