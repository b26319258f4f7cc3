''' <summary>
''' Globals of btDecryptionConsole and its start: decrypts the files melleLio encrypted with
''' Simple3Des (a single file, or the ".log" files of a folder) and writes each plain text beside
''' it as "&lt;name&gt;.decrypted".
''' </summary>
Module fnc_SyncOLrecords
    Public DebugOutputOn As Boolean
    Public DebugOutputFile As String = "btDecryptionConsole.log"
    Public DebugTcpSocketOn As Boolean
    Public portno As Integer
    Public HOMEPath As String
    Public AppDataPath As String
    Public IniFileName As String
    Public SuchKeyValue(400) As String
    Public SuchKeyValueAnzahl As Short

    ''' <summary>btDecryptionConsole &lt;file-or-folder&gt; [password]; without a password the one melleLio.ini keeps is used.</summary>
    Sub Main(ByVal args() As String)
        Dim FileList() As String = Nothing
        Dim Folder As String
        Dim Password As String
        Dim i As Integer

        If args.Length = 0 Then
            Console.WriteLine("btDecryptionConsole <file-or-folder> [password]")
            Return
        End If
        ' As GetHOMEPath in melleLio: the folder above BIN, but in its own case, as Mono finds no
        ' upper-cased path on a case-sensitive file system. Debug output is on while
        ' DebugOutputFile exists in the temp folder.
        HOMEPath = Left(My.Application.Info.DirectoryPath, InStr(1, My.Application.Info.DirectoryPath, IO.Path.DirectorySeparatorChar & "BIN", CompareMethod.Text) - 1)
        IniFileName = HOMEPath & IO.Path.DirectorySeparatorChar & "melleLio.ini"
        DebugOutputOn = IO.File.Exists(IO.Path.Combine(IO.Path.GetTempPath(), DebugOutputFile))

        If args.Length > 1 Then
            Password = args(1)
        Else
            Dim IP As New cls_SelfmadeClass
            IP.SucheKeyInSYSDirect("General", "LogFileEncryptPassword", SuchKeyValue, IniFileName)
            Password = New btEncryptionClassLibrary.clsEncryption().base64Decode(SuchKeyValue(1))
        End If

        ' melleLio keeps the file name when encrypting (only "<suffix>." becomes
        ' "<suffix>_encrypted."), so the plain text gets ".decrypted" added and never replaces
        ' the encrypted file; ListSubDirs does not list it again.
        If IO.Directory.Exists(args(0)) Then
            Folder = args(0).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            ListSubDirs(Folder, "", ".log", FileList)
        Else
            Folder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(args(0))) & IO.Path.DirectorySeparatorChar
            FileList = {"", IO.Path.GetFileName(args(0))}
        End If

        Dim myDec As New Simple3Des(Password)
        For i = 1 To UBound(FileList)
            If FileList(i) <> "" Then
                Try
                    IO.File.WriteAllText(Folder & FileList(i) & ".decrypted", myDec.DecryptData(IO.File.ReadAllText(Folder & FileList(i))))
                    Console.WriteLine(Folder & FileList(i) & " -> " & FileList(i) & ".decrypted")
                Catch ex As Exception
                    Console.WriteLine(Folder & FileList(i) & ": not decrypted (" & ex.Message & ")")
                End Try
            End If
        Next
    End Sub
End Module
