Imports btINIhelper
Imports btLMClient
Imports Microsoft.Win32

Public Class LicenceTests

    ' A test application's LMC (own name and factors) on a licence file in a temp folder, expiring in days. It
    ' needs a GenericVolSerialNo, as melleLio sets one: unset (Nothing), it equals the empty tVolSerialNo and
    ' GenLicence(1) takes any LicenceNo.
    Private Shared Function TestLmc(file As String, Optional days As Integer = 10) As LMC
        Return New LMC With {.ApplName = "LmcTest", .Factor1 = 1.234D, .Factor2 = 5.678D, .LicenceFile = file, .GenericVolSerialNo = "0000000001",
            .User = "Max Muster", .Company = "ACME GmbH", .SerialNo = "SN-0001", .ExecLimit = "0", .MatchType = "1",
            .VolSerialNo = "123456789", .strExpDate = Format(Today.AddDays(days), "dd.MM.yyyy")}
    End Function

    <Fact>
    Public Sub AGeneratedLicencePassesAndFailedChecksCountAgainstTheLimit()
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".INI"), ini As New INIhelper
        Const Counter = "HKEY_CURRENT_USER\Software\btLMClient\Internal"
        Dim saved = Registry.GetValue(Counter, "ExecLimit", Nothing)
        Registry.SetValue(Counter, "ExecLimit", "0")
        Try
            TestLmc(file).GenLicence(0, False)
            Assert.Equal(0S, TestLmc(file).GenLicence(1, False))
            ini.WriteIniValue("LmcTest - Licence", "Name", "Erika Muster", file)
            Assert.Equal(1S, TestLmc(file).GenLicence(1, False))
            Assert.Equal("1", Registry.GetValue(Counter, "ExecLimit", Nothing))
            ' The licence is right again, but one failed check is over ExecutionsLimit 0.
            ini.WriteIniValue("LmcTest - Licence", "Name", "Max Muster", file)
            Assert.Equal(3S, TestLmc(file).GenLicence(1, False))
        Finally
            If saved Is Nothing Then Registry.CurrentUser.OpenSubKey("Software\btLMClient\Internal", True).DeleteValue("ExecLimit") Else Registry.SetValue(Counter, "ExecLimit", saved)
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ALicenceIsValidOnlyInTheLast30DaysBeforeItsExpiry()
        For Each days In {-1, 40}
            Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".INI")
            TestLmc(file, days).GenLicence(0, False)
            Assert.Equal(2S, TestLmc(file).GenLicence(1, False))
            IO.File.Delete(file)
        Next
    End Sub

    <Fact>
    Public Sub CreateFolderMakesEachFolderOfAPathWithoutDrive()
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName, before = Environment.CurrentDirectory
        ' CreateFolder goes into each folder it makes (the current directory); a call that never returns fails here.
        Dim create = Function(pathName As String) Threading.Tasks.Task.Run(Sub() Call New LMC().CreateFolder(pathName)).Wait(10000)
        Try
            Environment.CurrentDirectory = folder
            Assert.True(create(Path.Combine("a", "b")))
            Assert.True(Directory.Exists(Path.Combine(folder, "a", "b")))
            Assert.True(create(Path.Combine(folder, "c", "d")))
            Assert.True(Directory.Exists(Path.Combine(folder, "c", "d")))
        Finally
            Environment.CurrentDirectory = before
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
