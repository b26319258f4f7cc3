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
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
