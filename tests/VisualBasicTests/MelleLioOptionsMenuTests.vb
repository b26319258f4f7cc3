Imports System.IO.Compression
Imports btINIhelper
Imports melleLio

' melleLio's Options menu: the update check against the stand-in of the maker's download folder that .ci/servers serves
' from /tmp/melleLio-servers/update on http://127.0.0.1:8089/ (melleLio's version is 1.0.0.0), and the NoInstall package
' of HOME in the temp folder.
Public Class MelleLioOptionsMenuTests
    Implements IDisposable

    ''' <summary>
    ''' The update check reads version.html from this folder and downloads melleLioSetup.exe from
    ''' it; the tests write both before melleLio runs.
    ''' </summary>
    Const Update = "/tmp/melleLio-servers/update"
    Private Shared ReadOnly Home As String = MelleLioTests.Home
    Private ReadOnly IniFile As New INIhelper
    ''' <summary>
    ''' A new empty folder for each test, since xUnit makes a new instance per test; it answers
    ''' every folder dialog and is deleted in Dispose.
    ''' </summary>
    Private ReadOnly Chosen As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName

    Public Sub New()
        MelleLioTests.LayOutHome()
        MelleLioUploadTests.RequireServer("8089")
        ' Before each test, the update check is pointed at the local server, and the setup file
        ' holds "setup" so a download can be recognized by its content.
        IniFile.WriteIniValue("General", "DownloadURL", "http://127.0.0.1:8089/", MelleLioTests.Ini)
        File.WriteAllText(Path.Combine(Update, "melleLioSetup.exe"), "setup")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Chosen, True)
    End Sub

    ''' <summary>Runs the job while its message boxes are answered with OK and its folder dialog with the chosen folder; returns the boxes' texts.</summary>
    Private Function Answered(job As Action) As List(Of String)
        ' Two timers run during the job: the outer one answers and records each message box with
        ' OK, and the inner one answers each folder dialog with Chosen.
        Return Answering(Sub() ChoosingFolder(job, Chosen))
    End Function

    ''' <summary>
    ''' The page holds only the version text that melleLio compares against its own.
    ''' </summary>
    Private Shared Sub VersionPage(version As String)
        File.WriteAllText(Path.Combine(Update, "version.html"), version)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesDownloadsAHigherVersionIntoTheChosenFolderAndTellsWhenThereIsNone()
        MelleLioTests.RunMelleLio(Sub(form)
                                      Dim check = MelleLioTests.Member(Of MenuItem)(form, "mnuCheck4Updates")
                                      VersionPage("1.0.0.1")
                                      ' Each recorded text is the box's caption, then ": " and its
                                      ' message; Single proves the click showed exactly one box.
                                      Assert.StartsWith("Download update: A new update is available", Assert.Single(Answered(AddressOf check.PerformClick)))
                                      Assert.Equal("setup", File.ReadAllText(Path.Combine(Chosen, "melleLioSetup.exe")))
                                      ' Removed so that the next check must download again for the
                                      ' file to appear.
                                      File.Delete(Path.Combine(Chosen, "melleLioSetup.exe"))
                                      ' Versions compare part by part.
                                      VersionPage("10.0" & vbLf)
                                      ' The first part, 10 against 1, already decides. The line
                                      ' feed after the version on the page doesn't stop it from
                                      ' being read.
                                      Assert.StartsWith("Download update: A new update is available", Assert.Single(Answered(AddressOf check.PerformClick)))
                                      File.Delete(Path.Combine(Chosen, "melleLioSetup.exe"))
                                      VersionPage("1.0.0.0")
                                      ' An equal version offers nothing and downloads nothing into
                                      ' the chosen folder.
                                      Assert.StartsWith("Download update: There are currently no updates available.", Assert.Single(Answered(AddressOf check.PerformClick)))
                                      Assert.False(File.Exists(Path.Combine(Chosen, "melleLioSetup.exe")))
                                  End Sub)
        ' No server listens there: nothing is shown, and the program goes on.
        IniFile.WriteIniValue("General", "DownloadURL", "http://127.0.0.1:9/", MelleLioTests.Ini)
        MelleLioTests.RunMelleLio(Sub(form) Assert.Empty(Answered(AddressOf MelleLioTests.Member(Of MenuItem)(form, "mnuCheck4Updates").PerformClick)))
    End Sub

    <Fact>
    Public Sub TheAutomaticUpdateCheckIsKeptAndOffersTheUpdateAtTheNextStart()
        VersionPage("1.0.0.1")
        Assert.Empty(Answered(Sub() MelleLioTests.RunMelleLio(Sub(form)
                                                                  Dim auto = MelleLioTests.Member(Of MenuItem)(form, "mnuSetAutoUpdateCheck")
                                                                  Assert.False(auto.Checked)
                                                                  auto.PerformClick()
                                                                  Assert.True(auto.Checked)
                                                              End Sub)))
        ' Clicking the item both ticks it and stores the choice in melleLio.ini, which the next
        ' start reads.
        Assert.Equal("True", IniFile.ReadIniValue("General", "AutoUpdateCheck", MelleLioTests.Ini))
        ' At the second start the item comes up ticked from the INI, and the startup check offers
        ' the update and saves the setup into Chosen.
        Dim shown = Answered(Sub() MelleLioTests.RunMelleLio(Sub(form) Assert.True(MelleLioTests.Member(Of MenuItem)(form, "mnuSetAutoUpdateCheck").Checked)))
        Assert.StartsWith("Download update: A new update is available", Assert.Single(shown))
        Assert.True(File.Exists(Path.Combine(Chosen, "melleLioSetup.exe")))
    End Sub

    <Fact>
    Public Sub TheNoInstallPackageIsMadeInTheTempFolderOnceHomeHasALicenceFile()
        ' HOME with the folders and files that 002 ships for the package.
        For Each name In {"config", "doc", "images"}
            Directory.CreateDirectory(Path.Combine(Home, name))
            ' The .gitkeep files give these folders content; the package must then hold them as
            ' config/.gitkeep and so on.
            File.Copy(Path.Combine(MelleLioTests.Shipped, name, ".gitkeep"), Path.Combine(Home, name, ".gitkeep"))
        Next
        Dim files = {"Application Diary Book.txt", "EULA.rtf", "No_Install_Instructions.txt", "Readme.rtf"}
        For Each name In files
            File.Copy(Path.Combine(MelleLioTests.Shipped, name), Path.Combine(Home, name))
        Next
        ' These are packages left in the temp folder by earlier runs; the new one is found as the
        ' only name not among them.
        Dim earlier = Directory.GetFiles(Path.GetTempPath(), "melleLio_NoInstall_*.zip")
        MelleLioTests.RunMelleLio(Sub(form)
                                      Dim create = MelleLioTests.Member(Of MenuItem)(form, "mnuCreateNoInstallPackage")
                                      create.PerformClick()
                                      Assert.Equal(MelleLioUploadTests.Message(form, "Message51"), MelleLioUploadTests.Status(form))
                                      ' Without Licence.INI in HOME, the click only puts
                                      ' Message51's text in the status bar and makes no zip.
                                      Assert.Equal(earlier, Directory.GetFiles(Path.GetTempPath(), "melleLio_NoInstall_*.zip"))
                                      ' The user's licence file makes the package (the staging folder of the failed try removed first).
                                      File.WriteAllText(Path.Combine(Home, "Licence.INI"), "[melleLio - Licence]")
                                      create.PerformClick()
                                      ' Single fails unless this click made exactly one new
                                      ' package.
                                      Dim package = Directory.GetFiles(Path.GetTempPath(), "melleLio_NoInstall_*.zip").Except(earlier).Single()
                                      Try
                                          ' The status shows Message50's text followed directly by
                                          ' the package's full path.
                                          Assert.Equal(MelleLioUploadTests.Message(form, "Message50") & package, MelleLioUploadTests.Status(form))
                                          Assert.False(Directory.Exists(Path.Combine(Path.GetTempPath(), "melleLio_NoInstall")))
                                          Using zip = ZipFile.OpenRead(package)
                                              Dim entries = zip.Entries.Select(Function(entry) entry.FullName).ToList()
                                              ' Subset passes when each listed entry is in the
                                              ' zip, so the package may hold more. Entry names use
                                              ' forward slashes and are relative to HOME, with the
                                              ' executable under bin/Debug/net48.
                                              Assert.Subset(New HashSet(Of String)(entries), New HashSet(Of String)(files.Concat({"bin/Debug/net48/melleLio.exe", "rules/AnyApp.ini", "rules/CATEGORYLIST.dll", "phrases/ExclusionPhrases.ini",
                                                                                               "melleLio.ini", "Licence.INI", "config/.gitkeep", "doc/.gitkeep", "images/.gitkeep"})))
                                          End Using
                                      Finally
                                          ' Deleted in Finally, so a failed assertion leaves no
                                          ' package that a later run would count among the earlier
                                          ' ones.
                                          File.Delete(package)
                                      End Try
                                  End Sub)
    End Sub
End Class
