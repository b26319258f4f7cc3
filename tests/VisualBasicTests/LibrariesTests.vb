Imports System.Globalization
Imports btEncryptionClassLibrary
Imports btINIhelper

Public Class LibrariesTests

    ''' <summary>
    ''' Each call gives a new path in the temp folder without creating the file, so a read before
    ''' any write meets a missing file; each test deletes the file in its Finally.
    ''' </summary>
    Private Shared Function TempIni() As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".ini")
    End Function

    <Fact>
    Public Sub IniReadGivesEmptyForAMissingFileSectionOrKey()
        Dim ini As New INIhelper, file = TempIni()
        ' With no file yet, the read gives the empty string rather than throwing.
        Assert.Equal("", ini.ReadIniValue("General", "Language", file))
        IO.File.WriteAllLines(file, {"; settings", "[General]", "Language = Deutsch ", "[Rules]", "Rule1=a.dll"})
        Try
            ' Section and key match regardless of case, and the spaces around the key and after
            ' the value are trimmed, so "Language = Deutsch " reads as Deutsch.
            Assert.Equal("Deutsch", ini.ReadIniValue("general", "LANGUAGE", file))
            Assert.Equal("", ini.ReadIniValue("Phrases", "Language", file))
            ' Rule1 exists only under [Rules], so a key is looked up within its own section only.
            Assert.Equal("", ini.ReadIniValue("General", "Rule1", file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub IniWriteCreatesTheFileReplacesKeysAndAddsSections()
        Dim ini As New INIhelper, file = TempIni()
        Try
            ini.WriteIniValue("General", "Language", "English", file)
            ini.WriteIniValue("Rules", "Rule1", "a.dll;b", file)
            ini.WriteIniValue("General", "HashMethod", "CRC32", file)
            ini.WriteIniValue("General", "Language", "Deutsch", file)
            ' The second Language write replaces its line in place. HashMethod is appended at the
            ' end of [General], before the blank line. [Rules] follows after a blank line. All
            ' keys are written as key=value without spaces.
            Assert.Equal({"[General]", "Language=Deutsch", "HashMethod=CRC32", "", "[Rules]", "Rule1=a.dll;b"}, IO.File.ReadAllLines(file))
            Assert.Equal("a.dll;b", ini.ReadIniValue("Rules", "Rule1", file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub HashesGiveTheKnownValues()
        Dim crc As New Hash(Provider:=Hash.Provider.CRC32), sha As New Hash(Provider:=Hash.Provider.SHA256)
        crc.Calculate(New btEncryptionClassLibrary.Data("123456789"))
        sha.Calculate(New btEncryptionClassLibrary.Data("abc"))
        ' Each result is compared as an uppercase hex string of the whole digest: 8 digits for
        ' CRC32 and 64 for SHA-256.
        Assert.Equal("CBF43926", crc.Value.Hex)
        Assert.Equal("BA7816BF8F01CFEA414140DE5DAE2223B00361A396177A9CB410FF61F20015AD", sha.Value.Hex)
    End Sub

    <Fact>
    Public Sub Base64DecodesAndTheCheckKeepsPlainText()
        Dim crypto As New clsEncryption
        Assert.Equal("cMOkc3N3b3J0", crypto.base64Encode("pässwort"))
        Assert.Equal("pässwort", crypto.base64Decode("cMOkc3N3b3J0"))
        Assert.Equal("pässwort", crypto.base64DecodeCheck("cMOkc3N3b3J0"))
        ' Input that is not Base64 comes back unchanged. "test" has a valid Base64 form yet also
        ' comes back unchanged, so the check looks past the format. base64Decode, by contrast,
        ' throws on such input.
        Assert.Equal("geheim!", crypto.base64DecodeCheck("geheim!"))
        Assert.Equal("test", crypto.base64DecodeCheck("test"))
        Assert.Throws(Of FormatException)(Sub() crypto.base64Decode("geheim!"))
    End Sub

    <Fact>
    Public Sub LanguageSwitchReadsAndAppliesTheFormResourcesOfACulture()
        Dim form As New LanguageTestForm, de As New CultureInfo("de")
        Dim switch = cls_FormLanguageSwitchSingleton.Instance
        Assert.Equal("Gespeichert.", switch.GetMessageInfo(form, "Message1", de))
        Assert.Equal("Saved.", switch.GetMessageInfo(form, "Message1", CultureInfo.InvariantCulture))
        ' ChangeLanguage sets the form's own text and also the label inside pnlFrame, so it
        ' reaches nested controls; switching to the invariant culture restores the neutral texts.
        switch.ChangeLanguage(form, de)
        Assert.Equal({"Sprachtest", "Hallo"}, {form.Text, form.lblGreeting.Text})
        switch.ChangeLanguage(form, CultureInfo.InvariantCulture)
        Assert.Equal({"Language test", "Hello"}, {form.Text, form.lblGreeting.Text})
    End Sub

    <Fact>
    Public Sub ResizerScalesTheRecordedLayoutToTheNewFormSize()
        Dim form As New LanguageTestForm With {.ClientSize = New Size(200, 100)}
        form.pnlFrame.Bounds = New Rectangle(10, 20, 100, 50)
        form.lblGreeting.Bounds = New Rectangle(5, 5, 40, 10)
        Dim rs As New Resizer
        ' Bounds are recorded at the 200x100 client size and scaled by the change, 2 in width and
        ' 3 in height: pnlFrame (10,20,100,50) becomes (20,60,200,150), and the label's
        ' (5,5,40,10) becomes (10,15,80,30).
        rs.FindAllControls(form)
        form.ClientSize = New Size(400, 300)
        rs.ResizeAllControls(form)
        Assert.Equal(New Rectangle(20, 60, 200, 150), form.pnlFrame.Bounds)
        Assert.Equal(New Rectangle(10, 15, 80, 30), form.lblGreeting.Bounds)
    End Sub

End Class
