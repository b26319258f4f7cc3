Imports System.Text.RegularExpressions

''' <summary>
''' Members communicate mostly through shared module-level values such as SuchKeyValue, HOMEPath and
''' the option flags. Several of them overwrite SuchKeyValue, so a caller must copy what it needs
''' from that array before the next lookup.
''' </summary>
Module mdl_OLFolderSync
    ''' <summary>
    ''' CheckLicence and CreateLicenceTemplate both pass these three values to the licence client. A
    ''' change here therefore affects both the check and the template it writes.
    ''' </summary>
    Private Const LicGenericVolSerialNo As String = "4969773161"
    Private Const LicFactor1 As Decimal = 6.494D
    Private Const LicFactor2 As Decimal = 3.6258D

    ''' <summary>
    ''' Returns True only when a file named Dev.txt exists in the folder GetHOMEPath returns. Only
    ''' the file's presence counts; its content is never read.
    ''' </summary>
    Public Function IsInIDE() As Boolean
        Dim filename As String = GetHOMEPath() & System.IO.Path.DirectorySeparatorChar & "Dev.txt"
        If IO.File.Exists(filename) Then
            IsInIDE = True
        Else
            IsInIDE = False
        End If
    End Function

    ''' <summary>
    ''' Cuts Application.StartupPath just before the first "\BIN" found in the uppercased copy from
    ''' GetStartupPath. The search ignores case, but the result keeps the original casing. Example:
    ''' "C:\Tools\App\bin\Debug" gives InStr 13, so Left keeps 12 characters: "C:\Tools\App".
    ''' </summary>
    Public Function GetHOMEPath() As String
        Dim PathHOME As String = ""
        ' The startup path must contain a "\bin" segment. Otherwise InStr returns 0, Left receives
        ' a length of -1 and raises an ArgumentException. If several segments begin with "\bin",
        ' the first one wins.
        PathHOME = Microsoft.VisualBasic.Left(Application.StartupPath, InStr(GetStartupPath, System.IO.Path.DirectorySeparatorChar & "BIN") - 1)

        Return PathHOME
    End Function
    ''' <summary>
    ''' Builds CommonApplicationData\CompanyName\ProductName, the same base folder that
    ''' ReCreateProgramDataSubFolders builds for its subfolders.
    ''' </summary>
    Public Function GetAppDataPath() As String
        Dim SecondHOMEPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & System.IO.Path.DirectorySeparatorChar & Application.CompanyName & System.IO.Path.DirectorySeparatorChar & Application.ProductName
        Return SecondHOMEPath
    End Function
    ''' <summary>
    ''' Uppercased only so that GetHOMEPath can search for "\BIN" regardless of how the folder name
    ''' is cased.
    ''' </summary>
    Public Function GetStartupPath() As String
        Dim PathSU As String = ""
        PathSU = UCase(Application.StartupPath)
        Return PathSU
    End Function
    ''' <summary>
    ''' Returns the folder of the executing assembly without a trailing separator. Example:
    ''' "C:\App\bin\x.exe" gives InStrRev 11, and Mid keeps the first 10 characters, "C:\App\bin".
    ''' </summary>
    Public Function AppPath() As String
        Dim AppPathname As String = System.Reflection.Assembly.GetExecutingAssembly.Location
        Return Mid(AppPathname, 1, InStrRev(AppPathname, System.IO.Path.DirectorySeparatorChar) - 1)
    End Function

    ''' <summary>
    ''' When another instance is running and DevEnviron is False, the message is logged first and
    ''' then End stops the whole process at once. No form closing handlers run after that.
    ''' </summary>
    Public Sub CheckDuplicateApplication()
        If PrevInstance() And Not DevEnviron Then
            StoreDebugInfoFile("The application is already started.", "", "", "", "", "")
            End
        End If
    End Sub

    Public Function PrevInstance() As Boolean
        ' The returned array includes the current process, so it always holds at least one entry.
        ' UBound > 0 therefore means two or more processes share this name, whatever program they
        ' belong to.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' Returns True when extrValue matches an entry of the list, and False when UseExclusionList is
    ''' off or nothing matches. A leading * asks for a suffix match, a trailing * for a prefix
    ''' match, both for a substring match, and none for an exact match. When
    ''' ExclusionHasCheckedItems is set, only checked entries take part.
    ''' </summary>
    Public Function evaluateExclusionPhrases(extrValue As String,
                                                 clb As CheckedListBox,
                                                 ExclusionHasCheckedItems As Boolean,
                                                 UseExclusionList As Boolean) As Boolean
        Dim myMatch As Boolean = False
        Dim myTwoAstrixMatch As Boolean = False
        Dim myStartAstrixMatch As Boolean = False
        Dim myEndAstrixMatch As Boolean = False
        Dim ActSearchItem As String = String.Empty

        Try
            If UseExclusionList Then
                For i As Integer = 0 To clb.Items.Count - 1
                    ' Each item is read as a string, so the list must hold plain text entries as
                    ' FeedExclusionBox adds them.
                    ActSearchItem = clb.Items(i)
                    ' The three flags are reset for every entry so that wildcards from an earlier
                    ' entry do not carry over.
                    myStartAstrixMatch = False
                    myEndAstrixMatch = False
                    myTwoAstrixMatch = False

                    ' Example: "*.local" loses its star and becomes ".local" with the start flag
                    ' set, so "host.local" matches through EndsWith. A lone "*" becomes empty text
                    ' with the start flag set, and EndsWith of empty text is True, so it matches
                    ' every value.
                    If Left(ActSearchItem, 1) = "*" Then
                        myStartAstrixMatch = True
                        ActSearchItem = Mid(ActSearchItem, 2)
                    End If
                    If Right(ActSearchItem, 1) = "*" Then
                        myEndAstrixMatch = True
                        ActSearchItem = Left(ActSearchItem, Len(ActSearchItem) - 1)
                    End If
                    ' With stars on both ends only the contains test applies. Example: "*err*"
                    ' becomes "err" and matches "myerror" through InStr.
                    If myStartAstrixMatch And myEndAstrixMatch Then
                        myStartAstrixMatch = False
                        myEndAstrixMatch = False
                        myTwoAstrixMatch = True
                    End If
                    If ExclusionHasCheckedItems Then
                        If clb.GetItemChecked(i) And ActSearchItem = extrValue Then
                            myMatch = True
                            Exit For

                        ElseIf clb.GetItemChecked(i) And (myTwoAstrixMatch And InStr(extrValue, ActSearchItem) > 0 Or myStartAstrixMatch And extrValue.EndsWith(ActSearchItem) Or myEndAstrixMatch And InStr(extrValue, ActSearchItem) = 1) Then
                            myMatch = True
                            Exit For
                        End If
                    Else
                        If ActSearchItem = extrValue Then
                            myMatch = True
                            Exit For
                        ElseIf myTwoAstrixMatch And InStr(extrValue, ActSearchItem) > 0 Or myStartAstrixMatch And extrValue.EndsWith(ActSearchItem) Or myEndAstrixMatch And InStr(extrValue, ActSearchItem) = 1 Then
                            myMatch = True
                            Exit For
                        End If
                    End If
                    ' Runs only for entries that did not match, because a match leaves the loop
                    ' first. The log therefore holds one line per rejected entry.
                    StoreDebugInfoFile("Function: evaluateExclusionPhrases - ", "extrValue: " & extrValue, "Phase: " & ActSearchItem, "Match found: " & myMatch.ToString, "", "")
                Next
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed. The result is then whatever myMatch held, which is
            ' False unless a match was already found.
            StoreDebugInfoFile("Function: evaluateExclusionPhrases - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: evaluateExclusionPhrases - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: evaluateExclusionPhrases - StackTrace: ", ex.StackTrace)
        End Try
        ' Always logs the final decision, including when the list was skipped.
        StoreDebugInfoFile("Function: evaluateExclusionPhrases - ", "extrValue: " & extrValue, "Phase: " & ActSearchItem, "Match found: " & myMatch.ToString, "", "")
        Return (myMatch)
    End Function


    ''' <summary>
    ''' Fills the combo box with the available languages and then selects the one stored under
    ''' General/Language in IniFileName. Element 1 of SuchKeyValue carries the stored value.
    ''' </summary>
    Public Sub LoadLanguageData(cmb As ComboBox)
        Dim cSelf As New cls_SelfmadeClass
        Dim lCol As New System.Globalization.cls_LanguageCollector
        Dim AvailLngCount As Integer

        Dim AvailLngArr() As System.Globalization.cls_CultureInfoDisplayItem = lCol.GetLanguages(System.Globalization.cls_LanguageCollector.LanguageNameDisplay.DisplayAndNativeName, AvailLngCount)

        cmb.Items.AddRange(AvailLngArr)

        cSelf.SucheKeyInSYSDirect("General", "Language", SuchKeyValue, IniFileName)

        ' When no language is stored yet, the first available language is written back to the INI
        ' and shown. This assumes the language list is not empty.
        If SuchKeyValue(1).Length = 0 Then
            cSelf.PutKeyInSYSDirect("General", "Language", AvailLngArr(0).DisplayName, IniFileName)
            cmb.Text = AvailLngArr(0).DisplayName
        Else
            cmb.Text = SuchKeyValue(1)
        End If

    End Sub

    ''' <summary>
    ''' Reads the Regex and Replace entries of a rule file in the rules folder as two parallel
    ''' arrays. It lists them as "regex ~|~ replace" until the first empty Regex entry.
    ''' </summary>
    Public Sub FeedRuleBox(RuleFilename As String, clb As CheckedListBox)
        Dim cSelf As New cls_SelfmadeClass
        Dim myRegex(400) As String
        Dim myReplace(400) As String

        Try
            RuleFilename = HOMEPath & System.IO.Path.DirectorySeparatorChar & "rules" & System.IO.Path.DirectorySeparatorChar & RuleFilename

            ReDim SuchKeyValue(400)
            cSelf.SucheKeyInSYS("RuleLines", "Regex", SuchKeyValue, RuleFilename)
            ' Array assignment copies only the reference. The ReDim below allocates a new array
            ' for SuchKeyValue, so myRegex keeps the Regex values while the Replace lookup fills
            ' fresh storage.
            myRegex = SuchKeyValue
            ReDim SuchKeyValue(400)
            cSelf.SucheKeyInSYS("RuleLines", "Replace", SuchKeyValue, RuleFilename)
            myReplace = SuchKeyValue
            ' Leaves SuchKeyValue as a new empty array of 401 elements, so later lookups do not
            ' see rule data.
            ReDim SuchKeyValue(400)

            clb.Items.Clear()
            ' Index 0 is skipped; entries start at 1. Both arrays are read by the same index, so a
            ' Replace entry pairs with the Regex entry at its position.
            For i As Int16 = 1 To UBound(myRegex)
                If myRegex(i).Length = 0 Then Exit For
                clb.Items.Add(myRegex(i) & " ~|~ " & myReplace(i))
            Next

        Catch ex As Exception
            StoreDebugInfoFile("Sub: FeedRuleBox - Message   : ", ex.Message)
            StoreDebugInfoFile("Sub: FeedRuleBox - Source    : ", ex.Source)
            StoreDebugInfoFile("Sub: FeedRuleBox - StackTrace: ", ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Loads a compiled regex library from the rules folder and lists each pattern as "pattern ~|~
    ''' name". It then enables btn only when a cache file for this rule exists.
    ''' </summary>
    Public Sub FeedRuleBoxDLL(RuleFilename As String, clb As CheckedListBox, btn As Button)
        Dim cSelf As New cls_SelfmadeClass
        Dim myCustomLibrary As cls_RegexLibraryLoader
        Dim myPatterns As cls_RegexCompilationInfoCollection = Nothing
        Dim pctLibrary As System.Reflection.AssemblyName = Nothing
        Dim LibraryLoaded As Boolean

        Try
            myCustomLibrary = New cls_RegexLibraryLoader

            clb.Items.Clear()
            LibraryLoaded = myCustomLibrary.LoadRegexLibrary(HOMEPath & System.IO.Path.DirectorySeparatorChar & "rules" & System.IO.Path.DirectorySeparatorChar & RuleFilename, myPatterns, pctLibrary)
            ' If myPatterns is still Nothing after the load call, Count raises an error and the
            ' Catch block logs it. The list stays cleared in that case.
            If myPatterns.Count > 0 Then
                For i As Integer = 0 To myPatterns.Count - 1
                    clb.Items.Add(myPatterns(i).Pattern & " ~|~ " & myPatterns(i).Name)
                Next
                ' Mode 1 only tests for the cache file; it never deletes it.
                PreCheckCacheFile(1, RuleFilename, btn)
            Else
                RuleFilename = String.Empty
            End If

        Catch ex As Exception
            StoreDebugInfoFile("Sub: FeedRuleBoxDLL - Message   : ", ex.Message)
            StoreDebugInfoFile("Sub: FeedRuleBoxDLL - Source    : ", ex.Source)
            StoreDebugInfoFile("Sub: FeedRuleBoxDLL - StackTrace: ", ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' When EncryptRuleFiles is off, returns True without checking. Otherwise it looks up the entry
    ''' for SelcetedRuleFilename under sName/KName in IniRuleFilesName. It hashes the file with
    ''' HashMethod and returns True only when the hex text equals the stored hash. A missing entry
    ''' or an unknown HashMethod leaves the result False, unless the stored hash is itself empty.
    ''' </summary>
    Public Function CheckRulefileValidity(SelcetedRuleFilename As String, sName As String, KName As String) As Boolean
        Dim myFlag As Boolean = False
        Dim cSelf As New cls_SelfmadeClass
        Dim RuleFile_Name As String
        Dim RuleFile_Hash As String

        Dim myValidity As Boolean = False

        Try
            myFlag = EncryptRuleFiles
            If myFlag Then
                cSelf.SucheKeyInSYS(sName, KName, SuchKeyValue, IniRuleFilesName)

                ' Entries start at index 1 and the scan stops at the first empty one, the same
                ' layout the Feed methods use.
                For i As Int16 = 1 To UBound(SuchKeyValue)
                    If SuchKeyValue(i).Length = 0 Then Exit For
                    ' Each entry has the form name + ReplacementDummy + hash. Example: "a.rules",
                    ' a two-character separator, then "ABC" gives InStr 8. The name is the 7
                    ' characters before the separator, and the hash starts at 8 + 2 = 10.
                    If InStr(SuchKeyValue(i), ReplacementDummy) > 0 Then
                        RuleFile_Name = Left(SuchKeyValue(i), InStr(SuchKeyValue(i), ReplacementDummy) - 1)
                        RuleFile_Hash = Mid(SuchKeyValue(i), InStr(SuchKeyValue(i), ReplacementDummy) + ReplacementDummy.Length)
                        If SelcetedRuleFilename = RuleFile_Name Then
                            Dim StrReader As System.IO.TextReader
                            Dim strData As String
                            ' The folder is HOMEPath plus the lowercased section name. The section
                            ' name therefore also decides which subfolder is read.
                            StrReader = My.Computer.FileSystem.OpenTextFileReader(HOMEPath & System.IO.Path.DirectorySeparatorChar & sName.ToLower & System.IO.Path.DirectorySeparatorChar & RuleFile_Name)
                            strData = StrReader.ReadToEnd
                            StrReader.Close()
                            Dim btData As New btEncryptionClassLibrary.Data(strData)

                            Dim tmpHashVal As String = String.Empty
                            If HashMethod = "CRC32" Then
                                Dim btHash01 As New btEncryptionClassLibrary.Hash(Provider:=btEncryptionClassLibrary.Hash.Provider.CRC32)
                                btHash01.Calculate(btData)
                                tmpHashVal = btHash01.Value.Hex
                            ElseIf HashMethod = "SHA1" Then
                                Dim btHash01 As New btEncryptionClassLibrary.Hash(Provider:=btEncryptionClassLibrary.Hash.Provider.SHA1)
                                btHash01.Calculate(btData)
                                tmpHashVal = btHash01.Value.Hex
                            ElseIf HashMethod = "SHA256" Then
                                Dim btHash01 As New btEncryptionClassLibrary.Hash(Provider:=btEncryptionClassLibrary.Hash.Provider.SHA256)
                                btHash01.Calculate(btData)
                                tmpHashVal = btHash01.Value.Hex
                            ElseIf HashMethod = "SHA384" Then
                                Dim btHash01 As New btEncryptionClassLibrary.Hash(Provider:=btEncryptionClassLibrary.Hash.Provider.SHA384)
                                btHash01.Calculate(btData)
                                tmpHashVal = btHash01.Value.Hex
                            ElseIf HashMethod = "SHA512" Then
                                Dim btHash01 As New btEncryptionClassLibrary.Hash(Provider:=btEncryptionClassLibrary.Hash.Provider.SHA512)
                                btHash01.Calculate(btData)
                                tmpHashVal = btHash01.Value.Hex
                            ElseIf HashMethod = "MD5" Then
                                Dim btHash01 As New btEncryptionClassLibrary.Hash(Provider:=btEncryptionClassLibrary.Hash.Provider.MD5)
                                btHash01.Calculate(btData)
                                tmpHashVal = btHash01.Value.Hex
                            End If

                            ' The strings are compared exactly, so the stored hash must have the
                            ' same letters and case as the Hex output.
                            If RuleFile_Hash = tmpHashVal Then
                                myValidity = True
                            Else
                                myValidity = False
                            End If
                            ' Only the first entry with a matching name is checked; later
                            ' duplicates are ignored.
                            Exit For
                        End If
                    End If
                Next
            Else
                myValidity = True
            End If


        Catch ex As Exception
            StoreDebugInfoFile("Function: CheckRulefileValidity - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: CheckRulefileValidity - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: CheckRulefileValidity - StackTrace: ", ex.StackTrace)
        End Try

        Return myValidity
    End Function

    ''' <summary>
    ''' Reads the Phrase entries of a file in the phrases folder into the list. It starts at index 1
    ''' and stops at the first empty entry.
    ''' </summary>
    Public Sub FeedExclusionBox(ExclPhrasesFilename As String, clb As CheckedListBox)
        Dim cSelf As New cls_SelfmadeClass
        Dim myPhrases(400) As String

        Try
            ExclPhrasesFilename = HOMEPath & System.IO.Path.DirectorySeparatorChar & "phrases" & System.IO.Path.DirectorySeparatorChar & ExclPhrasesFilename
            cSelf.SucheKeyInSYS("ExclusionPhrases", "Phrase", SuchKeyValue, ExclPhrasesFilename)
            ' This shares the array with SuchKeyValue rather than copying it, since there is no
            ' ReDim here as there is in FeedRuleBox.
            myPhrases = SuchKeyValue

            clb.Items.Clear()
            For i As Int16 = 1 To UBound(myPhrases)
                If myPhrases(i).Length = 0 Then Exit For
                clb.Items.Add(myPhrases(i))
            Next

        Catch ex As Exception
            StoreDebugInfoFile("Sub: FeedExclusionBox - Message   : ", ex.Message)
            StoreDebugInfoFile("Sub: FeedExclusionBox - Source    : ", ex.Source)
            StoreDebugInfoFile("Sub: FeedExclusionBox - StackTrace: ", ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Works in up to three phases over the same folder list: unpacking archives, splitting
    ''' oversized files, and listing every matching file in clb. The result turns False when any
    ''' folder has no archive or no file for a pattern, or when an error occurs. Even so, the list
    ''' holds whatever was found.
    ''' </summary>
    Public Function ListLogFiles(LogFileFolder As String, clb As CheckedListBox, pgb As ToolStripProgressBar) As Boolean
        Dim cSelf As New cls_SelfmadeClass
        Dim i As Short
        Dim MyfileHelper As New FileHelper
        Dim myExtension As String
        Dim OSsearchExtension As String
        Dim RetVal As Boolean
        Dim tmpPath As String
        Dim tmpExtension As String
        Dim tmpLogFileName As String
        Dim SearchPattern As String
        Dim i2 As Short = 0
        Dim myCollectedLogFiles() As String
        Dim LanguageData As System.Globalization.cls_CultureInfoDisplayItem = frm_LogFileAnonymizer.cmbLanguage.SelectedItem

        Try
            SetHourglass(True)
            RetVal = True

            ' A single slot is enough when subfolders are not scanned; the root folder goes into
            ' it.
            ReDim myCollectedLogFiles(0)

            If ScanSubFolder Then
                myCollectedLogFiles = MyfileHelper.getAllFolders(LogFileFolder)
                ' Adds one slot at the end for the root folder. Example: two subfolders give
                ' UBound 1, so ReDim Preserve grows it to 2, and the root lands at index 2, making
                ' three folders.
                ReDim Preserve myCollectedLogFiles(UBound(myCollectedLogFiles) + 1)
            End If

            myCollectedLogFiles(UBound(myCollectedLogFiles)) = LogFileFolder

            If DecompressLogArchives Then
                For Each tmpPath In myCollectedLogFiles
                    tmpExtension = DecompressLogArchiveFormat
                    ' The format setting is a ";"-separated list consumed from the front. Example:
                    ' ".zip;.gz" yields ".zip" with ".gz" left, then ".gz" with nothing left,
                    ' which ends the loop.
                    Do While tmpExtension.Length > 0
                        If InStr(tmpExtension, ";") > 0 Then
                            OSsearchExtension = Left(tmpExtension, InStr(tmpExtension, ";") - 1)
                            tmpExtension = Mid(tmpExtension, InStr(tmpExtension, ";") + 1)
                        Else
                            OSsearchExtension = tmpExtension
                            tmpExtension = String.Empty
                        End If

                        ' Both cases of the extension: a file system may tell "arch.zip" from "ARCH.ZIP".
                        If My.Computer.FileSystem.GetFiles(tmpPath, FileIO.SearchOption.SearchTopLevelOnly, "*" & OSsearchExtension, "*" & LCase(OSsearchExtension)).Count > 0 Then

                            For Each tmpLogFileName In My.Computer.FileSystem.GetFiles(tmpPath, FileIO.SearchOption.SearchTopLevelOnly, "*" & OSsearchExtension, "*" & LCase(OSsearchExtension))
                                myExtension = System.IO.Path.GetExtension(tmpLogFileName).ToUpper
                                ' i2 is not reset per folder or extension. The first number in the
                                ' status text counts archives for the whole run, while the total
                                ' after "/" is re-read from the current folder for each archive.
                                i2 = i2 + 1

                                UnZipFile_fromFolder(tmpLogFileName, tmpPath, myExtension)
                                msg = System.Globalization.cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message47", LanguageData.CultureInfo)
                                WriteStatus(msg & " " & i2.ToString & "/" & My.Computer.FileSystem.GetFiles(tmpPath, FileIO.SearchOption.SearchTopLevelOnly, "*" & OSsearchExtension, "*" & LCase(OSsearchExtension)).Count.ToString, False)
                                ' Keeps the window responsive between archives.
                                FA_DoEvents()

                                StoreDebugInfoFile("Function: ListLogFiles - ", "Zip File Status: " & RetVal.ToString, "", "", "", "")
                                StoreDebugInfoFile("Function: ListLogFiles - ", "Zip File: " & tmpLogFileName, "", "", "", "")
                            Next
                        Else
                            ' A folder without archives of this extension marks the whole result
                            ' False, even though later folders may still be unpacked.
                            RetVal = False
                            StoreDebugInfoFile("Function: ListLogFiles - ", "Zip File Status: " & RetVal.ToString, "", "", "", "")
                        End If
                    Loop
                Next
            End If

            If SplitLogFile Then
                ' Here the extension setting holds search patterns such as "*.log" or "*.*", since
                ' each piece is passed straight to GetFiles.
                tmpExtension = LastUsedLogFileExtension
                Do While tmpExtension.Length > 0
                    If InStr(tmpExtension, ";") > 0 Then
                        SearchPattern = Left(tmpExtension, InStr(tmpExtension, ";") - 1)
                        tmpExtension = Mid(tmpExtension, InStr(tmpExtension, ";") + 1)
                    Else
                        SearchPattern = tmpExtension
                        tmpExtension = String.Empty
                    End If

                    For Each tmpPath In myCollectedLogFiles
                        For Each tmpLogFileName In My.Computer.FileSystem.GetFiles(tmpPath, FileIO.SearchOption.SearchTopLevelOnly, SearchPattern)
                            myExtension = System.IO.Path.GetExtension(tmpLogFileName).ToUpper
                            ' Under "*.*", files whose uppercased extension appears anywhere in
                            ' IgnoreSpecificFileTypes are skipped. The check is a substring test,
                            ' so ".ZIP" is skipped when the list contains ".ZIP;.GZ". Other
                            ' patterns take every file they find.
                            If SearchPattern <> "*.*" Or (InStr(IgnoreSpecificFileTypes, myExtension) = 0 And SearchPattern = "*.*") Then
                                i = MyfileHelper.CheckFileSize(tmpLogFileName, SplitLogFileSize)
                                ' CheckFileSize returns how many parts the file needs. Only files
                                ' needing two or more parts are split, and the original is deleted
                                ' so the listing phase sees only the parts.
                                If i > 1 Then
                                    MyfileHelper.SplitFile(tmpLogFileName, i, pgb)
                                    System.IO.File.Delete(tmpLogFileName)
                                End If
                            End If
                        Next
                    Next
                Loop
            End If

            ' The listing repeats the pattern and ignore rules of the split phase, so it shows the
            ' parts rather than the original large files.
            clb.Items.Clear()
            tmpExtension = LastUsedLogFileExtension
            Do While tmpExtension.Length > 0
                If InStr(tmpExtension, ";") > 0 Then
                    SearchPattern = Left(tmpExtension, InStr(tmpExtension, ";") - 1)
                    tmpExtension = Mid(tmpExtension, InStr(tmpExtension, ";") + 1)
                Else
                    SearchPattern = tmpExtension
                    tmpExtension = String.Empty
                End If

                For Each tmpPath In myCollectedLogFiles
                    If My.Computer.FileSystem.GetFiles(tmpPath, FileIO.SearchOption.SearchTopLevelOnly, SearchPattern).Count > 0 Then
                        For Each tmpLogFileName In My.Computer.FileSystem.GetFiles(tmpPath, FileIO.SearchOption.SearchTopLevelOnly, SearchPattern)
                            myExtension = System.IO.Path.GetExtension(tmpLogFileName).ToUpper
                            If SearchPattern <> "*.*" Or (InStr(IgnoreSpecificFileTypes, myExtension) = 0 And SearchPattern = "*.*") Then
                                clb.Items.Add(tmpLogFileName)
                                Application.DoEvents()
                            End If

                            StoreDebugInfoFile("Function: ListLogFiles - ", "Log File Status: " & RetVal.ToString, "", "", "", "")
                            StoreDebugInfoFile("Function: ListLogFiles - ", "Log File: " & tmpLogFileName, "", "", "", "")
                        Next
                    Else
                        ' Any folder with no file for the current pattern turns the result False.
                        RetVal = False
                        StoreDebugInfoFile("Function: ListLogFiles - ", "Log File Status: " & RetVal.ToString, "", "", "", "")
                    End If
                Next
            Loop

        Catch ex As Exception
            StoreDebugInfoFile("Function: ListLogFiles - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: ListLogFiles - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: ListLogFiles - StackTrace: ", ex.StackTrace)
            RetVal = False
        Finally
            ' Runs on success and on error, so the progress bar and cursor are always reset.
            pgb.Value = 0
            SetHourglass(False)
        End Try
        Return (RetVal)
    End Function

    ''' <summary>
    ''' Anonymises LogFileData in place by matching Pattern again and again. Each pass handles the
    ''' first match: it rewrites every occurrence of that value in the whole text, or marks it with
    ''' ReplacementDummy. The Do loop ends once nothing matches, so each pass must change the text
    ''' enough that the same value no longer matches.
    ''' </summary>
    Public Sub ReplaceStr(ByRef LogFileData As String,
                          Pattern As String,
                          clb As CheckedListBox,
                          ExclusionHasCheckedItems As Boolean,
                          ByRef CacheArr(,) As String,
                          DataEval As PictureBox,
                          Replacement As String,
                          HashPassword As String)

        Dim mc As MatchCollection
        Dim ausgabe As String = String.Empty
        Dim lauf As Integer = 0
        Dim extrValue As String = 0
        Dim ReplaceID As Integer = 0
        Dim IsNestedReplacement As Boolean = False

        Dim obStr As New mdl_StringObfuscate
        Dim cSelf As New cls_SelfmadeClass

        Try
            Do
                ShowBusyDoing(DataEval, True)
                ' Matching ignores case when IgnoreCaseSensitive is set, but the Replace calls
                ' below compare case exactly.
                If IgnoreCaseSensitive Then
                    mc = System.Text.RegularExpressions.Regex.Matches(LogFileData, Pattern, Text.RegularExpressions.RegexOptions.IgnoreCase)
                Else
                    mc = System.Text.RegularExpressions.Regex.Matches(LogFileData, Pattern, Text.RegularExpressions.RegexOptions.None)
                End If
                ' Indexing an empty MatchCollection raises an error, and that error is the normal
                ' exit. An empty first match also ends the loop.
                Try
                    If mc(0).Length = 0 Then Exit Do
                Catch ex As Exception
                    Exit Do
                End Try
                ShowBusyDoing(DataEval, False)

                For Each m As System.Text.RegularExpressions.Match In mc
                    For Each c As System.Text.RegularExpressions.Capture In m.Captures
                        lauf = c.Index
                        ' The value is trimmed, so Replace targets the text without surrounding
                        ' spaces.
                        extrValue = c.Value.Trim

                        ' "Fix Text" keeps the Replacement given by the caller. The other methods
                        ' derive a new replacement from each value, so equal values get equal
                        ' replacements.
                        If ObfuscateMethod = "Fix Text" Then
                        ElseIf ObfuscateMethod = "Base64" Then
                            Replacement = obStr.OSbase64(extrValue).Trim
                        ElseIf ObfuscateMethod = "Hash MD5" Then
                            Replacement = obStr.OShashMD5(extrValue).Trim
                        ElseIf ObfuscateMethod = "Internal" Then
                            Replacement = obStr.OSinternal(extrValue).Trim
                        ElseIf ObfuscateMethod = "Cipher Text" Then
                            Dim enc As New Simple3Des(HashPassword)
                            Replacement = enc.EncryptData(extrValue)
                        End If
                        If Not evaluateExclusionPhrases(extrValue, clb, ExclusionHasCheckedItems, UseExclusionList) Then

                            If UseReplacementIndexing Then
                                ' With indexing, the value becomes OpenChar + Replacement + "-" +
                                ' ID + CloseChar. Example: with [ and ] as the characters,
                                ' "host01", replacement "NAME" and ID 0 become "[NAME-0]".
                                ReplaceID = SetNewReplacement(extrValue, Replacement, CacheArr)
                                IsNestedReplacement = EvalNestedReplacement(CacheArr, extrValue, PreventNestedReplacement, ReplacementOpenChar, ReplacementCloseChar)
                                ' This equals "Not Prevent Or Not Nested". A value that already
                                ' contains a replacement marker is only marked with the dummy when
                                ' nesting is prevented.
                                If Not PreventNestedReplacement Or (PreventNestedReplacement And Not IsNestedReplacement) Then
                                    ' Replace changes every occurrence in the whole text, not just
                                    ' the matched position, so repeats of the value are handled in
                                    ' the same pass.
                                    LogFileData = Replace(LogFileData, extrValue, ReplacementOpenChar & Replacement & "-" & ReplaceID.ToString & ReplacementCloseChar)
                                Else
                                    LogFileData = AddDummyString(LogFileData, extrValue, ReplacementDummy)
                                End If

                            Else
                                IsNestedReplacement = EvalNestedReplacement(CacheArr, extrValue, PreventNestedReplacement, ReplacementOpenChar, ReplacementCloseChar)
                                If Not PreventNestedReplacement Or (PreventNestedReplacement And Not IsNestedReplacement) Then
                                    LogFileData = Replace(LogFileData, extrValue, ReplacementOpenChar & Replacement & ReplacementCloseChar)
                                Else
                                    LogFileData = AddDummyString(LogFileData, extrValue, ReplacementDummy)
                                End If

                            End If
                            Console.WriteLine("Index={0}, Value={1}", lauf, extrValue)
                        Else
                            ' An excluded value is left alone on its first pass. When the next
                            ' pass finds the same value again, the dummy is inserted so the
                            ' pattern stops matching it. Each excluded value therefore costs two
                            ' passes.
                            If ausgabe = extrValue Then
                                LogFileData = AddDummyString(LogFileData, extrValue, ReplacementDummy)
                            End If
                        End If
                        ' ausgabe keeps the last value across passes; the exclusion branch above
                        ' relies on it.
                        ausgabe = extrValue

                        FA_DoEvents()
                    Next
                    ' ausgabe was set to extrValue just before, so this always leaves after the
                    ' first match. The Do loop then re-matches against the changed text.
                    If ausgabe = extrValue Then
                        Exit For
                    End If
                Next
            Loop

        Catch ex As Exception
            StoreDebugInfoFile("Sub: ReplaceStr - Message   : ", ex.Message)
            StoreDebugInfoFile("Sub: ReplaceStr - Source    : ", ex.Source)
            StoreDebugInfoFile("Sub: ReplaceStr - StackTrace: ", ex.StackTrace)
        End Try

        ' Hides the busy indicator on every exit, including the error path.
        ShowBusyDoing(DataEval, False)

    End Sub
    ''' <summary>
    ''' Inserts ReplacementDummy after the first character of every occurrence of extrValue.
    ''' Example: "abc" with dummy "#" becomes "a#bc". On error the text is returned unchanged.
    ''' </summary>
    Public Function AddDummyString(LogFileData As String, extrValue As String, ReplacementDummy As String) As String
        Dim ret As String = LogFileData
        Dim ActValue As String

        Try
            ActValue = Left(extrValue, 1) & ReplacementDummy & Mid(extrValue, 2)
            ret = Replace(LogFileData, extrValue, ActValue)
        Catch ex As Exception
            StoreDebugInfoFile("Function: AddDummyString - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: AddDummyString - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: AddDummyString - StackTrace: ", ex.StackTrace)
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Pumps events after toggling visibility so the picture box repaints during long work.
    ''' </summary>
    Public Sub ShowBusyDoing(DataEval As PictureBox, flag As Boolean)
        DataEval.Visible = flag
        FA_DoEvents()

    End Sub

    ''' <summary>
    ''' Returns True when extrValue contains OpenChar directly followed by the replacement text of
    ''' any cached row. Example: a row with replacement "NAME" and "[" as the open character makes
    ''' "x[NAME-3]y" nested. The scan stops at the first row whose replacement is Nothing or empty,
    ''' and it does not check the last row of the table.
    ''' </summary>
    Public Function EvalNestedReplacement(CacheArr(,) As String, extrValue As String, PreventNestedReplacement As Boolean, ReplacementOpenChar As String, ReplacementCloseChar As String) As Boolean
        Dim IsNested As Boolean = False
        Dim ActNestedValue As String = String.Empty
        Try
            For i As Int16 = 0 To UBound(CacheArr, 1) - 1
                ' In VB, a String equals Nothing when it is Nothing or empty, so both end the
                ' scan.
                If CacheArr(i, 1) = Nothing Then Exit For

                If InStr(extrValue, ReplacementOpenChar & CacheArr(i, 1) & "-") > 0 Then
                    Try
                        ' Takes the text after "Open + replacement + -" and cuts it at CloseChar
                        ' to get the index. A missing CloseChar makes Left fail, and the inner
                        ' Catch ignores that.
                        Dim TmpStr As String = Mid(extrValue, InStr(extrValue, ReplacementOpenChar & CacheArr(i, 1) & "-") + Len(ReplacementOpenChar & CacheArr(i, 1) & "-"))
                        Dim tmpExtractedIndex As String = Left(TmpStr, InStr(TmpStr, ReplacementCloseChar) - 1)
                        If IsNumeric(tmpExtractedIndex) Then
                            ActNestedValue = ReplacementOpenChar & CacheArr(i, 1) & "-" & tmpExtractedIndex.ToString & ReplacementCloseChar
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' And binds tighter than OrElse. The second test alone already covers any text the
                ' first test finds, and ActNestedValue keeps its value from earlier rows.
                If ActNestedValue.Length > 0 And InStr(extrValue, ActNestedValue) > 0 OrElse InStr(extrValue, ReplacementOpenChar & CacheArr(i, 1)) > 0 Then
                    IsNested = True
                    Exit For
                End If
            Next

        Catch ex As Exception
            StoreDebugInfoFile("Function: EvalNestedReplacement - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: EvalNestedReplacement - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: EvalNestedReplacement - StackTrace: ", ex.StackTrace)
        End Try
        Return IsNested
    End Function

    ''' <summary>
    ''' Returns True as soon as one item is checked, and False for an empty or fully unchecked list.
    ''' </summary>
    Public Function DetermineSeletedRules(clb As CheckedListBox) As Boolean
        Dim tmpFlag As Boolean = False
        Try
            For i As Integer = 0 To clb.Items.Count - 1
                Dim item = clb.Items(i)
                If clb.GetItemChecked(i) Then
                    tmpFlag = True
                    Exit For
                End If
            Next

        Catch ex As Exception
            StoreDebugInfoFile("Function: DetermineSeletedRules - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: DetermineSeletedRules - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: DetermineSeletedRules - StackTrace: ", ex.StackTrace)
        End Try
        Return tmpFlag
    End Function

    ''' <summary>
    ''' The cache table holds rows of (original value, replacement, ID), and the method returns the
    ''' ID for this pair. If the pair is already stored, its ID is returned. Otherwise the new ID is
    ''' the number of earlier rows sharing the replacement or the original value, ignoring case. The
    ''' pair is then stored in the first empty row.
    ''' </summary>
    Public Function SetNewReplacement(extrValue As String, Replacement As String, ByRef CacheArr(,) As String) As Integer
        Dim ReplaceID As Integer = -1
        Dim myTabEntry As Integer
        Dim MyReplaceFound As Boolean = False
        Dim Lauf As Integer

        Try
            For i As Integer = 0 To UBound(CacheArr, 1)
                Lauf = i
                ' Branch order matters: a row that matches both the value and the replacement is
                ' reused, and any other row is counted at most once.
                If CacheArr(i, 0) = extrValue And CacheArr(i, 1) = Replacement Then
                    myTabEntry = CacheArr(i, 2)
                    MyReplaceFound = True
                    Exit For
                ElseIf CacheArr(i, 1) = Replacement Then
                    ReplaceID = ReplaceID + 1
                ElseIf UCase(CacheArr(i, 0)) = extrValue.ToUpper Then
                    ReplaceID = ReplaceID + 1
                ElseIf CacheArr(i, 0) = String.Empty Then
                    Exit For
                End If
            Next

            ' Lauf is the row where the scan stopped. When the table has no empty row, this is the
            ' last row, which is then overwritten.
            If Not MyReplaceFound Then
                CacheArr(Lauf, 0) = extrValue
                CacheArr(Lauf, 1) = Replacement
                CacheArr(Lauf, 2) = ReplaceID + 1
                myTabEntry = ReplaceID + 1
            End If

        Catch ex As Exception
            StoreDebugInfoFile("Function: SetNewReplacement - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: SetNewReplacement - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: SetNewReplacement - StackTrace: ", ex.StackTrace)
        End Try
        Return myTabEntry
    End Function

    ''' <summary>
    ''' Marks the application as licensed only when Licence.INI exists in HOMEPath and CheckLicence
    ''' accepts it, or when DevEnviron is set. Otherwise the title gets the unregistered suffix and
    ''' a new licence template is written.
    ''' </summary>
    Public Sub CheckVersion(ByRef frm As Form)
        Dim appTitle As String
        Dim AAinfo As New AssemblyInfo

        appTitle = AAinfo.Product
        LicFileName = HOMEPath & System.IO.Path.DirectorySeparatorChar & "Licence.INI"

        If System.IO.File.Exists(LicFileName) Then
            LicCheck = CheckLicence()
        Else
            LicCheck = False
        End If

        If DevEnviron Then LicCheck = True

        If Not LicCheck Then
            appTitle = AddTitle(AAinfo.Product)
            ' A failure while writing the template is only logged, so the form still opens.
            Try
                CreateLicenceTemplate()
            Catch ex As Exception
                StoreDebugInfoFile("Sub: CheckVersion - Message   : ", ex.Message)
            End Try
        End If

        frm.Text = appTitle

    End Sub
    ''' <summary>
    ''' The suffix is uppercased, so the title ends in " - [NOT REGISTERED VERSION]".
    ''' </summary>
    Public Function AddTitle(ByRef Title As String) As String
        If Not LicCheck Then
            Return Title & UCase(" - [Not registered version]")
        Else
            Return Title
        End If
    End Function
    Public Function CheckLicence() As Boolean
        Dim LicValid As Boolean
        Dim ReturnValue As Short
        Dim LMC As New btLMClient.LMC
        Dim Check As Short

        ' CheckLicence passes Check = 1, while CreateLicenceTemplate sets Check to 2.
        Check = 1
        LMC.GenericVolSerialNo = LicGenericVolSerialNo
        LMC.Factor1 = LicFactor1
        LMC.Factor2 = LicFactor2
        LMC.LicenceFile = LicFileName
        LMC.ApplName = Application.ProductName
        ReturnValue = LMC.GenLicence(Check, DebugOutputOn)

        ' In the development environment any result from the licence client counts as valid.
        If DevEnviron Then ReturnValue = 0
        If ReturnValue = 0 Then
            LicValid = True

        ElseIf ReturnValue = 1 Then
            LicValid = False

        ElseIf ReturnValue = 2 Then
            LicValid = False
            msg = "Das Gültigkeitsdatum wurde überschritten (Lizenz ist ungültig)." & vbCrLf
            msg = msg & "That's a pity, so the SHAREWARE version is initialized."
            MsgBox(msg, 48)
        Else
            LicValid = False
            msg = "Die max. Anzahl an Ausführungen der Anwendung wurde erreicht." & vbCrLf
            msg = msg & "That's a pity, so the SHAREWARE version is initialized."
            MsgBox(msg, 48)
        End If

        Return LicValid
    End Function

    ''' <summary>
    ''' Writes an empty licence file for this application with the shared factors, the file version,
    ''' today's date as expiry and an execution limit of 999.
    ''' </summary>
    Public Sub CreateLicenceTemplate()
        Dim LMC As New btLMClient.LMC
        Dim Check As Short

        Check = 2
        LMC.GenericVolSerialNo = LicGenericVolSerialNo
        LMC.Factor1 = LicFactor1
        LMC.Factor2 = LicFactor2
        LMC.LicenceFile = LicFileName
        LMC.ApplName = Application.ProductName
        ' The major and minor file version parts are padded to two digits. Example: 3 and 12 give
        ' "03.12". A part of 100 or more keeps only its last two digits.
        LMC.ApplVersion = Microsoft.VisualBasic.Right("00" & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart, 2) & "." & Microsoft.VisualBasic.Right("00" & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart, 2)
        LMC.strExpDate = Format(DateTime.Now, "dd.MM.yyyy")
        LMC.ExecLimit = "999"
        LMC.CreateEmptyLicenceFile()

    End Sub

    ''' <summary>
    ''' The page count is 5 without the extra page and 6 with it. A pos of 0 or more inserts and
    ''' selects the page when it is missing, and -1 removes it when it is present. Any other case
    ''' only changes the selection, to page 0 for -1.
    ''' </summary>
    Public Sub ManageTabs(tc As TabControl, tbp As TabPage, pos As Integer)
        If tc.TabPages.Count = 5 And pos > -1 Then
            tc.TabPages.Insert(pos, tbp)
            tc.SelectedIndex = pos
        ElseIf tc.TabPages.Count = 6 And pos = -1 Then
            tc.TabPages.Remove(tbp)
        Else
            If pos = -1 Then
                tc.SelectedIndex = 0
            Else
                tc.SelectedIndex = pos
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the suffix before the extension. Example: "app.log" with "_anon" gives
    ''' "app_anon.log". A name without an extension simply gets the suffix appended.
    ''' </summary>
    Public Function DetermineLogFileNameAnonymized(LogFileName As String) As String
        Dim myExtension As String = System.IO.Path.GetExtension(LogFileName)
        Dim tmpFile As String

        tmpFile = Mid(LogFileName, 1, Len(LogFileName) - myExtension.Length)
        tmpFile = tmpFile & LogFileNameAnonymizedSuffix & myExtension

        Return tmpFile
    End Function
    ''' <summary>
    ''' Removes every occurrence of the extension text, not just the last one. Example: "web.rules"
    ''' gives "Cache_web.txt". With no extension the name is kept whole.
    ''' </summary>
    Public Function DetermineCacheFilename(RuleName As String) As String
        Dim CheckExtension As String = System.IO.Path.GetExtension(RuleName)

        RuleName = Replace(RuleName, CheckExtension, "")

        Return "Cache_" & RuleName & ".txt"

    End Function

    ''' <summary>
    ''' The button is enabled exactly when the cache file exists; func is passed through, so 2 would
    ''' also delete it.
    ''' </summary>
    Public Sub PreCheckCacheFile(func As Int16, RuleName As String, btn As Button)
        Dim myCheck As Boolean = False

        myCheck = CheckCacheFile(func, RuleName)
        If myCheck Then
            btn.Enabled = True
        Else
            btn.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Reports whether the cache file existed before any deletion, so mode 2 returns True after
    ''' deleting it.
    ''' </summary>
    Public Function CheckCacheFile(func As Int16, RuleName As String) As Boolean
        Dim FileExists As Boolean = False
        Dim filename As String = DetermineCacheFilename(RuleName)

        filename = CacheFileFolder & System.IO.Path.DirectorySeparatorChar & filename
        If System.IO.File.Exists(filename) Then
            FileExists = True
            If func = 2 Then
                System.IO.File.Delete(filename)
            End If
        End If

        Return FileExists
    End Function
    ''' <summary>
    ''' Fills CacheArr from the lines after the "Cached Value Strings:" header until an empty line,
    ''' the end of the file or a full table. The array is a reference, so the caller sees the rows
    ''' even though the parameter is ByVal.
    ''' </summary>
    Public Sub ReadCacheFile(RuleName As String, CacheArr(,) As String)
        Dim StrReader As System.IO.TextReader
        Dim i As Short
        Dim filename As String = DetermineCacheFilename(RuleName)
        Dim TmpLine As String
        Dim SplittedStr(3) As String

        filename = CacheFileFolder & System.IO.Path.DirectorySeparatorChar & filename

        If System.IO.File.Exists(filename) Then
            StrReader = My.Computer.FileSystem.OpenTextFileReader(filename)
            TmpLine = String.Empty

            ' When the header is missing, ReadLine returns Nothing at the end of the file. That
            ' ends this loop, and the next read also yields Nothing, which equals String.Empty.
            Do While TmpLine IsNot Nothing AndAlso TmpLine <> "Cached Value Strings:"
                TmpLine = StrReader.ReadLine
            Loop

            TmpLine = String.Empty
            For i = 0 To UBound(CacheArr, 1)
                TmpLine = StrReader.ReadLine
                If TmpLine = String.Empty Then Exit For

                ' Mid keeps text up to the first space of " ~|~ ", and Trim removes it. Example:
                ' "abc ~|~ X ~|~ 2" gives InStr 4, so "abc "; the rest from 4 + 5 = 9 is "X ~|~
                ' 2", giving "X" and "2".
                SplittedStr(0) = Mid(TmpLine, 1, InStr(TmpLine, " ~|~ "))
                TmpLine = Mid(TmpLine, InStr(TmpLine, " ~|~ ") + 5)
                SplittedStr(1) = Mid(TmpLine, 1, InStr(TmpLine, " ~|~ "))
                TmpLine = Mid(TmpLine, InStr(TmpLine, " ~|~ ") + 5)
                SplittedStr(2) = TmpLine

                CacheArr(i, 0) = SplittedStr(0).Trim
                CacheArr(i, 1) = SplittedStr(1).Trim
                CacheArr(i, 2) = SplittedStr(2).Trim
            Next

            StrReader.Close()

        End If
    End Sub

    ''' <summary>
    ''' Keeps the last lines of the current balloon text and appends infoText. It then shows the
    ''' result with ShowBalloonLines in the title and ShowBalloonTip as the timeout.
    ''' </summary>
    Public Sub ShowBalloonInformation(ni As NotifyIcon, infoText As String)
        Dim outStr As String = String.Empty

        If ShowBalloonInfo Then
            ' Text without a CrLf is not copied, so a single previous line is replaced by infoText
            ' alone.
            If InStr(ni.BalloonTipText, vbCrLf) > 0 Then
                Dim i As Short
                Dim iint As Short
                Dim tmpArray() As String

                ' Example: ShowBalloonLines 3 and text "a" CrLf "b" CrLf "c" give UBound 2 and a
                ' start of 2 - 3 + 2 = 1. "b" and "c" are kept, and with new text "d" three lines
                ' show.
                tmpArray = Split(ni.BalloonTipText, vbCrLf)
                iint = UBound(tmpArray) - ShowBalloonLines + 2
                ' These branches only keep the start at 0 or 1 for short texts. With three lines
                ' allowed, "a" CrLf "b" has UBound 1 and starts at 0, keeping both lines.
                If iint < ShowBalloonLines And UBound(tmpArray) < ShowBalloonLines - 1 Then
                    iint = 0
                ElseIf iint < ShowBalloonLines And UBound(tmpArray) < ShowBalloonLines Then
                    iint = 1
                End If

                Try
                    For i = iint To UBound(tmpArray)
                        ' Copying stops at the first empty line, so a trailing CrLf leaves out
                        ' nothing after it.
                        If tmpArray(i) = String.Empty Then Exit For
                        outStr = outStr & tmpArray(i) & vbCrLf
                    Next
                Catch ex As Exception
                End Try
            End If
            ni.BalloonTipIcon = ToolTipIcon.Info
            ni.BalloonTipTitle = "Last lines: " & ShowBalloonLines.ToString
            ni.BalloonTipText = outStr & infoText
            ni.ShowBalloonTip(ShowBalloonTip)
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Creates the five working folders under the same base path that GetAppDataPath returns.
    ''' CreateDirectory also creates the missing base folders.
    ''' </summary>
    Public Sub ReCreateProgramDataSubFolders()
        Dim ProgramDataPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & System.IO.Path.DirectorySeparatorChar & Application.CompanyName & System.IO.Path.DirectorySeparatorChar & Application.ProductName
        Dim subFolder_anonymized As String = ProgramDataPath & System.IO.Path.DirectorySeparatorChar & "anonymized"
        Dim subFolder_archives As String = ProgramDataPath & System.IO.Path.DirectorySeparatorChar & "archives"
        Dim subFolder_backup As String = ProgramDataPath & System.IO.Path.DirectorySeparatorChar & "backup"
        Dim subFolder_cache As String = ProgramDataPath & System.IO.Path.DirectorySeparatorChar & "cache"
        Dim subFolder_logs As String = ProgramDataPath & System.IO.Path.DirectorySeparatorChar & "logs"

        If Not IO.Directory.Exists(subFolder_anonymized) Then IO.Directory.CreateDirectory(subFolder_anonymized)
        If Not IO.Directory.Exists(subFolder_archives) Then IO.Directory.CreateDirectory(subFolder_archives)
        If Not IO.Directory.Exists(subFolder_backup) Then IO.Directory.CreateDirectory(subFolder_backup)
        If Not IO.Directory.Exists(subFolder_cache) Then IO.Directory.CreateDirectory(subFolder_cache)
        If Not IO.Directory.Exists(subFolder_logs) Then IO.Directory.CreateDirectory(subFolder_logs)

    End Sub

    ''' <summary>
    ''' Copies six program folders and six files from HOMEPath into a staging folder, zips it with
    ''' BackupZIP mode 1, and deletes the staging folder. It returns the text from BackupZIP. If any
    ''' step fails, it returns an empty string and the staging folder is left in place.
    ''' </summary>
    Public Function CreateNoInstallerPackage(TempFolder As String, NoInstallFolder As String) As String
        Dim FileString As String = String.Empty
        Try
            ' TempFolder and NoInstallFolder are joined without a separator, so one of them must
            ' supply it.
            My.Computer.FileSystem.CopyDirectory(HOMEPath & System.IO.Path.DirectorySeparatorChar & "bin", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "bin")
            My.Computer.FileSystem.CopyDirectory(HOMEPath & System.IO.Path.DirectorySeparatorChar & "config", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "config")
            My.Computer.FileSystem.CopyDirectory(HOMEPath & System.IO.Path.DirectorySeparatorChar & "doc", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "doc")
            My.Computer.FileSystem.CopyDirectory(HOMEPath & System.IO.Path.DirectorySeparatorChar & "images", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "images")
            My.Computer.FileSystem.CopyDirectory(HOMEPath & System.IO.Path.DirectorySeparatorChar & "phrases", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "phrases")
            My.Computer.FileSystem.CopyDirectory(HOMEPath & System.IO.Path.DirectorySeparatorChar & "rules", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "rules")

            My.Computer.FileSystem.CopyFile(HOMEPath & System.IO.Path.DirectorySeparatorChar & "Application Diary Book.txt", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "Application Diary Book.txt")
            My.Computer.FileSystem.CopyFile(HOMEPath & System.IO.Path.DirectorySeparatorChar & "melleLio.ini", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "melleLio.ini")
            My.Computer.FileSystem.CopyFile(HOMEPath & System.IO.Path.DirectorySeparatorChar & "EULA.rtf", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "EULA.rtf")
            My.Computer.FileSystem.CopyFile(HOMEPath & System.IO.Path.DirectorySeparatorChar & "Licence.INI", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "Licence.INI")
            My.Computer.FileSystem.CopyFile(HOMEPath & System.IO.Path.DirectorySeparatorChar & "No_Install_Instructions.txt", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "No_Install_Instructions.txt")
            My.Computer.FileSystem.CopyFile(HOMEPath & System.IO.Path.DirectorySeparatorChar & "Readme.rtf", TempFolder & NoInstallFolder & System.IO.Path.DirectorySeparatorChar & "Readme.rtf")

            Dim DirectoryFileCount As New System.IO.DirectoryInfo(TempFolder & NoInstallFolder)
            ' The zip is made only when the staging folder holds at least one file or folder.
            If DirectoryFileCount.EnumerateFiles.Any Or DirectoryFileCount.EnumerateDirectories.Any Then
                FileString = BackupZIP(1, TempFolder & NoInstallFolder, TempFolder, ZipCompressionLevel)
            End If
            ' The staging folder is deleted whether or not a zip was made.
            My.Computer.FileSystem.DeleteDirectory(TempFolder & NoInstallFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)

        Catch ex As Exception
            StoreDebugInfoFile("Function: CreateNoInstallerPackage - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: CreateNoInstallerPackage - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: CreateNoInstallerPackage - StackTrace: ", ex.StackTrace)
        End Try

        Return FileString
    End Function

End Module
