' Windows form for editing a list of named regular expressions and compiling them into a rule
' library assembly. The Load handler resolves the home, data and ini paths, switches debug logging
' by a marker file in the temp folder, applies the chosen language, and can load a library named
' by a -RuleFilename= command-line switch. Each list row carries its RegexCompilationInfo in Tag.
' Adding, editing by selection, deleting and drag reordering all act on those rows, and saving
' copies them in list order into the shared _libraryBuilder before the assembly is built.
' Libraries loaded through _libraryBuilder come back through its LibraryLoaded event, which
' rebuilds the list, and most user texts are looked up by key for the language selected in
' cmbLanguage.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Selvomex.RegexLibraryBuilder.Collections
Imports btAbout

Public Class frm_RegexLibraryBuilder
    ''' <summary>
    ''' Control layout helper. It is fed the form's controls in Load, and only when the ini key
    ''' UseVisualFormResizer is set, so ResizeAllControls in the Resize handler works from what
    ''' FindAllControls recorded.
    ''' </summary>
    Private rs As New Resizer

    ''' <summary>
    ''' One builder serves the whole form: loads from the DLL dialog, the command line and drag-drop
    ''' go through it, and saving refills its Regexs collection and AssemblyName before building.
    ''' </summary>
    Private _libraryBuilder As New cls_RegexLibraryBuilder


    '' <summary>
    '' initialize paths, settings and language; load a rule file given on the command line
    '' </summary>
    '' <param name="sender"></param>
    '' <param name="e"></param>
    '' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub RegexLibraryBuilderForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Startup order matters here: paths first, then the ini file name, then language, because
        ' applying the language writes to the ini file and the later key reads need the ini path.
        Dim cSelf As New cls_SelfmadeClass
        Dim myCC As New cls_ControlCatcher

        Try
            ' The handler is attached before any load call below, because the list is only filled
            ' from the LibraryLoaded event and not from the return of LoadRegexLibrary.
            AddHandler _libraryBuilder.LibraryLoaded, AddressOf Me.libraryBuilder_LibraryLoaded

            ' Basic Parameters
            fnc_SyncOLrecords.DevEnviron = IsInIDE()
            CheckDuplicateApplication()
            fnc_SyncOLrecords.BINPath = mdl_OLFolderSync.GetStartupPath()
            If fnc_SyncOLrecords.DevEnviron Then
                ' In the development environment the home and data folders are the part of the
                ' binary path before "\SOURCE\". For example, "C:\Dev\App\SOURCE\bin\Debug" gives
                ' "C:\Dev\App", since InStr returns the 1-based start of the marker and Left keeps
                ' one character less. Without the marker InStr gives 0, Left gets -1 and throws,
                ' which lands in the Catch below.
                fnc_SyncOLrecords.HOMEPath = Strings.Left(fnc_SyncOLrecords.BINPath, InStr(fnc_SyncOLrecords.BINPath, "\SOURCE\", CompareMethod.Binary) - 1)
                fnc_SyncOLrecords.AppDataPath = Strings.Left(fnc_SyncOLrecords.BINPath, InStr(fnc_SyncOLrecords.BINPath, "\SOURCE\", CompareMethod.Binary) - 1)
            Else
                fnc_SyncOLrecords.HOMEPath = GetHOMEPath()
                fnc_SyncOLrecords.AppDataPath = GetAppDataPath()
            End If

            ' Debug logging is switched by whether the file named DebugOutputFile exists in the
            ' user's temp folder. Creating or deleting that file toggles logging for the next
            ' start, with no ini change.
            If File.Exists(My.Computer.FileSystem.SpecialDirectories.Temp + Path.DirectorySeparatorChar + fnc_SyncOLrecords.DebugOutputFile) Then
                fnc_SyncOLrecords.DebugOutputOn = True
                StoreDebugInfoFile("Debug Logging is switched on.")
            Else
                fnc_SyncOLrecords.DebugOutputOn = False
                StoreDebugInfoFile("Debug Logging is switched off.")
            End If

            Dim switches As String()
            switches = Environment.GetCommandLineArgs()

            ' The ini file always lives directly in the home folder. Every later
            ' SucheKeyInSYSDirect and PutKeyInSYSDirect call in this form reads or writes this one
            ' file.
            fnc_SyncOLrecords.IniFileName = fnc_SyncOLrecords.HOMEPath + Path.DirectorySeparatorChar + "melleLio.ini"

            ' LoadLanguageData fills the combo, and the selected item is then applied through the
            ' Apply button's handler. That handler also stores the language in the ini file, so it
            ' must run after IniFileName is set.
            Call LoadLanguageData(cmbLanguage)
            Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
            btnApplyLanguage_Click(sender, e)

            ' Part for resources export for programmers only
            ' ----------------------------------------------
            Dim myAssemblyName As String
            Dim myFormName As String
            Dim myOutputFilename As String

            ' Export names of resources for later translation in external translators
            ' -----------------------------------------------------------------------
            If fnc_SyncOLrecords.DevEnviron Then
                ' The export file name has no folder, so it is created in the current directory,
                ' named after the form caption, and replaced on each start in the development
                ' environment.
                myOutputFilename = Text & "_resx.csv"
                If File.Exists(myOutputFilename) Then
                    File.Delete(myOutputFilename)
                End If

                myAssemblyName = Application.ProductName + ".1.0.0"
                myFormName = "Form" + Path.DirectorySeparatorChar + "frm_RegexLibraryBuilder"
                myCC.FindAllControls(Me, ToolTip1, myFormName, myOutputFilename, myAssemblyName)
            End If

            Dim i As Int16
            ' SucheKeyInSYSDirect writes into the shared SuchKeyValue array and the value sits at
            ' index 1. Each value is copied out right away because the next read overwrites the
            ' same buffer.
            cSelf.SucheKeyInSYSDirect("General", "RuleFilesFolder", fnc_SyncOLrecords.SuchKeyValue, fnc_SyncOLrecords.IniFileName)
            fnc_SyncOLrecords.RuleFilesFolder = RemoveAppPath(fnc_SyncOLrecords.SuchKeyValue(1))
            cSelf.SucheKeyInSYSDirect("General", "UseVisualFormResizer", fnc_SyncOLrecords.SuchKeyValue, fnc_SyncOLrecords.IniFileName)
            fnc_SyncOLrecords.UseVisualFormResizer = fnc_SyncOLrecords.SuchKeyValue(1)
            If fnc_SyncOLrecords.UseVisualFormResizer Then
                ' Control positions are captured once here. Without this call the Resize handler
                ' would have nothing recorded to scale.
                rs.FindAllControls(Me)
            End If

            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message17", selLanguage.CultureInfo)

            i = 0
            If UBound(switches) > 0 Then
                Dim j As Int16

                ' Index 0 of GetCommandLineArgs is the program itself, so switches are scanned
                ' from 1. The switch may appear anywhere in an argument, and its value is
                ' everything after the first "=".
                For j = 1 To UBound(switches)
                    If InStr(switches(j), "-RuleFilename=") > 0 Then
                        txtAssemblyFileName.Text = Mid(switches(j), InStr(switches(j), "=") + 1)
                        i = i + 1
                        ' The given name is taken as relative to the rules folder under the home
                        ' folder. For example, "-RuleFilename=web.dll" becomes
                        ' HOMEPath\rules\web.dll. With several such switches each one is loaded in
                        ' turn, and the last one stays in the text box.
                        txtAssemblyFileName.Text = fnc_SyncOLrecords.HOMEPath + Path.DirectorySeparatorChar + "rules" + Path.DirectorySeparatorChar + txtAssemblyFileName.Text
                        _libraryBuilder.LoadRegexLibrary(txtAssemblyFileName.Text)
                    End If
                Next j
            End If

        Catch err As Exception
            ' Any startup failure is logged with message, source and stack trace, and then the
            ' user is told. Steps after the failing one are skipped.
            StoreDebugInfoFile("Sub: RegexLibraryBuilderForm_Load - Message   : ", err.Message)
            StoreDebugInfoFile("Sub: RegexLibraryBuilderForm_Load - Source    : ", err.Source)
            StoreDebugInfoFile("Sub: RegexLibraryBuilderForm_Load - StackTrace: ", err.StackTrace)
            Try
                ' This inner Try covers a localized lookup that can itself fail, for example when
                ' no language is selected and selLanguage is Nothing. In that case a fixed English
                ' text is shown instead.
                Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
                fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message1", selLanguage.CultureInfo)
                MessageBox.Show(Me, fnc_SyncOLrecords.msg)
            Catch ex As Exception
                fnc_SyncOLrecords.msg = "The application could not entirely be started. Please check the control file (melleLio.INI)."
                MessageBox.Show(Me, fnc_SyncOLrecords.msg)
            End Try
        End Try
    End Sub


    '' Resize
    '''' <summary>
    '''' Resize all controls in form if resizing of form takes place
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub frm_RegexLibraryBuilder_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resizing only happens when the ini switch was on at startup, which matches the capture
        ' done in Load.
        If fnc_SyncOLrecords.UseVisualFormResizer = True Then
            rs.ResizeAllControls(Me)
        End If
    End Sub


    Private Sub frm_RegexLibraryBuilder_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the form ends the whole application through Application.Exit, which closes the
        ' form once more (Mono raises this event again, without stopping the repetition).
        If e.CloseReason <> CloseReason.ApplicationExitCall Then btnExit_Click(sender, e)
    End Sub


    '' <summary>
    '' add new Regex expression to list
    '' </summary>
    '' <param name="sender"></param>
    '' <param name="e"></param>
    '' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Dim cSelf As New cls_SelfmadeClass
        Dim RegexNameFilter As String
        Dim NamespaceFilter As String

        Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem

        ' Both filter patterns are read from the [RegexLib] section on every click, so edits to
        ' the ini file take effect without a restart.
        cSelf.SucheKeyInSYSDirect("RegexLib", "RegexNameFilter", fnc_SyncOLrecords.SuchKeyValue, fnc_SyncOLrecords.IniFileName)
        RegexNameFilter = fnc_SyncOLrecords.SuchKeyValue(1)
        cSelf.SucheKeyInSYSDirect("RegexLib", "NamespaceFilter", fnc_SyncOLrecords.SuchKeyValue, fnc_SyncOLrecords.IniFileName)
        NamespaceFilter = fnc_SyncOLrecords.SuchKeyValue(1)

        ' Checks run in order: pattern present, name present, name filter, namespace present,
        ' namespace filter, pattern syntax, then duplicate. The first failure writes its status
        ' message and stops.
        If txtRegex.Text.Length < 1 Then
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message2", selLanguage.CultureInfo)
            WriteStatus(fnc_SyncOLrecords.msg)
            Return
        End If

        If txtRegexName.Text.Length < 1 Then
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message3", selLanguage.CultureInfo)
            WriteStatus(fnc_SyncOLrecords.msg)
            Return
        End If

        If Not Regex.IsMatch(txtRegexName.Text, RegexNameFilter) Then
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message4", selLanguage.CultureInfo)
            WriteStatus(fnc_SyncOLrecords.msg)
            Return
        End If

        If txtNamespace.Text.Length < 1 Then
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message5", selLanguage.CultureInfo)
            WriteStatus(fnc_SyncOLrecords.msg)
            Return
        End If

        If Not Regex.IsMatch(txtNamespace.Text, NamespaceFilter) Then
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message6", selLanguage.CultureInfo)
            WriteStatus(fnc_SyncOLrecords.msg)
            Return
        End If

        ' The pattern is checked first, because on Yes the duplicate check removes the existing
        ' entry.
        Dim err As String = String.Empty

        If Not IsValidRegex(txtRegex.Text, err) Then
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message7", selLanguage.CultureInfo)
            WriteStatus(fnc_SyncOLrecords.msg)
            Return
        End If

        If Not RegexNameValid() Then
            Return
        End If

        Dim options As RegexOptions

        ' options starts as RegexOptions.None and each checked box adds its flag by Or. For
        ' example, IgnoreCase plus Multiline shows in the list's third column as "IgnoreCase,
        ' Multiline" through ToString.
        options = options Or (If(chkCompiled.Checked, RegexOptions.Compiled, 0))
        options = options Or (If(chkECMAScript.Checked, RegexOptions.ECMAScript, 0))
        options = options Or (If(chkExplicit.Checked, RegexOptions.ExplicitCapture, 0))
        options = options Or (If(chkIgnoreCase.Checked, RegexOptions.IgnoreCase, 0))
        options = options Or (If(chkIgnoreWhiteSace.Checked, RegexOptions.IgnorePatternWhitespace, 0))
        options = options Or (If(chkMultiline.Checked, RegexOptions.Multiline, 0))
        options = options Or (If(chkRightToLeft.Checked, RegexOptions.RightToLeft, 0))
        options = options Or (If(chkSingleLine.Checked, RegexOptions.Singleline, 0))

        ' The arguments are pattern, options, class name, namespace and public flag, taken as they
        ' stand from the input fields.
        Dim info As New RegexCompilationInfo(txtRegex.Text, options, txtRegexName.Text, txtNamespace.Text, chkPublic.Checked)

        Dim itm As New ListViewItem

        itm.Text = info.Name
        itm.SubItems.Add(info.Pattern)
        itm.SubItems.Add(info.Options.ToString())
        ' The row's Tag holds the full RegexCompilationInfo. Selection, duplicate checks and
        ' saving read it back from there instead of from the shown texts.
        itm.Tag = info

        lvRegexs.Items.Add(itm)

        ' The input fields are cleared only after a successful add. Every failed check above
        ' returns with the fields untouched so the user can correct them.
        ResetRegexGroupBox()
    End Sub



    '''' <summary>
    '''' remove/delete selected Regex expression from list
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
        Dim l_str As String
        Dim l_res As DialogResult

        ' Message8 is the question and Message9 the caption. The name in the question comes from
        ' txtRegexName, which the selection handler fills with the selected row's name.
        fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message8", selLanguage.CultureInfo)
        l_str = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message9", selLanguage.CultureInfo)
        ' Only a single selected row can be deleted; with none or several selected the click does
        ' nothing.
        If lvRegexs.SelectedItems.Count = 1 Then
            l_res = MessageBox.Show(fnc_SyncOLrecords.msg & " '" + txtRegexName.Text + "'?", l_str, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If l_res = DialogResult.Yes Then
                lvRegexs.Items.RemoveAt(lvRegexs.SelectedIndices(0))
                ResetRegexGroupBox()
            End If
        End If
    End Sub


    '''' <summary>
    '''' load existing Regex library (Rule File (DLL))
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub btnLoadDLL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadDLL.Click
        Dim l_Dialog As New OpenFileDialog

        l_Dialog.Filter = "Regex Library (*.dll)|*.dll"
        l_Dialog.InitialDirectory = fnc_SyncOLrecords.RuleFilesFolder
        If l_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Loading goes through the builder, and the list is rebuilt by the LibraryLoaded
            ' handler. The text box then keeps the full chosen path as the save target.
            _libraryBuilder.LoadRegexLibrary(l_Dialog.FileName)
            txtAssemblyFileName.Text = l_Dialog.FileName
        End If

    End Sub

    '###################################################################################################################################################################################################################
    Private Sub btnLoadINI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadINI.Click
        Dim l_Dialog As New OpenFileDialog

        l_Dialog.Filter = "Regex Rule File (*.ini)|*.ini"
        l_Dialog.InitialDirectory = fnc_SyncOLrecords.RuleFilesFolder
        If l_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The rule file is passed with the language combo to libraryBuilder_IniLoaded. The
            ' save target is then derived from its path with a .dll extension.
            libraryBuilder_IniLoaded(l_Dialog.FileName, cmbLanguage)
            ' ".INI" is replaced in any case, the path keeps its own. Example: "c:\rules\web.ini"
            ' becomes "c:\rules\web.dll". Any ".INI" inside a folder name is replaced as well.
            txtAssemblyFileName.Text = Replace(l_Dialog.FileName, ".INI", ".dll", Compare:=CompareMethod.Text)
            ' A rule file carries no assembly version here, so the version field is reset to a
            ' default that passes the save check.
            txtAssemblyVersion.Text = "1.0.0.0"
        End If

    End Sub


    '''' <summary>
    '''' save new/existing Regex library (Rule File (DLL))
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub btnSaveDLL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveDLL.Click
        Dim doContinue As Boolean = False
        Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem

        If Regex.IsMatch(txtAssemblyVersion.Text, "^\d+(\.\d+){1,3}$") Then
            doContinue = True
        Else
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message10", selLanguage.CultureInfo)
            Dim l_str1 As String = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message11", selLanguage.CultureInfo)
            Dim l_str2 As String = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message12", selLanguage.CultureInfo)
            WriteStatus(fnc_SyncOLrecords.msg + vbNewLine + l_str1 + vbNewLine + l_str2)
        End If

        If File.Exists(txtAssemblyFileName.Text) AndAlso doContinue Then
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message13", selLanguage.CultureInfo)
            Dim l_str3 As String = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message14", selLanguage.CultureInfo)
            ' An existing target needs a Yes to continue; No leaves doContinue False and nothing
            ' is built.
            doContinue = DialogResult.Yes = MessageBox.Show(fnc_SyncOLrecords.msg & " " + txtAssemblyFileName.Text & "?", l_str3, MessageBoxButtons.YesNo)
        End If

        If doContinue Then
            ' The builder's collection is rebuilt from the list every time, so the library order
            ' follows the current row order, including any drag reordering.
            _libraryBuilder.Regexs.Clear()
            For Each itm As ListViewItem In lvRegexs.Items
                _libraryBuilder.Regexs.Add(TryCast(itm.Tag, RegexCompilationInfo))
            Next

            _libraryBuilder.AssemblyName.Version = New Version(txtAssemblyVersion.Text)
            ' The assembly name is the target file name without its extension; for example,
            ' D:\Rules\web.dll gives "web".
            _libraryBuilder.AssemblyName.Name = Path.GetFileNameWithoutExtension(txtAssemblyFileName.Text)
            ' The library is built in the current directory, made the startup folder here, and moved
            ' afterwards. Example: target D:\Rules\web.dll is built as <StartupPath>\web.dll, then
            ' moved to D:\Rules.
            _libraryBuilder.AssemblyName.CodeBase = Path.GetDirectoryName(txtAssemblyFileName.Text)
            Directory.SetCurrentDirectory(Application.StartupPath)
            _libraryBuilder.SaveRegexLibrary()

            ' Delete Rule file if it exists - Replace by moving the file that has been created in the startup folder
            ' -----------------------------------------------------------------------------------------------------
            If String.Equals(Path.GetFullPath(txtAssemblyFileName.Text), Path.GetFullPath(Application.StartupPath + Path.DirectorySeparatorChar + Path.GetFileName(txtAssemblyFileName.Text)), StringComparison.OrdinalIgnoreCase) Then
                ' A target in the startup folder is the file just created there: it stays.
            ElseIf File.Exists(txtAssemblyFileName.Text) Then
                File.Delete(txtAssemblyFileName.Text)
                ' An existing target is deleted first because File.Move does not overwrite. The
                ' file just built in the startup folder then takes its place.
                File.Move(Application.StartupPath + Path.DirectorySeparatorChar + Path.GetFileName(txtAssemblyFileName.Text), txtAssemblyFileName.Text)
            ElseIf File.Exists(Application.StartupPath + Path.DirectorySeparatorChar + Path.GetFileName(txtAssemblyFileName.Text)) Then
                ' Move the rule file if it exists in the startup folder
                ' -----------------------------------------------------------------------------------------------------
                File.Move(Application.StartupPath + Path.DirectorySeparatorChar + Path.GetFileName(txtAssemblyFileName.Text), txtAssemblyFileName.Text)
            End If

            ' Success is reported only by checking that the target file now exists. No exception
            ' message from the build is shown here.
            If File.Exists(txtAssemblyFileName.Text) Then
                fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message15", selLanguage.CultureInfo)
                WriteStatus(fnc_SyncOLrecords.msg)
            End If
        End If

    End Sub


    '''' <summary>
    '''' close application
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' Application.Exit closes the form with CloseReason.ApplicationExitCall, which the
        ' FormClosing handler lets pass without calling back here.
        Application.Exit()
    End Sub


    '''' <summary>
    '''' clear data input fields
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ResetRegexGroupBox()
    End Sub


    '###################################################################################################################################################################################################################
    Public Sub LoadColumnText()
        Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
        Dim lString As String

        ' Column order is name, pattern and options, matching the order in which rows add their
        ' sub-items. This is public and is rerun whenever the language is applied.
        lString = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu1", selLanguage.CultureInfo)
        lvRegexs.Columns(0).Text = lString
        lString = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu2", selLanguage.CultureInfo)
        lvRegexs.Columns(1).Text = lString
        lString = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Menu3", selLanguage.CultureInfo)
        lvRegexs.Columns(2).Text = lString
    End Sub

    '' <summary>
    '' Event invoked when the selected Regex expression on the list is changed
    '' </summary>
    '' <param name="sender"></param>
    '' <param name="e"></param>
    '' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub lvRegexsRegexs_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvRegexs.SelectedIndexChanged
        Dim info As RegexCompilationInfo

        ' Only a single selection loads the editor fields; with zero or several rows selected,
        ' Delete is disabled and the fields keep their contents.
        If lvRegexs.SelectedItems.Count = 1 Then
            info = TryCast(lvRegexs.SelectedItems(0).Tag, RegexCompilationInfo)
            If info IsNot Nothing Then
                txtRegex.Text = info.Pattern
                txtNamespace.Text = info.Namespace
                txtRegexName.Text = info.Name
                chkPublic.Checked = info.IsPublic
                ' Each checkbox is set by masking its flag out of the stored options, which is the
                ' reverse of the Or chain in btnAdd_Click.
                chkCompiled.Checked = (info.Options And RegexOptions.Compiled) = RegexOptions.Compiled
                chkECMAScript.Checked = (info.Options And RegexOptions.ECMAScript) = RegexOptions.ECMAScript
                chkExplicit.Checked = (info.Options And RegexOptions.ExplicitCapture) = RegexOptions.ExplicitCapture
                chkIgnoreCase.Checked = (info.Options And RegexOptions.IgnoreCase) = RegexOptions.IgnoreCase
                chkIgnoreWhiteSace.Checked = (info.Options And RegexOptions.IgnorePatternWhitespace) = RegexOptions.IgnorePatternWhitespace
                chkMultiline.Checked = (info.Options And RegexOptions.Multiline) = RegexOptions.Multiline
                chkRightToLeft.Checked = (info.Options And RegexOptions.RightToLeft) = RegexOptions.RightToLeft
                chkSingleLine.Checked = (info.Options And RegexOptions.Singleline) = RegexOptions.Singleline
            End If
            btnDelete.Enabled = True
        Else
            btnDelete.Enabled = False
        End If
    End Sub


    '''' <summary>
    '''' load/show selected Regex library (Rule File (DLL))
    '''' </summary>
    '''' <param name="regexs"></param>
    '''' <param name="assemblyName"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub libraryBuilder_LibraryLoaded(ByVal regexs As cls_RegexCompilationInfoCollection, ByVal assemblyName As AssemblyName)
        Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
        ' The loaded assembly's version replaces the version field, so a later save keeps it
        ' unless the user edits it.
        txtAssemblyVersion.Text = assemblyName.Version.ToString()

        ' The list is always emptied first: a library with no rules leaves an empty list plus the
        ' Message16 status, not the old rows.
        lvRegexs.Items.Clear()

        If regexs IsNot Nothing AndAlso regexs.Count > 0 Then
            For Each info As RegexCompilationInfo In regexs
                Dim itm As New ListViewItem

                itm.Text = info.Name
                itm.SubItems.Add(info.Pattern)
                itm.SubItems.Add(info.Options.ToString())
                itm.Tag = info
                lvRegexs.Items.Add(itm)
            Next
        Else
            fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message16", selLanguage.CultureInfo)
            WriteStatus(fnc_SyncOLrecords.msg)
        End If

    End Sub


    '''' <summary>
    '''' Clear data input fields
    '''' </summary>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub ResetRegexGroupBox()
        ' Only the pattern, names and option boxes are cleared. chkPublic keeps its state, so the
        ' last visibility choice carries over to the next entry.
        txtRegex.Text = String.Empty
        txtNamespace.Text = String.Empty
        txtRegexName.Text = String.Empty
        chkCompiled.Checked = False
        chkECMAScript.Checked = False
        chkExplicit.Checked = False
        chkIgnoreCase.Checked = False
        chkIgnoreWhiteSace.Checked = False
        chkMultiline.Checked = False
        chkRightToLeft.Checked = False
        chkSingleLine.Checked = False
    End Sub


    '''' <summary>
    '''' Check if Regex name is already existing. When named, ask whether to overwrite
    '''' </summary>
    '''' <returns></returns>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Function RegexNameValid() As Boolean
        ' True means the entry may be added: either no row has the same namespace and name, or the
        ' user agreed to replace the matching row.
        Dim l_ret As Boolean = True
        Dim l_res As DialogResult


        Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem
        For Each itm As ListViewItem In lvRegexs.Items
            ' Both namespace and name must match, compared exactly and case-sensitively through
            ' Object.Equals on the strings. Rows with the same name in another namespace do not
            ' count.
            If Object.Equals(DirectCast(itm.Tag, RegexCompilationInfo).Namespace, txtNamespace.Text) AndAlso Object.Equals(itm.Text, txtRegexName.Text) Then
                Dim l_Header As String
                Dim l_str As String

                fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message17", selLanguage.CultureInfo)
                l_str = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message18", selLanguage.CultureInfo)
                l_Header = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message19", selLanguage.CultureInfo)
                l_res = MessageBox.Show(fnc_SyncOLrecords.msg + " " + itm.Text + " " + l_str, l_Header, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' On Yes the old row is removed here, before btnAdd_Click appends the new one, so
                ' a replaced rule moves to the end of the list.
                If l_res = DialogResult.Yes Then
                    l_ret = True
                    lvRegexs.Items.Remove(itm)
                Else
                    l_ret = False
                End If
            End If
        Next

        Return l_ret
    End Function


    '''' <summary>
    '''' Fill namespace with name of rule file
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub txtRegexName_TextChanged(sender As Object, e As EventArgs) Handles txtRegexName.TextChanged
        ' Every change to the name overwrites the namespace with the same text. A different
        ' namespace has to be typed after the name.
        txtNamespace.Text = txtRegexName.Text
    End Sub


    '''' <summary>
    '''' Apply language to form
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub btnApplyLanguage_Click(sender As Object, e As EventArgs) Handles btnApplyLanguage.Click
        Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem

        ' ChangeLanguage relabels the form, and the list headers are refreshed separately because
        ' they are set from message keys.
        cls_FormLanguageSwitchSingleton.Instance.ChangeLanguage(Me, selLanguage.CultureInfo)
        Call LoadColumnText()
        ' DoEvents lets the relabelled form repaint before the ini file is written.
        Application.DoEvents()
        Dim cSelf As New cls_SelfmadeClass
        ' The combo's display text, not the culture, is stored under [RegexLib] Language in the
        ' ini file.
        cSelf.PutKeyInSYSDirect("RegexLib", "Language", cmbLanguage.Text, fnc_SyncOLrecords.IniFileName)

    End Sub


    '''' <summary>
    '''' Event invoked when a mouse move occurs over the list
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub lvRegexs_MouseMove(sender As Object, e As MouseEventArgs) Handles lvRegexs.MouseMove
        ' Each mouse move with the left button held starts a drag of the current selection. Copy
        ' and Move are both offered, and DragEnter picks between them.
        If e.Button = MouseButtons.Left Then
            Dim sourceListView As ListView = DirectCast(sender, ListView)
            ' DoDragDrop blocks until the drop finishes. For a move inside this list, DragDrop has
            ' already inserted clones, so removing the originals here reorders rows. The originals
            ' are taken before the drag: after the drop the inserted clone is the selected row.
            Dim draggedItems As ListViewItem() = sourceListView.SelectedItems.Cast(Of ListViewItem)().ToArray()
            Dim dde As DragDropEffects = sourceListView.DoDragDrop(sourceListView.SelectedItems, DragDropEffects.Copy Or DragDropEffects.Move)

            ' Only a Move result removes the original rows. A Copy drop leaves them, so the list
            ' then holds the rows twice.
            If dde = DragDropEffects.Move Then
                For Each itm As ListViewItem In draggedItems
                    sourceListView.Items.Remove(itm)
                Next
            End If
        End If
    End Sub


    '''' <summary>
    '''' Event invoked when we drag a selected rule
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################################
    Private Sub lvRegexs_DragEnter(sender As Object, e As DragEventArgs) Handles lvRegexs.DragEnter
        If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
            ' Bit 8 of KeyState is the Ctrl key: a drag with Ctrl held copies, and without it
            ' moves. Data of any other type gets no effect and cannot be dropped.
            If (e.KeyState And 8) = 8 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub


    '''' <summary>
    '''' Event invoked when a mouse drop occurs over the list
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    '###################################################################################################################################################################################################
    Private Sub lvRegexs_DragDrop(sender As Object, e As DragEventArgs) Handles lvRegexs.DragDrop
        Dim targetListView As ListView = DirectCast(sender, ListView)
        ' The drop point comes from the screen cursor position turned into list coordinates, then
        ' hit-tested to find the row under it.
        Dim cursorLocation As Point = targetListView.PointToClient(Cursor.Position)
        Dim info As ListViewHitTestInfo = targetListView.HitTest(cursorLocation)
        Dim itms As ListView.SelectedListViewItemCollection = DirectCast(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)

        ' A drop on empty space appends the rows. A drop on a row inserts them before that row. Each row is built anew
        ' from the dragged row's texts, rule and selection: Mono's clone keeps its sub-items at the list's top, undrawn.
        Dim newRow = Function(itm As ListViewItem) New ListViewItem(itm.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()) With {.Tag = itm.Tag, .Selected = itm.Selected}
        If info.Item Is Nothing Then
            For Each itm As ListViewItem In itms
                targetListView.Items.Add(newRow(itm))
            Next
        Else
            For Each itm As ListViewItem In itms
                ' Each insert goes at the target row's current index, which grows by one after
                ' every insert. For example, rows A and B dropped on row T at index 3 are placed
                ' as A at 3, then B at 4, giving A, B, T, so the dragged order is kept.
                targetListView.Items.Insert(info.Item.Index, newRow(itm))
            Next
        End If
    End Sub


    '###################################################################################################################################################################################################################
    Private Sub btnNewAssembly_Click(sender As Object, e As EventArgs) Handles btnNewAssembly.Click
        Dim myFile As cls_SelfmadeClass
        Dim selLanguage As cls_CultureInfoDisplayItem = cmbLanguage.SelectedItem

        myFile = New cls_SelfmadeClass()
        fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message20", selLanguage.CultureInfo)
        Dim lString As String = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(Me, "Message21", selLanguage.CultureInfo)
        ' PutRuleFileName is given a title and prompt text and returns the chosen file name. An
        ' empty result leaves the current target unchanged.
        Dim validfilename As String = myFile.PutRuleFileName(fnc_SyncOLrecords.msg, lString)
        ' The status line is cleared whether or not a name was chosen.
        WriteStatus(String.Empty)
        If validfilename.Length > 0 Then
            txtAssemblyFileName.Text = validfilename
        End If
        StoreDebugInfoFile("SUB: btnZIPfolder_Click - ", "Rule File Folder: " & txtAssemblyFileName.Text)
    End Sub


    Private Sub btnAbout_Click(sender As Object, e As EventArgs) Handles btnAbout.Click
        Dim myAssemblyInfo As AssemblyInfo
        Dim myFileName As String
        Dim myText As String = String.Empty
        Dim objStreamReader As StreamReader

        ' About button
        ' ------------
        myAssemblyInfo = New AssemblyInfo
        btAboutBox.lblTitle.Text = myAssemblyInfo.Product
        btAboutBox.lblJobDescr.Text = myAssemblyInfo.Description
        btAboutBox.lblTitle2.Text = "for Windows 10, 11"
        btAboutBox.lblVersion.Text = myAssemblyInfo.Version
        btAboutBox.lblBT.Text = myAssemblyInfo.Copyright
        btAboutBox.lblWWW.Text = "https://www.vendor.example"
        btAboutBox.lblINIFileName.Text = fnc_SyncOLrecords.HOMEPath + Path.DirectorySeparatorChar + "Licence.INI"
        btAboutBox.lblRegTitle.Text = "melleLioRegexLib"

        ' The licence text is read from Licence.INI in the home folder, the same path shown in the
        ' box. A missing file gives a fixed notice instead.
        myFileName = fnc_SyncOLrecords.HOMEPath + Path.DirectorySeparatorChar + "Licence.INI"
        If File.Exists(myFileName) Then
            objStreamReader = New StreamReader(myFileName)
            Using (objStreamReader)
                myText = objStreamReader.ReadToEnd
                objStreamReader.Close()
                btAboutBox.txtLicence.Text = myText
            End Using
        Else
            btAboutBox.txtLicence.Text = "Licence file not found."
        End If

        btAboutBox.Visible = True
        btAboutBox.Show()
    End Sub


    Public Sub ControlEffects(e As DragEventArgs)
        ' Only file drops are accepted, and as copies. For any other data the effect stays None
        ' and the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub


    Public Sub PlaceFilename(e As DragEventArgs, tb As TextBox)
        ' When several files are dropped, only the first one is used.
        Dim FileList() As String = e.Data.GetData(DataFormats.FileDrop)
        tb.Text = FileList(0)
    End Sub

    '' DragDrop event routine into text fields
    '###################################################################################################################################################################################################################
    Private Sub txtAssemblyFileName_DragDrop(sender As Object, e As DragEventArgs) Handles txtAssemblyFileName.DragDrop
        PlaceFilename(e, sender)
        ' The extension test is case-insensitive by upper-casing. Any other dropped file is
        ' treated as a rule file.
        If Strings.Right(sender.Text.ToString.ToUpper, 4) = ".DLL" Then
            _libraryBuilder.LoadRegexLibrary(sender.Text.ToString)
            txtAssemblyFileName.Text = sender.Text.ToString
        Else
            libraryBuilder_IniLoaded(sender.Text.ToString, cmbLanguage)
            ' The whole path is upper-cased before the replace, so the target shows in capitals;
            ' for example, c:\rules\web.ini becomes C:\RULES\WEB.DLL.
            txtAssemblyFileName.Text = Replace(sender.Text.ToString.ToUpper, ".INI", ".DLL")
            txtAssemblyVersion.Text = "1.0.0.0"
        End If
    End Sub


    Private Sub txtAssemblyFileName_DragEnter(sender As Object, e As DragEventArgs) Handles txtAssemblyFileName.DragEnter
        ' The file-drop check is shared through ControlEffects, so the text box accepts files
        ' only.
        ControlEffects(e)
    End Sub
End Class
