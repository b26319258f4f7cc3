Imports System.Diagnostics
Imports System.IO.Compression
Imports System.Text.RegularExpressions
Imports btINIhelper
Imports melleLio

' The anonymization run as a user starts it in melleLio's window: settings in melleLio.ini, the log file in
' HOME/logs/sub, Reload, then Start; unregistered, so one log file per run unless the licence stop is tested.
Public Class MelleLioRunTests
    Private Shared ReadOnly IniFile As New INIhelper
    Private Shared ReadOnly Home As String = MelleLioTests.Home
    ''' <summary>
    ''' Output mirrors the log's subfolder: x.log in HOME/logs/sub is written as x_anonymized.log in
    ''' HOME/anonymized/sub.
    ''' </summary>
    Private Shared ReadOnly Output As String = Path.Combine(Home, "anonymized", "sub")
    Private Const Log As String = "user=alice from 10.0.0.1 and 100.100.100.100 from=<bob@example.org> app*.log" & vbLf & "again 10.0.0.1 to 127.0.0.1" & vbLf
    Private Const Plain As String = "user=[USER] from [IP] and [IP] from=<[EMAIL]> app*.log" & vbLf & "again [IP] to 127.0.0.1" & vbLf

    Public Sub New()
        MelleLioTests.LayOutHome()
        ' xUnit runs this before each test. The logs folder is emptied so only the files a test
        ' writes get listed, and x.log holding Log is the default input.
        Directory.Delete(MelleLioTests.Logs, True)
        WriteLog("x.log", Log)
        Settings("ScanSubFolder=True")
    End Sub

    ''' <summary>
    ''' Creates the sub folder first, since the constructor deleted the whole logs folder.
    ''' </summary>
    Private Shared Sub WriteLog(name As String, text As String)
        Directory.CreateDirectory(Path.Combine(MelleLioTests.Logs, "sub"))
        File.WriteAllText(Path.Combine(MelleLioTests.Logs, "sub", name), text)
    End Sub

    Private Shared Sub Settings(ParamArray keys As String())
        For Each k In keys
            ' Each argument is key=value, split at the first "=" only, so a value may itself
            ' contain "="; all keys go to [General].
            IniFile.WriteIniValue("General", k.Split({"="c}, 2)(0), k.Split({"="c}, 2)(1), MelleLioTests.Ini)
        Next
    End Sub

    ''' <summary>Lists the log files, lets the user choose, clicks Start, then after; returns the text of anonymized/sub/x_anonymized.log.</summary>
    Private Shared Function Anonymize(Optional choose As Action(Of frm_LogFileAnonymizer) = Nothing, Optional after As Action(Of frm_LogFileAnonymizer) = Nothing) As String
        ' Order matters: Reload fills the lists before choose checks items in them, and after runs
        ' only once Start's click has returned.
        MelleLioTests.RunMelleLio(Sub(form)
                                      Click(Ctl(Of Button)(form, "btnReloadLogFileFolder"))
                                      choose?.Invoke(form)
                                      Click(Ctl(Of Button)(form, "btnStartLogFileAnonymization"))
                                      after?.Invoke(form)
                                  End Sub)
        Dim f = Path.Combine(Output, "x_anonymized.log")
        ' Gives Nothing when no plain output exists, as with encryption on. Otherwise the trailing
        ' line end is reduced to one vbLf, so expectations don't depend on how the file ends.
        Return If(File.Exists(f), File.ReadAllText(f).TrimEnd() & vbLf, Nothing)
    End Function

    <Theory>
    <InlineData(False, "AnyApp.ini", Plain)>
    <InlineData(True, "AnyApp.ini", Plain)>
    <InlineData(False, "CATEGORYLIST.dll", "user=alice from 10.0.0.1 and [IPEXTERN] from=<bob@example.org> app*.log" & vbLf & "again 10.0.0.1 to 127.0.0.1" & vbLf)>
    <InlineData(True, "MailLog.dll", "user=alice from 10.0.0.1 and 100.100.100.100 [SenderRegex] app*.log" & vbLf & "again 10.0.0.1 to 127.0.0.1" & vbLf)>
    <InlineData(False, "DIFILENAME2.dll", "user=alice from 10.0.0.1 and 100.100.100.100 from=<bob@example.org> [DI_FILE_NAME2]" & vbLf & "again 10.0.0.1 to 127.0.0.1" & vbLf)>
    Public Sub BothModesWriteTheLogFileAnonymizedIntoItsSubFolderWithARuleFileOrLibraryAndPreviewIt(lineByLine As Boolean, rule As String, expected As String)
        Settings("ReadLogFileLineByLine=" & lineByLine, "LastUsedRule=" & rule, "LivePreviewLogFiles=True", "LivePreviewFormat=Text")
        Dim preview = ""
        Assert.Equal(expected, Anonymize(after:=Sub(form)
                                                    Dim window = Application.OpenForms.OfType(Of frm_LiveTextPreview).Single()
                                                    preview = window.Controls.OfType(Of TextBox).Single().Text
                                                    window.Close()
                                                End Sub))
        ' The preview starts with the full path of the source log, not that of the anonymized
        ' file.
        Assert.StartsWith("Log filename: " & Path.Combine(MelleLioTests.Logs, "sub", "x.log"), preview)
    End Sub

    ''' <summary>
    ''' Each case reads what replaced the second 10.0.0.1. Fix Text gives the rule's name, IP.
    ''' Internal rearranges the same characters. Cipher Text is checked by decrypting with
    ''' Simple3Des keyed "geheim", which must match the key melleLio takes from HashPassword.
    ''' </summary>
    <Theory>
    <InlineData("Fix Text", "IP")>
    <InlineData("Base64", "MTAuMC4wLjE=")>
    <InlineData("Hash MD5", "190DAFAB69706A67221C1226360DE7DC")>
    <InlineData("Internal", "1.00..01")>
    <InlineData("Cipher Text", "10.0.0.1")>
    Public Sub EachObfuscationMethodReplacesTheValue(method As String, expected As String)
        Settings("ObfuscateMethod=" & method, "HashPassword=Z2VoZWlt")
        Dim value = Regex.Match(Anonymize(), "again \[(.+)\] to").Groups(1).Value
        Assert.Equal(expected, If(method = "Cipher Text", New Simple3Des("geheim").DecryptData(value), value))
    End Sub

    <Theory>
    <InlineData("UseReplacementIndexing=True|ReplacementOpenChar=<|ReplacementCloseChar=>", Log, "user=<USER-0> from <IP-0> and <IP-1> from=<<EMAIL-0>> app*.log" & vbLf & "again <IP-0> to 127.0.0.1" & vbLf)>
    <InlineData("IgnoreCaseSensitive=True", "USER=Bob" & vbLf, "USER=[USER]" & vbLf)>
    <InlineData("IgnoreCaseSensitive=False", "USER=Bob" & vbLf, "USER=Bob" & vbLf)>
    <InlineData("UseReplacementIndexing=True|PreventNestedReplacement=False", "id=secret" & vbLf, "[ID-0]" & vbLf)>
    <InlineData("UseReplacementIndexing=True|PreventNestedReplacement=True", "id=secret" & vbLf, "id=[S-0]" & vbLf)>
    Public Sub IndexingCaseAndNestedReplacements(keys As String, text As String, expected As String)
        ' Nest.ini first replaces secret with S, then id=\S+ with ID. Without prevention, rule 2
        ' also matches the already replaced id=[S-0] and gives [ID-0]. With prevention, replaced
        ' text is left alone and id=[S-0] stays.
        File.WriteAllText(Path.Combine(Home, "rules", "Nest.ini"), "[RuleLines]" & vbLf & "Regex1=secret" & vbLf & "Replace1=S" & vbLf & "Regex2=id=\S+" & vbLf & "Replace2=ID" & vbLf)
        Settings(keys.Split("|"c))
        ' Only the id cases use Nest.ini; the others keep the default rule, whose user pattern
        ' matches USER=Bob only when case is ignored.
        If text.StartsWith("id") Then Settings("LastUsedRule=Nest.ini")
        WriteLog("x.log", text)
        Assert.Equal(expected, Anonymize())
    End Sub

    <Theory>
    <InlineData(-1, True, "a 127.0.0.1 b 10.0.0.2 c [IP] d 10.5.5.1 e [IP]")>
    <InlineData(1, True, "a [IP] b 10.0.0.2 c [IP] d [IP] e [IP]")>
    <InlineData(-1, False, "a [IP] b [IP] c [IP] d [IP] e [IP]")>
    Public Sub ExclusionPhrasesAllOrCheckedWithWildcardsKeepTheirValues(checkedPhrase As Integer, useList As Boolean, expected As String)
        File.WriteAllText(Path.Combine(Home, "phrases", "Test.ini"), "[ExclusionPhrases]" & vbLf & "Phrase1=*.0.0.1" & vbLf & "Phrase2=10.0.*" & vbLf & "Phrase3=10.9.9.9" & vbLf & "Phrase4=*0.5.5*" & vbLf)
        Settings("LastUsedPhrase=Test.ini", "UseExclusionList=" & useList)
        WriteLog("x.log", "a 127.0.0.1 b 10.0.0.2 c 10.9.9.99 d 10.5.5.1 e 192.168.1.1" & vbLf)
        ' With nothing checked, every phrase applies. Checking index 1 (Phrase2) keeps only
        ' 10.0.0.2. With UseExclusionList False, no phrase applies at all.
        Assert.Equal(expected & vbLf, Anonymize(Sub(form) If checkedPhrase >= 0 Then Ctl(Of CheckedListBox)(form, "clbExclusionPhrases").SetItemChecked(checkedPhrase, True)))
    End Sub

    <Fact>
    Public Sub TheCacheIsSavedAndReusedSoAValueKeepsItsReplacement()
        Dim cache = Path.Combine(Home, "cache", "Cache_AnyApp.txt")
        Settings("UseReplacementIndexing=True", "SaveCacheAutomatically=True")
        WriteLog("x.log", "10.0.0.1" & vbLf)
        Assert.Equal("[IP-0]" & vbLf, Anonymize())
        ' Each cached value follows the header line as value ~|~ type ~|~ index, with CRLF line
        ' ends.
        Assert.EndsWith("Cached Value Strings:" & vbCrLf & "10.0.0.1 ~|~ IP ~|~ 0" & vbCrLf, File.ReadAllText(cache))
        ' Reused, and Save Cache clicked: the new value is added.
        Settings("SaveCacheAutomatically=False", "ReuseCacheInformation=True")
        WriteLog("x.log", "10.0.0.2 10.0.0.1" & vbLf)
        Assert.Equal("[IP-1] [IP-0]" & vbLf, Anonymize(after:=Sub(form) Click(Ctl(Of Button)(form, "btnSaveCache"))))
        Assert.EndsWith("10.0.0.1 ~|~ IP ~|~ 0" & vbCrLf & "10.0.0.2 ~|~ IP ~|~ 1" & vbCrLf, File.ReadAllText(cache))
        ' Separate masking logic starts every log file with an empty cache.
        Settings("UseSeparateLogMaskingLogic=True")
        Assert.Equal("[IP-0] [IP-1]" & vbLf, Anonymize())
        ' A cache file without its header line gives nothing to reuse.
        File.WriteAllText(cache, "10.0.0.2 ~|~ IP ~|~ 0" & vbLf)
        Settings("UseSeparateLogMaskingLogic=False")
        ' Reuse is still on, yet the result equals a fresh start, because a file without the
        ' header line is not read as cached.
        Assert.Equal("[IP-0] [IP-1]" & vbLf, Anonymize())
        ' Clear related cache data deletes the rule's cache file.
        MelleLioTests.RunMelleLio(Sub(form)
                                      MelleLioTests.ShowTab(form, "tbpRules")
                                      Click(Ctl(Of Button)(form, "btnClearCacheData"))
                                      Assert.False(Ctl(Of Button)(form, "btnClearCacheData").Enabled)
                                  End Sub)
        Assert.False(File.Exists(cache))
    End Sub

    <Fact>
    Public Sub ADebugFileThatCannotBeWrittenIsReportedOnceAndTheRunGoesOn()
        ' Debug output is on while melleLio.log is in the temp folder; this one stands on a full disk.
        Dim debugFile = Path.Combine(Path.GetTempPath(), "melleLio.log"), anonymized = ""
        ' Writes to /dev/full fail for lack of space. Waiting for ln makes sure the link exists
        ' before melleLio starts.
        Process.Start("ln", "-s /dev/full " & debugFile).WaitForExit()
        Try
            ' The one box is the debug file's failure report. The anonymized output is still
            ' complete despite the failing debug writes.
            Assert.Single(Answering(Sub() anonymized = Anonymize()))
            Assert.Equal(Plain, anonymized)
        Finally
            File.Delete(debugFile)
        End Try
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub BackupMovesTheOriginalAndTheEncryptedOutputDecryptsWithTheConsole(lineByLine As Boolean)
        Settings("ReadLogFileLineByLine=" & lineByLine, "BackupLogFiles=True", "UseLogFileEncryption=True", "LogFileEncryptPassword=Z2VoZWlt")
        ' The return value is ignored: with encryption on, no x_anonymized.log is written.
        Anonymize()
        Assert.False(File.Exists(Path.Combine(MelleLioTests.Logs, "sub", "x.log")))
        Assert.Equal(Log, File.ReadAllText(Path.Combine(Home, "backup", "sub", "x.log")))
        Dim encrypted = Path.Combine(Output, "x_anonymized_encrypted.log")
        ' The encrypted file is the only output, so no plain anonymized copy is left beside it.
        Assert.Equal({encrypted}, Directory.GetFiles(Output))
        ' btDecryptionConsole takes the password from melleLio.ini in its HOME, the same as melleLio's here.
        Process.Start(New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "btDecryptionConsole.exe"), """" & encrypted & """") With {.UseShellExecute = False}).WaitForExit()
        ' The console writes the decrypted text next to its input, with .decrypted appended to the
        ' name.
        Assert.Equal(Plain, File.ReadAllText(encrypted & ".decrypted"))
    End Sub

    <Fact>
    Public Sub TheRunAndTheZipButtonZipTheAnonymizedFolderInPlaceOfTheZipsBefore()
        Dim zip = Function()
                      ' Asserts exactly one archive in HOME/zip holding only sub/x_anonymized.log;
                      ' this also proves the run removed old.zip.
                      Dim zips = Directory.GetFiles(Path.Combine(Home, "zip"))
                      Assert.Single(zips)
                      Using archive = ZipFile.OpenRead(zips(0))
                          Assert.Equal({"sub/x_anonymized.log"}, archive.Entries.Select(Function(e) e.FullName))
                      End Using
                      Return zips(0)
                  End Function
        Settings("ZipAnonymizedFiles=True")
        Directory.CreateDirectory(Path.Combine(Home, "zip"))
        File.WriteAllText(Path.Combine(Home, "zip", "old.zip"), "")
        Anonymize(after:=Sub(form)
                             Dim first = zip()
                             Click(Ctl(Of Button)(form, "btnZipAnonymizedFiles"))
                             ' The button's zip replaces the run's zip under a different name, and
                             ' Single inside zip proves that only one remains.
                             Assert.NotEqual(first, zip())
                         End Sub)
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub OnlyCheckedLogFilesAndRuleLinesAreUsedAndUnregisteredTheRunStopsAfterTheFirstFile(lineByLine As Boolean)
        Settings("ReadLogFileLineByLine=" & lineByLine)
        WriteLog("y.log", Log)
        Anonymize(Sub(form)
                      Dim logs = Ctl(Of CheckedListBox)(form, "clbLogFiles")
                      ' The item's position is looked up rather than assumed, so that y.log alone
                      ' is checked. Of the rule lines only index 1 is checked, so only the mail
                      ' address is replaced.
                      logs.SetItemChecked(Array.FindIndex(MelleLioTests.Items(form, "clbLogFiles"), Function(f) f.EndsWith("y.log")), True)
                      Ctl(Of CheckedListBox)(form, "clbRuleLines").SetItemChecked(1, True)
                  End Sub)
        ' Blank lines are dropped before comparing, so both reading modes match.
        Assert.Equal({"user=alice from 10.0.0.1 and 100.100.100.100 from=<[EMAIL]> app*.log", "again 10.0.0.1 to 127.0.0.1"}, File.ReadAllLines(Path.Combine(Output, "y_anonymized.log")).Where(Function(l) l <> ""))
        Assert.Single(Directory.GetFiles(Output))
        ' None checked: all are meant, but the licence check stops after the first with its message.
        Directory.Delete(Output, True)
        Dim status As New List(Of String)
        ' The handler is added in choose, before Start, so every status text of the run is
        ' recorded.
        Anonymize(Sub(form) AddHandler MelleLioTests.Member(Of ToolStripStatusLabel)(form, "ToolStripStatusLabel1").TextChanged, Sub(s, e) status.Add(CType(s, ToolStripItem).Text))
        Assert.Single(Directory.GetFiles(Output))
        Assert.Contains("The program is not activated - only the first log file has been anonymized.", status)
    End Sub
End Class
