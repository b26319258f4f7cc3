' Stand-in for WinSCP .NET (WinSCPnet.dll drives winscp.exe, which exists only for Windows), with only the
' members melleLio's mdl_FTP calls. The session uploads over SFTP with SSH.NET (Renci.SshNet.SftpClient).
Namespace WinSCP

    Public Enum Protocol
        Sftp
    End Enum

    Public Enum TransferMode
        Binary
    End Enum

    Public Class SessionOptions
        Public Property Protocol As Protocol
        Public Property HostName As String
        Public Property UserName As String
        Public Property Password As String
        ''' <summary>0 = the protocol's default port (22).</summary>
        Public Property PortNumber As Integer
        Public Property GiveUpSecurityAndAcceptAnySshHostKey As Boolean
    End Class

    Public Class TransferOptions
        Public Property TransferMode As TransferMode
    End Class

    Public Class TransferEventArgs
        ''' <summary>The local file transferred.</summary>
        Public Property FileName As String
        Public Property [Error] As Exception
    End Class

    Public Class TransferOperationResult
        Public ReadOnly Property Transfers As New List(Of TransferEventArgs)

        ''' <summary>Throws the error of the first transfer that failed.</summary>
        Public Sub Check()
            For Each t In Transfers
                If t.Error IsNot Nothing Then Throw New SessionRemoteException("Transfer of " & t.FileName & " failed: " & t.Error.Message, t.Error)
            Next
        End Sub
    End Class

    Public Class SessionRemoteException
        Inherits Exception
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class Session
        Implements IDisposable

        Private client As Renci.SshNet.SftpClient

        Public Sub Open(options As SessionOptions)
            Dim port As Integer = If(options.PortNumber = 0, 22, options.PortNumber)
            client = New Renci.SshNet.SftpClient(options.HostName, port, options.UserName, options.Password)
            ' Without a host key fingerprint (not offered here) only GiveUpSecurity… lets a host key pass.
            AddHandler client.HostKeyReceived, Sub(s, e) e.CanTrust = options.GiveUpSecurityAndAcceptAnySshHostKey
            client.Connect()
        End Sub

        ''' <summary>Uploads the local file, or the files matching a * or ? mask in its name, to remotePath
        ''' (a folder when it ends with "/", else the target file name); remove deletes each uploaded file.</summary>
        Public Function PutFiles(localPath As String, remotePath As String, remove As Boolean, options As TransferOptions) As TransferOperationResult
            If client Is Nothing OrElse Not client.IsConnected Then Throw New InvalidOperationException("Session is not opened")
            Dim result As New TransferOperationResult
            Dim localFiles As String() = {localPath}
            Dim mask As String = Path.GetFileName(localPath)
            If mask.IndexOfAny({"*"c, "?"c}) >= 0 Then
                localFiles = Directory.GetFiles(Path.GetDirectoryName(localPath), mask)
            End If
            For Each localFile In localFiles
                Dim transfer As New TransferEventArgs With {.FileName = localFile}
                Try
                    Dim target As String = remotePath
                    If target.EndsWith("/") Then target &= Path.GetFileName(localFile)
                    Using fs As New FileStream(localFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                        client.UploadFile(fs, target)
                    End Using
                    If remove Then File.Delete(localFile)
                Catch ex As Exception
                    transfer.Error = ex
                End Try
                result.Transfers.Add(transfer)
            Next
            Return result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If client IsNot Nothing Then
                If client.IsConnected Then client.Disconnect()
                client.Dispose()
                client = Nothing
            End If
        End Sub
    End Class

End Namespace
