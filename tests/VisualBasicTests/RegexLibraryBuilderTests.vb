Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Reflection
Imports Selvomex.RegexLibraryBuilder

''' <summary>
''' 003: each test starts the builder as from HOME/bin of its own temporary HOME (melleLio.ini,
''' rules/CATEGORYLIST.dll) and runs its main form, the default instance its modules write into.
''' </summary>
Public Class RegexLibraryBuilderTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes an instance per test, so each test gets its own HOME: a new GUID-named folder
    ''' under the system temp path, deleted in Dispose.
    ''' </summary>
    Private ReadOnly home As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    ''' <summary>
    ''' The command line and the current directory are kept so Dispose can put the test process back
    ''' as it was.
    ''' </summary>
    Private ReadOnly testArgs As String() = Environment.GetCommandLineArgs()
    Private ReadOnly testDir As String = Environment.CurrentDirectory
    ''' <summary>
    ''' The builder's assembly. Its folder supplies CATEGORYLIST.dll here and every DLL in
    ''' ExitEndsTheProgram.
    ''' </summary>
    Private ReadOnly program As String = GetType(frm_RegexLibraryBuilder).Assembly.Location

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(home, "bin"))
        Directory.CreateDirectory(Path.Combine(home, "rules"))
        ' This library loads as 9 rules, among them IPEXTERN, with version 1.0.0.0.
        File.Copy(Path.Combine(Path.GetDirectoryName(program), "CATEGORYLIST.dll"), Path.Combine(home, "rules", "CATEGORYLIST.dll"))
        ' RuleFilesFolder must come out as HOME/rules. RegexNameFilter rejects "two words" and
        ' NamespaceFilter rejects "lower" when rules are added.
        ' SaveTakesARuleNamedLikeACSharpKeyword loosens NamespaceFilter so that "int" passes.
        File.WriteAllLines(Path.Combine(home, "melleLio.ini"), {"[General]", "RuleFilesFolder=App.Path/rules", "UseVisualFormResizer=True", "[RegexLib]",
                                                              "RegexNameFilter=^\w+$", "NamespaceFilter=^[A-Z_]+$", "Language=Invariant Language (Invariant Country)"})
        ' With no switches the command line is just HOME/bin/<program file>, as if the builder
        ' were started from there.
        Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose runs after each test, even a failed one, so the arguments and directory always
        ' go back and HOME is removed with everything in it.
        SetCommandLine(testArgs)
        Environment.CurrentDirectory = testDir
        Directory.Delete(home, True)
    End Sub

    Private Sub Start(ParamArray switches As String())
        ' argv(0) is the program path in HOME/bin and switches follow, e.g. {".../bin/<program>",
        ' "-RuleFilename=CATEGORYLIST.dll"}.
        Dim argv = {Path.Combine(home, "bin", Path.GetFileName(program))}.Concat(switches).ToArray()
        SetCommandLine(argv)
    End Sub

    ''' <summary>The program's main form: the default instance (My.Forms) its modules write into.</summary>
    Private Shared Function MainForm() As Form
        ' My.MyProject is Friend, hence NonPublic and Static. Its Forms object has one property
        ' per form, and reading frm_RegexLibraryBuilder returns the default instance, creating it
        ' on first access.
        Dim forms = GetType(frm_RegexLibraryBuilder).Assembly.GetType("Selvomex.RegexLibraryBuilder.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty("frm_RegexLibraryBuilder").GetValue(forms), Form)
    End Function

    Private Shared Function Status(form As Form) As String
        ' The label is found by name among the StatusStrip's items.
        Return Ctl(Of StatusStrip)(form, "StatusStrip1").Items("ToolStripStatusLabel1").Text
    End Function

    Private Shared Function Resource(key As String) As String
        ' Reads strings from the form's own resources, so expected texts follow the resources
        ' instead of being spelled out.
        Return New ComponentResourceManager(GetType(frm_RegexLibraryBuilder)).GetString(key)
    End Function

    <Fact>
    Public Sub StartReadsTheIniAndTheLanguage()
        Dim form = MainForm()
        RunForm(form, Sub()
                          ' The list's width is taken before the form is widened by 100 pixels,
                          ' and the list must grow with it.
                          Dim list = Ctl(Of ListView)(form, "lvRegexs"), width = list.Width
                          Assert.Equal("Invariant Language (Invariant Country)", Ctl(Of ComboBox)(form, "cmbLanguage").Text)
                          Assert.Equal(Resource("Menu1"), list.Columns(0).Text)
                          ' App.Path/rules in the ini must resolve to HOME/rules, HOME being the
                          ' parent of the bin folder the program starts from.
                          Assert.Equal(Path.Combine(home, "rules"), fnc_SyncOLrecords.RuleFilesFolder)
                          form.Width += 100
                          Assert.True(list.Width > width)
                      End Sub)
    End Sub

    Private Shared Function Rows(form As Form) As List(Of String)
        Return Ctl(Of ListView)(form, "lvRegexs").Items.Cast(Of ListViewItem)().Select(Function(r) r.Text & " " & r.SubItems(1).Text & " " & r.SubItems(2).Text).ToList()
    End Function

    <Fact>
    Public Sub LoadDllListsTheRulesOfTheLibrary()
        Dim form = MainForm(), library = Path.Combine(home, "rules", "CATEGORYLIST.dll")
        RunForm(form, Sub()
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), library)
                          Assert.Equal(library, Ctl(Of TextBox)(form, "txtAssemblyFileName").Text)
                          Assert.Equal("1.0.0.0", Ctl(Of TextBox)(form, "txtAssemblyVersion").Text)
                          Assert.Equal(9, Rows(form).Count)
                          Assert.Contains("IPEXTERN (100.100.100.100) None", Rows(form))
                      End Sub)
    End Sub

    <Fact>
    Public Sub LoadIniImportsTheRuleLinesAndSkipsAnInvalidPattern()
        Dim form = MainForm(), rules = Path.Combine(home, "rules", "web.ini")
        ' Rules are Regex<n>/Replace<n> pairs: Replace becomes the row's name and Regex its
        ' pattern. Regex2 "(" is not a valid pattern and must be skipped while the others are
        ' kept.
        File.WriteAllLines(rules, {"[RuleLines]", "Regex1=\d+", "Replace1=NUMBER", "Regex2=(", "Replace2=BROKEN", "Regex3=\w+@\w+", "Replace3=MAIL", "Regex5=[A-Z]+", "Replace5=UPPER"})
        RunForm(form, Sub()
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadINI"), rules)
                          ' The rule after the gap (no Regex4) is imported too.
                          Assert.Equal({"NUMBER \d+ None", "MAIL \w+@\w+ None", "UPPER [A-Z]+ None"}, Rows(form))
                          ' Message7 is the same text Add shows for an invalid pattern.
                          Assert.Equal(Resource("Message7"), Status(form))
                          ' The library name is the ini's name with .dll, so web.ini gives web.dll
                          ' in the same folder.
                          Assert.Equal(Path.Combine(home, "rules", "web.dll"), Ctl(Of TextBox)(form, "txtAssemblyFileName").Text)
                          Assert.Equal("1.0.0.0", Ctl(Of TextBox)(form, "txtAssemblyVersion").Text)
                      End Sub)
    End Sub

    Private Shared Sub Add(form As Form, pattern As String, name As String)
        Ctl(Of TextBox)(form, "txtRegex").Text = pattern
        Ctl(Of TextBox)(form, "txtRegexName").Text = name
        Click(Ctl(Of Button)(form, "btnAdd"))
    End Sub

    <Fact>
    Public Sub AddChecksTheFieldsAndAsksBeforeReplacingAName()
        Dim form = MainForm()
        RunForm(form, Sub()
                          ' Each check gives a pattern, a name and the expected message key. The
                          ' cases are an empty pattern, an empty name, a name failing ^\w+$, a
                          ' name failing ^[A-Z_]+$ and an unparsable pattern, and none of them may
                          ' add a row.
                          For Each check In {({"", "NUM", "Message2"}), ({"\d+", "", "Message3"}), ({"\d+", "two words", "Message4"}),
                                             ({"\d+", "lower", "Message6"}), ({"(", "NUM", "Message7"})}
                              Add(form, check(0), check(1))
                              Assert.Equal(Resource(check(2)), Status(form))
                          Next
                          Assert.Empty(Rows(form))
                          Add(form, "\d+", "NUM")
                          Assert.Equal({"NUM \d+ None"}, Rows(form))
                          ' A successful add empties the name box.
                          Assert.Equal("", Ctl(Of TextBox)(form, "txtRegexName").Text)
                          Ctl(Of TextBox)(form, "txtRegex").Text = "\d{2}"
                          Ctl(Of TextBox)(form, "txtRegexName").Text = "NUM"
                          ' Adding an existing name asks first: No keeps the old pattern, Yes
                          ' replaces it in the same row. The question is built from Message19,
                          ' Message17, the name and Message18.
                          Dim asked = ClickAnswering(Ctl(Of Button)(form, "btnAdd"), DialogResult.No)
                          Assert.Equal({Resource("Message19") & ": " & Resource("Message17") & " NUM " & Resource("Message18")}, asked)
                          Assert.Equal({"NUM \d+ None"}, Rows(form))
                          ClickAnswering(Ctl(Of Button)(form, "btnAdd"), DialogResult.Yes)
                          Assert.Equal({"NUM \d{2} None"}, Rows(form))
                      End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAsksAndRemovesTheSelectedRuleAndClearEmptiesTheFields()
        Dim form = MainForm()
        RunForm(form, Sub()
                          Add(form, "\d+", "NUM")
                          ' Selecting a row copies it into the fields.
                          Ctl(Of ListView)(form, "lvRegexs").Items(0).Selected = True
                          Assert.Equal("NUM", Ctl(Of TextBox)(form, "txtRegexName").Text)
                          Dim delete = Ctl(Of Button)(form, "btnDelete")
                          ' Delete asks with the rule's name in quotes, and No keeps the row.
                          Assert.Equal({Resource("Message9") & ": " & Resource("Message8") & " 'NUM'?"}, ClickAnswering(delete, DialogResult.No))
                          Assert.Single(Rows(form))
                          ClickAnswering(delete, DialogResult.Yes)
                          Assert.Empty(Rows(form))
                          Assert.Equal("", Ctl(Of TextBox)(form, "txtRegex").Text)
                          ' An empty name is refused, leaving the pattern in its box for Clear to
                          ' empty.
                          Add(form, "\d+", "")
                          Click(Ctl(Of Button)(form, "btnClear"))
                          Assert.Equal("", Ctl(Of TextBox)(form, "txtRegex").Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesALibraryThatLoadsBackWithTheSameRules()
        Dim form = MainForm(), library = Path.Combine(home, "rules", "NEWLIB.dll")
        RunForm(form, Sub()
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), Path.Combine(home, "rules", "CATEGORYLIST.dll"))
                          Dim loaded = Rows(form)
                          Dim version = Ctl(Of TextBox)(form, "txtAssemblyVersion")
                          Ctl(Of TextBox)(form, "txtAssemblyFileName").Text = library
                          version.Text = "2.x"
                          Click(Ctl(Of Button)(form, "btnSaveDLL"))
                          Assert.Equal(Resource("Message10") & vbNewLine & Resource("Message11") & vbNewLine & Resource("Message12"), Status(form))
                          version.Text = "2.1"
                          Click(Ctl(Of Button)(form, "btnSaveDLL"))
                          Assert.Equal(Resource("Message15"), Status(form))
                          ' Removing the first row and saving over the existing file asks before
                          ' overwriting. Answered Yes, the library loads back with every loaded
                          ' row but the first.
                          Ctl(Of ListView)(form, "lvRegexs").Items.RemoveAt(0)
                          Dim shown = ClickAnswering(Ctl(Of Button)(form, "btnSaveDLL"), DialogResult.Yes)
                          Assert.Equal({Resource("Message14") & ": " & Resource("Message13") & " " & library & "?"}, shown)
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), library)
                          Assert.Equal("2.1.0.0", version.Text)
                          Assert.Equal(loaded.Skip(1), Rows(form))
                          ' A library saved without rules loads as such and takes the rules added for the next save.
                          Ctl(Of ListView)(form, "lvRegexs").Items.Clear()
                          ClickAnswering(Ctl(Of Button)(form, "btnSaveDLL"), DialogResult.Yes)
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), library)
                          Assert.Equal(Resource("Message16"), Status(form))
                          Add(form, "\d+", "NUM")
                          ClickAnswering(Ctl(Of Button)(form, "btnSaveDLL"), DialogResult.Yes)
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), library)
                          Assert.Equal({"NUM \d+ None"}, Rows(form))
                          ' A library saved into the startup folder (HOME/bin, where it is built) stays there.
                          Dim inStartup = Path.Combine(home, "bin", "STARTLIB.dll")
                          Ctl(Of TextBox)(form, "txtAssemblyFileName").Text = inStartup
                          ' No question is answered here, since STARTLIB.dll does not exist yet.
                          Click(Ctl(Of Button)(form, "btnSaveDLL"))
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), inStartup)
                          Assert.Equal({"NUM \d+ None"}, Rows(form))
                      End Sub)
    End Sub

    <Fact>
    Public Sub SaveTakesARuleNamedLikeACSharpKeyword()
        Dim ini = Path.Combine(home, "melleLio.ini"), library = Path.Combine(home, "rules", "KEYWORDS.dll")
        ' NamespaceFilter is loosened to ^\w+$ before the form is made, so the lowercase "int"
        ' passes where "lower" fails under ^[A-Z_]+$. The save must then succeed with a C# keyword
        ' as the name.
        File.WriteAllLines(ini, File.ReadAllLines(ini).Select(Function(l) If(l.StartsWith("NamespaceFilter="), "NamespaceFilter=^\w+$", l)))
        Dim form = MainForm()
        RunForm(form, Sub()
                          Add(form, "\d+", "int")
                          Ctl(Of TextBox)(form, "txtAssemblyFileName").Text = library
                          Ctl(Of TextBox)(form, "txtAssemblyVersion").Text = "1.0"
                          Click(Ctl(Of Button)(form, "btnSaveDLL"))
                          Assert.Equal(Resource("Message15"), Status(form))
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), library)
                          Assert.Equal({"int \d+ None"}, Rows(form))
                      End Sub)
    End Sub

    <Fact>
    Public Sub DraggedRowLandsBeforeTheRowItIsDroppedOnAndKeepsItsPlaceInTheSavedLibrary()
        Dim form = MainForm(), library = Path.Combine(home, "rules", "MOVED.dll")
        RunForm(form, Sub()
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), Path.Combine(home, "rules", "CATEGORYLIST.dll"))
                          Dim loaded = Rows(form), list = Ctl(Of ListView)(form, "lvRegexs")
                          ' A screen point 20 pixels inside the list's left edge, at the vertical
                          ' middle of row i.
                          Dim at = Function(i As Integer) list.PointToScreen(New Point(20, list.Items(i).Bounds.Top + list.Items(i).Bounds.Height \ 2))
                          ' The drag starts once the X server shows the form's as the one window (the file dialog's gone).
                          Dim waited = Stopwatch.StartNew()
                          ' Window ids come from xdotool's output split on line feeds. The wait
                          ' ends when every visible top-level window has the form's title, or
                          ' after 10 seconds, with messages pumped meanwhile.
                          Do Until Xdotool("search --onlyvisible --maxdepth 1 --name .").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).All(Function(w) Xdotool("getwindowname " & w).Trim() = form.Text) OrElse waited.ElapsedMilliseconds > 10000
                              Application.DoEvents()
                          Loop
                          ' A user's drag of the 7th row (one the list shows with any font) onto the 2nd, the pointer gliding there in small steps.
                          Dim glide = String.Concat(Enumerable.Range(1, 20).Select(Function(k) String.Format(" mousemove {0} {1} sleep 0.02", at(6).X, at(6).Y + (at(1).Y - at(6).Y) * k \ 20)))
                          ' Moves onto row 6, presses, glides and releases, with pauses between.
                          ' UseShellExecute False starts xdotool directly as a process.
                          Dim drag = Process.Start(New ProcessStartInfo("xdotool", String.Format("mousemove {0} {1} sleep 0.3 mousedown 1 sleep 0.3", at(6).X, at(6).Y) & glide & " sleep 0.3 mouseup 1") With {.UseShellExecute = False})
                          ' Messages are pumped while xdotool runs so the form handles the drag on
                          ' this thread; a blocking wait would leave the drag unhandled.
                          While Not drag.HasExited
                              Application.DoEvents()
                          End While
                          ' One more pass handles what the drop queued after xdotool exited.
                          Application.DoEvents()
                          ' Expected order: row 0, the dragged row 6, rows 1 to 5, then rows 7
                          ' onward. With 9 rows the old indexes read 0, 6, 1, 2, 3, 4, 5, 7, 8.
                          Dim moved = loaded.Take(1).Append(loaded(6)).Concat(loaded.Skip(1).Take(5)).Concat(loaded.Skip(7)).ToList()
                          Assert.Equal(moved, Rows(form))
                          ' The moved row's cells are drawn in its line.
                          Assert.All(list.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem)(), Sub(cell) Assert.Equal(list.Items(1).Bounds.Top, cell.Bounds.Top))
                          ' Saved and loaded back, the library must keep the moved order.
                          Ctl(Of TextBox)(form, "txtAssemblyFileName").Text = library
                          Click(Ctl(Of Button)(form, "btnSaveDLL"))
                          ClickChoosing(Ctl(Of Button)(form, "btnLoadDLL"), library)
                          Assert.Equal(moved, Rows(form))
                      End Sub)
    End Sub

    <Fact>
    Public Sub NewAssemblyTakesTheChosenFileName()
        Dim form = MainForm(), library = Path.Combine(home, "rules", "NEWLIB.dll")
        RunForm(form, Sub()
                          ' The file chosen in the dialog becomes the assembly file name
                          ' unchanged.
                          ClickChoosing(Ctl(Of Button)(form, "btnNewAssembly"), library)
                          Assert.Equal(library, Ctl(Of TextBox)(form, "txtAssemblyFileName").Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub RuleFilenameSwitchLoadsTheLibraryFromTheRulesFolder()
        ' A bare file name in -RuleFilename is looked up in the rules folder and loaded at start.
        Start("-RuleFilename=CATEGORYLIST.dll")
        Dim form = MainForm()
        RunForm(form, Sub()
                          Assert.Equal(Path.Combine(home, "rules", "CATEGORYLIST.dll"), Ctl(Of TextBox)(form, "txtAssemblyFileName").Text)
                          Assert.Equal(9, Rows(form).Count)
                      End Sub)
    End Sub

    <Fact>
    Public Sub ApplyLanguageSetsTheTextsAndStoresTheLanguage()
        Dim form = MainForm(), ini = Path.Combine(home, "melleLio.ini")
        RunForm(form, Sub()
                          ' The Language line is removed while the form runs, so finding it
                          ' afterwards shows that applying the language wrote it.
                          File.WriteAllLines(ini, File.ReadAllLines(ini).Where(Function(l) Not l.StartsWith("Language=")))
                          ' The header is blanked so that its text afterwards can only come from
                          ' applying the language.
                          Ctl(Of ListView)(form, "lvRegexs").Columns(0).Text = ""
                          Click(Ctl(Of Button)(form, "btnApplyLanguage"))
                          Assert.Equal(Resource("Menu1"), Ctl(Of ListView)(form, "lvRegexs").Columns(0).Text)
                          Assert.Contains("Language=Invariant Language (Invariant Country)", File.ReadAllLines(ini))
                      End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndTheLicence()
        ' Licence.INI is written in HOME, not in bin.
        File.WriteAllText(Path.Combine(home, "Licence.INI"), "Licensed to: test")
        Dim form = MainForm()
        RunForm(form, Sub()
                          Click(Ctl(Of Button)(form, "btnAbout"))
                          ' The about box is a control of the form named btAboutBox. It must be
                          ' visible and show the assembly's version and the licence text.
                          Dim about = Ctl(Of btAbout.btAboutBox)(form, "btAboutBox")
                          Assert.True(about.Visible)
                          Assert.Equal(GetType(frm_RegexLibraryBuilder).Assembly.GetName().Version.ToString(), about.lblVersion.Text)
                          Assert.Equal("Licensed to: test", about.txtLicence.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Dim ini = Path.Combine(home, "melleLio.ini")
        File.WriteAllLines(ini, File.ReadAllLines(ini).Where(Function(l) Not l.StartsWith("Language=")))
        ' The builder runs as a separate process from HOME/bin, so the program and every DLL
        ' beside it are copied there.
        For Each f In Directory.GetFiles(Path.GetDirectoryName(program), "*.dll").Append(program)
            File.Copy(f, Path.Combine(home, "bin", Path.GetFileName(f)))
        Next
        ' btnExit has no text: its middle lies at 572, 352 of the form's 594 x 393 (scaled as the form).
        Dim run = StartAndClick(Path.Combine(home, "bin", Path.GetFileName(program)), "btLog File Anonymizer Regex Library Builder", 572 / 594, 352 / 393)
        Assert.True(run.HasExited)
        Assert.Equal(0, run.ExitCode)
    End Sub

    <Fact>
    Public Sub BuilderTakesOnlyAFilledRegexCollection()
        Dim builder As New cls_RegexLibraryBuilder, regexs As New Collections.cls_RegexCompilationInfoCollection
        ' An empty collection is refused with ArgumentException.
        Assert.Throws(Of ArgumentException)(Sub() builder.Regexs = regexs)
        ' RegexCompilationInfo takes pattern, options, name, namespace and isPublic; here a public
        ' NUM in namespace NUM.
        regexs.Add(New Text.RegularExpressions.RegexCompilationInfo("\d+", Text.RegularExpressions.RegexOptions.None, "NUM", "NUM", True))
        builder.Regexs = regexs
        ' The filled collection is kept as the very same instance.
        Assert.Same(regexs, builder.Regexs)
    End Sub
End Class
