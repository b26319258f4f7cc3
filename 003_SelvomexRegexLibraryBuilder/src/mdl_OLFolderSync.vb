' Shared helpers for the regex library builder: locating the home, data and startup folders;
' stopping a second running instance; testing a value against wildcard exclusion phrases; and
' loading rule files into the UI. Rule files are read through cls_SelfmadeClass into the shared
' fnc_SyncOLrecords.SuchKeyValue buffer. The buffer is reallocated before each read, and each
' filled array is kept in a local. "Regex" and "Replace" entries pair up by index from 1 upward.
' Errors are caught and written through StoreDebugInfoFile rather than rethrown, so callers get a
' default result instead of an exception.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Globalization

Module mdl_OLFolderSync

    Private Const LicGenericVolSerialNo = "4969773161"
    Private Const LicFactor1 As Decimal = 6.553D
    Private Const LicFactor2 As Decimal = 2.7557D

    ''' <summary>
    ''' Returns True only when a file named Dev.txt sits in the folder found by GetHOMEPath, so it
    ''' throws wherever that function throws.
    ''' </summary>
    Public Function IsInIDE() As Boolean

        If IO.File.Exists(GetHOMEPath() & System.IO.Path.DirectorySeparatorChar & "Dev.txt") Then
            Return True
        Else
            Return False
        End If

    End Function
    Public Function GetHOMEPath() As String

        Dim e As String = ""

        ' The startup path must contain a BIN folder, in any case: C:\Tool\bin\Debug gives C:\Tool,
        ' in its own case, as file names are case-sensitive outside Windows. Without one, InStr
        ' returns 0 and Left is called with -1, which throws.
        e = Left(Application.StartupPath(), InStr(GetStartupPath, System.IO.Path.DirectorySeparatorChar & "BIN") - 1)

        Return e

    End Function
    ''' <summary>
    ''' Builds CommonApplicationData\CompanyName\ProductName from the application's assembly
    ''' attributes; the folder is not created here.
    ''' </summary>
    Public Function GetAppDataPath() As String

        Dim e As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & System.IO.Path.DirectorySeparatorChar & Application.CompanyName & System.IO.Path.DirectorySeparatorChar & Application.ProductName

        Return e

    End Function
    Public Function GetStartupPath() As String

        Dim e As String = ""

        ' Upper-casing lets GetHOMEPath find "\BIN" whatever the case of the folder name on disk.
        e = UCase(Application.StartupPath())

        Return e

    End Function

    Public Function AppPath() As String

        Dim fullPath As String
        fullPath = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' Cuts the assembly location at its last separator, so C:\Tool\bin\App.exe gives
        ' C:\Tool\bin with no trailing separator.
        Return Mid(fullPath, 1, InStrRev(fullPath, System.IO.Path.DirectorySeparatorChar) - 1)

    End Function

    ''' <summary>
    ''' Logs and then ends the whole process with End when another instance is found, unless
    ''' fnc_SyncOLrecords.DevEnviron is True.
    ''' </summary>
    Public Sub CheckDuplicateApplication()

        If mdl_OLFolderSync.PrevInstance = True And fnc_SyncOLrecords.DevEnviron = False Then
            Call StoreDebugInfoFile("The application is already started.", "", "", "", "", "")
            End
        End If

    End Sub

    Public Function PrevInstance() As Boolean

        ' The returned array includes the current process, so UBound 0 means it runs alone and
        ' UBound 1 or more means at least one other process has the same name.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            PrevInstance = True
        Else
            PrevInstance = False
        End If

    End Function
    ''' <summary>
    ''' Returns True as soon as one phrase matches extrValue, and False when UseExclusionList is
    ''' False, when nothing matches or when an exception is caught. If ExclusionHasCheckedItems is
    ''' True, only checked items take part; otherwise every item does. A leading or trailing star
    ''' marks a wildcard. After the stars are removed, a plain equality test is also tried, so
    ''' "*abc" still matches the exact value "abc".
    ''' </summary>
    Function evaluateExclusionPhrases(ByVal extrValue As String, ByVal clb As System.Windows.Forms.CheckedListBox, ByVal ExclusionHasCheckedItems As Boolean, ByVal UseExclusionList As Boolean) As Boolean

        Dim ReturnValue As Boolean = False
        Dim ExclStartWith As Boolean = False
        Dim ExclEndsWith As Boolean = False
        Dim ExclStartAndEndWith As Boolean = False
        Dim ExclContains As Boolean = False
        Dim sX As String = String.Empty

        Try

            If UseExclusionList Then

                For i As Integer = 0 To clb.Items.Count - 1

                    sX = clb.Items.Item(i)
                    ' The flags are reset for each item so one phrase's wildcard form does not
                    ' carry over to the next.
                    ExclStartWith = False
                    ExclEndsWith = False
                    ExclStartAndEndWith = False

                    If Left(sX, 1) = "*" Then
                        ExclStartWith = True
                        sX = Mid(sX, 2)
                    End If

                    If Right(sX, 1) = "*" Then
                        ExclEndsWith = True
                        sX = Left(sX, Len(sX) - 1)
                    End If

                    ' With both stars present, the two one-sided flags are replaced by a single
                    ' contains test. For example, "*log*" becomes "log" and matches "catalog.txt".
                    If ExclStartWith And ExclEndsWith Then
                        ExclStartWith = False
                        ExclEndsWith = False
                        ExclStartAndEndWith = True
                    End If

                    If ExclusionHasCheckedItems Then

                        If clb.GetItemChecked(i) = True And sX = extrValue Then
                            ReturnValue = True
                            Exit For
                        End If

                        ' With its stars stripped, "*abc*" matches a value containing the phrase,
                        ' "*abc" one ending with it and "abc*" one beginning with it.
                        If clb.GetItemChecked(i) = True And (ExclStartAndEndWith = True And InStr(extrValue, sX) > 0 Or ExclStartWith = True And extrValue.EndsWith(sX) Or ExclEndsWith = True And InStr(extrValue, sX) = 1) Then
                            ReturnValue = True
                            Exit For
                        End If

                    Else

                        If sX = extrValue Then
                            ReturnValue = True
                            Exit For
                        End If

                        If ExclStartAndEndWith = True And InStr(extrValue, sX) > 0 Or ExclStartWith = True And extrValue.EndsWith(sX) Or ExclEndsWith = True And InStr(extrValue, sX) = 1 Then
                            ReturnValue = True
                            Exit For
                        End If

                    End If

                    ' Runs only for items that did not match, because Exit For skips it on a
                    ' match; the log after the loop records the final result.
                    StoreDebugInfoFile("Function: evaluateExclusionPhrases - ", "extrValue: " & extrValue, "Phase: " & sX, "Match found: " & ReturnValue.ToString, "", "")

                Next

            End If

        Catch ex As Exception

            StoreDebugInfoFile("Function: evaluateExclusionPhrases - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Function: evaluateExclusionPhrases - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Function: evaluateExclusionPhrases - StackTrace: ", ex.StackTrace, "", "", "", "")

        End Try

        ' sX here holds the last phrase examined, with its stars stripped, or an empty string when
        ' the list was not used.
        StoreDebugInfoFile("Function: evaluateExclusionPhrases - ", "extrValue: " & extrValue, "Phase: " & sX, "Match found: " & ReturnValue.ToString, "", "")

        Return ReturnValue

    End Function
    ''' <summary>
    ''' Fills the combo with the collector's language display items, then reads RegexLib/Language
    ''' from the ini file. The value comes back in SuchKeyValue(1). When it is empty, the first
    ''' language is written back as the default and shown.
    ''' </summary>
    Public Sub LoadLanguageData(ByVal cmb As System.Windows.Forms.ComboBox)

        Dim SX As New cls_SelfmadeClass

        Dim LanguageCollector As New System.Globalization.cls_LanguageCollector
        Dim languageCount As Integer
        Dim displayNames As Globalization.cls_CultureInfoDisplayItem() = LanguageCollector.GetLanguages(cls_LanguageCollector.LanguageNameDisplay.DisplayName, languageCount)

        Call cmb.Items.AddRange(displayNames)

        Call SX.SucheKeyInSYSDirect("RegexLib", "Language", fnc_SyncOLrecords.SuchKeyValue, fnc_SyncOLrecords.IniFileName)

        If fnc_SyncOLrecords.SuchKeyValue(1).Length = 0 Then
            Call SX.PutKeyInSYSDirect("RegexLib", "Language", displayNames(0).DisplayName, fnc_SyncOLrecords.IniFileName)
            cmb.Text = displayNames(0).DisplayName
        Else
            cmb.Text = fnc_SyncOLrecords.SuchKeyValue(1)
        End If

    End Sub

    ''' <summary>
    ''' Lists the rules of a file under HOMEPath\rules as "pattern ~|~ replacement" lines in the
    ''' CheckedListBox, replacing its earlier items.
    ''' </summary>
    Public Sub FeedRuleBox(ByVal RuleFilename As String, ByVal clb As System.Windows.Forms.CheckedListBox)

        Dim SX As New cls_SelfmadeClass
        ' These preallocated arrays are replaced by the buffer arrays that SucheKeyInSYS fills
        ' below.
        Dim RegexArray() As String = New String(400) {}
        Dim NewTextArray() As String = New String(400) {}

        Try

            RuleFilename = fnc_SyncOLrecords.HOMEPath & System.IO.Path.DirectorySeparatorChar & "rules" & System.IO.Path.DirectorySeparatorChar & RuleFilename

            'the array must be wiped or the uneditable ArrayEntry 0 will be stuck with the first array entry everything else fine
            fnc_SyncOLrecords.SuchKeyValue = New String(400) {}
            Call SX.SucheKeyInSYS("RuleLines", "Regex", fnc_SyncOLrecords.SuchKeyValue, RuleFilename)
            RegexArray = fnc_SyncOLrecords.SuchKeyValue

            fnc_SyncOLrecords.SuchKeyValue = New String(400) {}
            Call SX.SucheKeyInSYS("RuleLines", "Replace", fnc_SyncOLrecords.SuchKeyValue, RuleFilename)
            NewTextArray = fnc_SyncOLrecords.SuchKeyValue

            ' The buffer is reset after the reads so later users of SuchKeyValue do not see this
            ' file's rule data.
            fnc_SyncOLrecords.SuchKeyValue = New String(400) {}

            clb.Items.Clear()

            ' Entry 0 is not a rule, so the loop starts at 1. It stops at the first empty pattern,
            ' so rules after a gap are not listed.
            For i As Int16 = 1 To UBound(RegexArray)
                If RegexArray(i).Length = 0 Then Exit For
                clb.Items.Add(RegexArray(i) & " ~|~ " & NewTextArray(i))
            Next

        Catch ex As Exception

            StoreDebugInfoFile("Sub: FeedExclusionBox - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: FeedExclusionBox - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: FeedExclusionBox - StackTrace: ", ex.StackTrace, "", "", "", "")

        End Try

    End Sub
    ''' <summary>
    ''' Inserts ReplacementDummy after the first character of every occurrence of extrValue in
    ''' LogFileData. For example, extrValue "secret" with dummy "#" becomes "s#ecret". If an
    ''' exception is caught, the input is returned unchanged.
    ''' </summary>
    Public Function AddDummyString(ByVal LogFileData As String, ByVal extrValue As String, ByVal ReplacementDummy As String) As String

        'Den externen zu ersetzenden String mit Inhalt holen und als Variable weitergeben
        'ab dem zweiten Zeichen des externen Strings einfügen

        Dim TempLogFileData As String = LogFileData

        Try
            Dim x As String = Left(extrValue, 1) & ReplacementDummy & Mid(extrValue, 2)
            TempLogFileData = Replace(LogFileData, extrValue, x)
        Catch ex As Exception
            StoreDebugInfoFile("Function: AddDummyString - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Function: AddDummyString - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Function: AddDummyString - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try

        Return TempLogFileData

    End Function

    ''' <summary>
    ''' Rebuilds the form's regex list from a rule file. Each valid pattern becomes a list item
    ''' carrying a RegexCompilationInfo. The path is used as given, without the rules folder that
    ''' FeedRuleBox prepends.
    ''' </summary>
    Public Sub libraryBuilder_IniLoaded(ByVal RuleFilename As String, ByVal cmbLang As System.Windows.Forms.ComboBox)

        Dim selCultureInfo As cls_CultureInfoDisplayItem = CType(cmbLang.SelectedItem, cls_CultureInfoDisplayItem)
        Dim SX As New cls_SelfmadeClass
        Dim RegexArray() As String = New String(400) {}
        Dim NewTextArray() As String = New String(400) {}

        Try
            ' Works on the default instance of frm_RegexLibraryBuilder, so the option checkboxes
            ' read are those of that instance.
            With frm_RegexLibraryBuilder

                .lvRegexs.Items.Clear()

                'the array must be wiped or the uneditable ArrayEntry 0 will be stuck with the first array entry everything else fine
                fnc_SyncOLrecords.SuchKeyValue = New String(400) {}
                Call SX.SucheKeyInSYS("RuleLines", "Regex", fnc_SyncOLrecords.SuchKeyValue, RuleFilename)
                RegexArray = fnc_SyncOLrecords.SuchKeyValue

                fnc_SyncOLrecords.SuchKeyValue = New String(400) {}
                Call SX.SucheKeyInSYS("RuleLines", "Replace", fnc_SyncOLrecords.SuchKeyValue, RuleFilename)
                NewTextArray = fnc_SyncOLrecords.SuchKeyValue

                ' Unlike FeedRuleBox, this loop does not stop at the first empty entry. It walks
                ' all slots from 1 to 400 and skips the empty ones.
                For i As Int16 = 1 To UBound(RegexArray)
                    If RegexArray(i).Length = 0 Then Continue For

                    Dim errorMessage As String = String.Empty

                    If (IsValidRegex(RegexArray(i), errorMessage)) = False Then
                        ' An invalid pattern only produces the localized Message7 status; that
                        ' entry is skipped and the loop goes on with the next one.
                        fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_RegexLibraryBuilder, "Message7", selCultureInfo.CultureInfo)
                        Call WriteStatus(fnc_SyncOLrecords.msg, False)
                    Else

                        ' Nothing converts to 0, which is RegexOptions.None. Each checked box then
                        ' ORs in its flag, so IgnoreCase (1) plus Multiline (2) gives 3.
                        Dim opts As RegexOptions = Nothing
                        opts = opts Or (If(.chkCompiled.Checked, RegexOptions.Compiled, RegexOptions.None))
                        opts = opts Or (If(.chkECMAScript.Checked, RegexOptions.ECMAScript, RegexOptions.None))
                        opts = opts Or (If(.chkExplicit.Checked, RegexOptions.ExplicitCapture, RegexOptions.None))
                        opts = opts Or (If(.chkIgnoreCase.Checked, RegexOptions.IgnoreCase, RegexOptions.None))
                        opts = opts Or (If(.chkIgnoreWhiteSace.Checked, RegexOptions.IgnorePatternWhitespace, RegexOptions.None))
                        opts = opts Or (If(.chkMultiline.Checked, RegexOptions.Multiline, RegexOptions.None))
                        opts = opts Or (If(.chkRightToLeft.Checked, RegexOptions.RightToLeft, RegexOptions.None))
                        opts = opts Or (If(.chkSingleLine.Checked, RegexOptions.Singleline, RegexOptions.None))

                        ' The replacement text is used both as the type name and as the namespace
                        ' passed below. The textbox ends up showing the value of the last valid
                        ' entry.
                        .txtNamespace.Text = NewTextArray(i)
                        .chkPublic.Checked = True

                        ' RegexCompilationInfo rejects an empty name with an ArgumentException, so
                        ' an empty Replace entry lands in the Catch and stops the remaining
                        ' entries from loading.
                        Dim rci As New RegexCompilationInfo(RegexArray(i), opts, NewTextArray(i), .txtNamespace.Text, .chkPublic.Checked)
                        Dim itm As New ListViewItem
                        itm.Text = NewTextArray(i)
                        itm.SubItems.Add(RegexArray(i))
                        itm.SubItems.Add("None")
                        ' The compilation info travels with the list item in Tag; the visible
                        ' columns are the name, the pattern and "None".
                        itm.Tag = rci

                        .lvRegexs.Items.Add(itm)

                    End If

                Next

            End With

        Catch ex As Exception

            StoreDebugInfoFile("Sub: libraryBuilder_IniLoaded - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: libraryBuilder_IniLoaded - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: libraryBuilder_IniLoaded - StackTrace: ", ex.StackTrace, "", "", "", "")

        End Try

    End Sub

    ''' <summary>
    ''' Checks a pattern by matching it against an empty string, which makes Regex parse it. Parse
    ''' errors and a null pattern both raise ArgumentException or a subclass of it, and the result
    ''' is False with the message. Checkbox options are not applied in this check.
    ''' </summary>
    Public Function IsValidRegex(ByVal regex As String, ByRef errorMessage As String) As Boolean
        IsValidRegex = True
        errorMessage = String.Empty
        Try
            System.Text.RegularExpressions.Regex.Match("", regex)
        Catch ex As ArgumentException
            errorMessage = ex.Message
            IsValidRegex = False
        End Try
    End Function

End Module
