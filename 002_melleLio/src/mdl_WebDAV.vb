' Uploads one local file to a WebDAV server with an HTTP PUT and reports whether the server
' confirmed it. The size is checked against LogFileUploadLimit first, the port is spliced into the
' URL, then the file is streamed in 1 KB chunks while a ToolStripProgressBar counts whole
' kilobytes sent. The result is True only when every byte went out and the server answered 201
' Created, and False on a refused size, a failed connection or an error response.
Imports System.Net
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.AccessControl
Imports System.Security.Cryptography
Imports System.Web
Imports System.Globalization

Module mdl_WebDAV

    ''' <summary>
    ''' fileToUpload is a folder path. The file read is fileToUpload and targetFile joined by the
    ''' directory separator, and that joined path drives the size check, the length, the remote name
    ''' and the stream.
    ''' </summary>
    Public Function UploadFile_WebDAV(ByVal fileToUpload As String,
                                      ByVal targetFile As String,
                                      ByVal url As String,
                                      ByVal port As String,
                                      ByVal UserName As String,
                                      ByVal Password As String,
                                      ByVal pb As ToolStripProgressBar) As Boolean

        Dim currLanguage As cls_CultureInfoDisplayItem = frm_LogFileAnonymizer.cmbLanguage.SelectedItem
        Dim res As Boolean = False
        Dim fileSize As Double

        ' read in the size of the file first
        fileSize = My.Computer.FileSystem.GetFileInfo(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile).Length

        Dim FileHelper As New FileHelper

        ' A file over the limit stops here with a localized status message and a debug entry,
        ' before any connection is opened.
        Dim FileStatus As Boolean = FileHelper.CheckFileSizeLimit(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile, LogFileUploadLimit)

        If FileStatus = False Then

            msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message44", currLanguage.CultureInfo)  ' Show the message 
            WriteStatus(msg, False)
            StoreDebugInfoFile("Sub: UploadFile_WebDAV - Message   : ", msg, "", "", "", "")

            res = False
            Return res

        End If


        Dim fileInfo = My.Computer.FileSystem.GetFileInfo(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile)
        Dim sizeOfFile As Long = fileInfo.Length

        ' Create the connection to the WebDAV server

        If port <> "" Then

            Dim sUrl As New Uri(url)
            Dim hostName As String = sUrl.Host

            ' Plain text replacement puts ":port" after the host name, and it does so at every
            ' place the host name occurs in the URL.
            url = url.Replace(hostName, hostName & ":" & port)

        End If

        ' Trailing slashes are trimmed so exactly one separator sits between the collection URL
        ' and the file name.
        url = url.TrimEnd("/"c) & "/" & Path.GetFileName(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile)

        Dim webDAVConnect As HttpWebRequest = WebRequest.Create(url)

        webDAVConnect.Credentials = New NetworkCredential(UserName.Trim(), Password.Trim()) ' Use ".Trim()" so as to remove all leading and trailing white space characters

        webDAVConnect.Method = "PUT"
        webDAVConnect.ContentLength = sizeOfFile
        ' The length is known and the body buffered: a chunked body lets Mono's HttpWebRequest hang in a form's message loop.
        webDAVConnect.SendChunked = False
        webDAVConnect.Headers.Add("Translate: f")
        webDAVConnect.AllowWriteStreamBuffering = True

        Dim requestStream As Stream = Nothing
        Try
            requestStream = webDAVConnect.GetRequestStream()
        Catch ex As Exception
            MessageBox.Show("An error occurred while attempting to connect to the remote server.  The following error occurred while attempting to connect:" + vbCrLf + vbCrLf + ex.Message)
        End Try

        If requestStream Is Nothing Then
            ' The connection error has already been shown in a message box, so nothing is uploaded
            ' and False is returned.
            Return False
        End If

        Dim localFile As System.IO.FileStream = New System.IO.FileStream(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile, IO.FileMode.Open, FileAccess.Read)
        Dim bufferSize As Integer = 1024
        Dim buffer(0 To bufferSize - 1) As Byte
        Dim readByteCount As Integer = 0
        Dim uploadedByteCount As Long = 0

        pb.Minimum = 0
        ' Progress counts whole kilobytes. For a 5000-byte file Maximum is 4, and the Value goes
        ' 1, 2, 3, 4 after the 1024-byte reads and stays 4 after the last 904 bytes, so it never
        ' passes Maximum.
        pb.Maximum = sizeOfFile \ bufferSize
        pb.Value = 0

        Do
            readByteCount = localFile.Read(buffer, 0, buffer.Length)

            If readByteCount > 0 Then
                uploadedByteCount += readByteCount

                requestStream.Write(buffer, 0, readByteCount)

                pb.Value = uploadedByteCount \ bufferSize

                ' The form processes pending events only when the kilobyte count is a multiple of
                ' 500, which is roughly every 500 KB.
                If pb.Value Mod 500 = 0 Then
                    FA_DoEvents()
                End If

            End If

        Loop While readByteCount > 0

        ' The request body must be closed before GetResponse, which completes the PUT and waits
        ' for the reply.
        requestStream.Close()
        requestStream.Dispose()
        requestStream = Nothing

        localFile.Close()
        localFile.Dispose()
        localFile = Nothing

        Dim response As System.Net.HttpWebResponse = Nothing

        Try

            response = webDAVConnect.GetResponse()

            Dim statusCode As System.Net.HttpStatusCode = response.StatusCode

            response.Close()
            response = Nothing

            ' Only 201 Created counts as success, so any other non-error status returns False.
            ' Error statuses make GetResponse throw, and they are logged below.
            If uploadedByteCount = sizeOfFile AndAlso statusCode = System.Net.HttpStatusCode.Created Then
                res = True
            Else
                res = False
            End If

            Return res

        Catch ex As Exception
            StoreDebugInfoFile("Function: UploadFile_WebDAV - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Function: UploadFile_WebDAV - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Function: UploadFile_WebDAV - StackTrace: ", ex.StackTrace, "", "", "", "")

            Return False

        End Try


    End Function


End Module
