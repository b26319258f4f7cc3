Imports System.Diagnostics
Imports btDecryptionConsole

Public Class DecryptionConsoleTests

    <Fact>
    Public Sub AFolderComesBackAsPlainTextAndAWrongPasswordIsReported()
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim plain = "Zeile 1: user=<anon>" & vbCrLf & "Zeile 2: äöü €" & vbCrLf
        File.WriteAllText(Path.Combine(folder, "a_anon_encrypted.log"), New Simple3Des("geheim").EncryptData(plain) & vbCrLf)
        File.WriteAllText(Path.Combine(folder, "b.log"), New Simple3Des("anders").EncryptData(plain) & vbCrLf)
        Try
            Dim start As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "btDecryptionConsole.exe"), """" & folder & """ geheim") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Dim output As String
            Using p = Process.Start(start)
                output = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
            End Using
            Assert.Equal(plain, File.ReadAllText(Path.Combine(folder, "a_anon_encrypted.log.decrypted")))
            Assert.Contains(Path.Combine(folder, "b.log") & ": not decrypted", output)
            Assert.False(File.Exists(Path.Combine(folder, "b.log.decrypted")))
            ' Without a password the INI read writes debug output (on while the debug file is in the temp folder).
            ' With that file locked, its failure shows one message box and the run goes on; the lock ends at a
            ' second box, so that boxes that keep coming end too.
            Dim debugFile = Path.Combine(Path.GetTempPath(), "btDecryptionConsole.log"), boxes As New HashSet(Of Form)
            Dim lock As New FileStream(debugFile, FileMode.Create, FileAccess.ReadWrite, FileShare.None), unlock As New Timer With {.Interval = 50}
            AddHandler unlock.Tick, Sub()
                                        boxes.UnionWith(Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm"))
                                        If boxes.Count > 1 Then lock.Dispose()
                                    End Sub
            unlock.Start()
            Try
                Assert.Single(Answering(Sub() GetType(Simple3Des).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {folder}})))
            Finally
                unlock.Dispose()
                lock.Dispose()
                File.Delete(debugFile)
            End Try
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
