Imports System.Globalization

Module mdl_FTP
#Region "Upload Logfiles to FTP Server"
    ''' <summary>
    ''' Uploads one local file over plain FTP and reports success only as a Boolean. It returns True
    ''' after the whole file is written to the request stream, and False when the size check fails
    ''' or any step throws.
    ''' </summary>
    Public Function UploadFile_FTP(pathToUpload As String, fileToUpload As String, url As String, port As String, UserName As String, Password As String, pb As ToolStripProgressBar) As Boolean
        Try
            Dim li As cls_CultureInfoDisplayItem = CType(frm_LogFileAnonymizer.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
            Dim istest As Boolean = False

            Dim fs As Double

            fs = My.Computer.FileSystem.GetFileInfo(pathToUpload & System.IO.Path.DirectorySeparatorChar & fileToUpload).Length
            Dim fileHelper As New FileHelper
            ' Check if the file size limit is exceeded or not
            Dim isFsizeOK As Boolean
            ' The upload only goes ahead when this check against LogFileUploadLimit passes;
            ' otherwise the Else branch reports Message44.
            isFsizeOK = fileHelper.CheckFileSizeLimit(pathToUpload & System.IO.Path.DirectorySeparatorChar & fileToUpload, LogFileUploadLimit)

            If isFsizeOK = True Then
                ' Appending a slash guarantees that InStr finds one, so the Left/Mid split below
                ' never gets a zero position; a bare "srv" becomes "srv/".
                If InStr(url, "/") = 0 Then url &= "/" ' a server without a path: its root folder
                url = Left(url, InStr(url, "/") - 1) & ":" & port & Mid(url, InStr(url, "/"))
                If Right(url, 1) <> "/" Then
                    url = url & "/"
                End If
                url = "ftp://" & url

                ' The request targets the folder URL with the file name appended, so the remote
                ' file keeps its local name.
                Dim request As System.Net.FtpWebRequest = CType(Net.WebRequest.Create(url & fileToUpload), System.Net.FtpWebRequest)
                request.Credentials = New Net.NetworkCredential(UserName, Password)
                request.Method = System.Net.WebRequestMethods.Ftp.UploadFile

                Dim fileContents() As Byte

                ' The whole file is read into memory and sent with a single Write call below.
                fileContents = System.IO.File.ReadAllBytes(pathToUpload & System.IO.Path.DirectorySeparatorChar & fileToUpload)

                Dim fileLength As Long = New System.IO.FileInfo(pathToUpload & System.IO.Path.DirectorySeparatorChar & fileToUpload).Length


                pb.Minimum = 0
                ' CInt throws for files longer than the Integer range; that exception is caught
                ' below and yields False.
                pb.Maximum = CInt(fileLength)
                pb.Value = 0

                ' Connection and login failures surface here as exceptions, which the Catch block
                ' handles.
                Dim requestStream As System.IO.Stream = request.GetRequestStream

                requestStream.Write(fileContents, 0, fileContents.Length)
                ' Because there is a single Write, the bar jumps straight from zero to full;
                ' FA_DoEvents lets the UI repaint.
                pb.Value = CInt(fileLength)
                FA_DoEvents()
                requestStream.Close()
                requestStream.Dispose()

                Return True
            Else
                msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message44", li.CultureInfo)
                WriteStatus(msg)

                StoreDebugInfoFile("Sub: UploadFile_FTP - Message   : ", msg)
                istest = False
                Return istest
            End If
        Catch ex As Exception
            StoreDebugInfoFile("Function: UploadFile_FTP - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: UploadFile_FTP - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: UploadFile_FTP - StackTrace: ", ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uploads one local file over SFTP using either the SSH.NET or the WinSCP library, chosen by
    ''' the exact SFTPmethod string; any other value opens the local file but transfers nothing, yet
    ''' still returns True. Any exception is logged and turns into False.
    ''' </summary>
    Public Function UploadFile_SFTP(SFTPmethod As String, pathToUpload As String, fileToUpload As String, url As String, port As Integer, UserName As String, Password As String, pb As ToolStripProgressBar) As Boolean
        Dim li As cls_CultureInfoDisplayItem = CType(frm_LogFileAnonymizer.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim msgUploaded As String
        Try
            If InStr(url, "/") = 0 Then url &= "/" ' a server without a path: its root folder
            ' Host and remote folder are split at the first slash, for example "srv/in" gives host
            ' "srv" and folder "/in/", while "srv" alone gives folder "/".
            Dim fHost As String = Left(url, InStr(url, "/") - 1)
            Dim url_remoteTargetPath As String = Mid(url, InStr(url, "/"))
            If Right(url_remoteTargetPath, 1) <> "/" Then
                url_remoteTargetPath = url_remoteTargetPath & "/"
            End If

            Dim fileName As String = pathToUpload & System.IO.Path.DirectorySeparatorChar & fileToUpload
            Dim fileLength As Long = New System.IO.FileInfo(fileName).Length

            pb.Minimum = 0
            ' Here the bar shows a percentage from 0 to 100 rather than bytes.
            pb.Maximum = 100
            pb.Value = 0

            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message53", li.CultureInfo)
            msgUploaded = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message54", li.CultureInfo)

            ' FileMode.Open throws if the file is missing; only the SSH.NET branch reads this
            ' stream, and WinSCP reads the file by path.
            Using fs As New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                If SFTPmethod = "SSH.NET" Then
                    Using sFTPclient As New Renci.SshNet.SftpClient(fHost, port, UserName, Password)
                        sFTPclient.Connect()
                        ' The upload runs asynchronously, and the loop below polls its byte count
                        ' until it completes.
                        Dim asyncr = sFTPclient.BeginUploadFile(fs, url_remoteTargetPath & fileToUpload)
                        Dim ar = CType(asyncr, Renci.SshNet.Sftp.SftpUploadAsyncResult)
                        While Not ar.IsCompleted
                            ' 512 of 2048 bytes gives 25; the zero-length guard prevents division
                            ' by zero.
                            Dim progress As Integer = If(fileLength = 0, 0, CInt(ar.UploadedBytes / CDbl(fileLength) * 100))
                            pb.Value = progress
                            If pb.Value Mod 500 = 0 Then
                                FA_DoEvents()
                            End If
                        End While
                        ' EndUploadFile rethrows any error from the background upload, so it
                        ' reaches the Catch block.
                        sFTPclient.EndUploadFile(asyncr)
                    End Using
                ElseIf SFTPmethod = "WinSCP" Then
                    ' Setup session options
                    Dim sessionOptions As New WinSCP.SessionOptions
                    With sessionOptions
                        .Protocol = WinSCP.Protocol.Sftp
                        .HostName = fHost
                        .UserName = UserName
                        .Password = Password
                        .PortNumber = port
                        .GiveUpSecurityAndAcceptAnySshHostKey = True
                    End With

                    Using session As New WinSCP.Session
                        session.Open(sessionOptions)
                        Dim transferOptions As New WinSCP.TransferOptions
                        ' Binary mode sends the bytes unchanged, with no line-ending conversion.
                        transferOptions.TransferMode = WinSCP.TransferMode.Binary

                        ' A single path yields one element; a CrLf-separated list would be
                        ' uploaded entry by entry to the same remote name.
                        Dim filenames As String() = Split(fileName, vbCrLf)
                        For Each uploadFileName In filenames
                            ' Upload files
                            Dim transferResult As WinSCP.TransferOperationResult
                            ' The False argument keeps the local file after the transfer.
                            transferResult = session.PutFiles(uploadFileName, url_remoteTargetPath & fileToUpload, False, transferOptions)

                            ' Throw on any error
                            transferResult.Check()

                            ' Print results
                            For Each transfer In transferResult.Transfers
                                ' Each line of status text is Message53, the transferred file name
                                ' and Message54, in that order.
                                WriteStatus(msg & transfer.FileName & msgUploaded)
                            Next
                        Next
                    End Using
                End If

            End Using

            Return True

        Catch ex As Exception
            StoreDebugInfoFile("Function: UploadFile_SFTP - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: UploadFile_SFTP - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: UploadFile_SFTP - StackTrace: ", ex.StackTrace)
            Return False
        End Try
    End Function
#End Region
End Module
