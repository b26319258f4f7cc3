Public Class cls_Email


    ''' <summary>
    ''' All methods change this one message. Absender replaces the sender, while Empfaenger and
    ''' WeitereEmpfaenger add to the lists.
    ''' </summary>
    Private Message As New System.Net.Mail.MailMessage
    Private Attach As Net.Mail.Attachment
    Private SmtpUser As New System.Net.NetworkCredential
    Private Smtp As New System.Net.Mail.SmtpClient


    ''' <summary>
    ''' Set sender address and display name
    ''' </summary>
    ''' <param name="Address">e-mail address</param>
    ''' <param name="DisplayName">name displayed</param>
    ''' <returns>Text for verification</returns>
    Public Function Absender(ByVal Address As String, ByVal DisplayName As String) As String
        Try
            Message.From = New System.Net.Mail.MailAddress(Address:=Address, displayName:=DisplayName)
            Return Address & " (" & DisplayName & ")"
        Catch ex As Exception
            Debug.Print(ex.Message)
            StoreDebugInfoFile("FUNCTION: Absender - ", ex.Message, ex.Source, ex.StackTrace, "", "")
            ' Callers get a plain Exception whose text is the prefix directly followed by the
            ' original message.
            Throw New Exception("Error in Absender" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Set recipient address and display name
    ''' </summary>
    ''' <param name="Address">e-mail address</param>
    ''' <param name="DisplayName">name displayed</param>
    ''' <returns>Text for verification</returns>
    Public Function Empfaenger(ByVal Address As String, ByVal DisplayName As String) As String

        Try
            Message.To.Add(New System.Net.Mail.MailAddress(address:=Address, displayName:=DisplayName))
            Return Address & " (" & DisplayName & ")"
        Catch ex As Exception
            Debug.Print(ex.Message)
            StoreDebugInfoFile("FUNCTION: Empfaenger - ", ex.Message, ex.Source, ex.StackTrace, "", "")
            Throw New Exception("Error in Empfaenger" & ex.Message)
        End Try
    End Function

    Public Function WeitereEmpfaenger(ByVal Addresses As String) As String
        Dim TXT As String = ""
        Try
            Message.CC.Add(Addresses)
            For i As Integer = 0 To Message.CC.Count - 1 Step 1
                TXT &= Message.CC(i).Address & "; "
            Next
            ' Drops the trailing separator. With no CC addresses the result is "".
            If TXT.EndsWith("; ") Then TXT = TXT.Substring(0, TXT.Length - 2)
        Catch ex As Exception
            Debug.Print(ex.Message)
            StoreDebugInfoFile("FUNCTION: WeitereEmpfaenger - ", ex.Message, ex.Source, ex.StackTrace, "", "")
            Throw New Exception("Error in WeitereEmpfaenger" & ex.Message)
        End Try
        Return TXT
    End Function
    ''' <summary>
    ''' Set subject and message
    ''' </summary>
    ''' <param name="Betreff">Subject text</param>
    ''' <param name="Text">Message text</param>
    ''' <returns>Mail message with message and subject</returns>
    Public Function Nachricht(ByVal Betreff As String, ByVal Text As String) As System.Net.Mail.MailMessage
        Message.Subject = Betreff
        Message.Body = Text
        ' Returns the same instance that is later sent, so the caller's changes are sent too.
        Return Message
    End Function

    ''' <summary>
    ''' Set mail message options
    ''' </summary>
    ''' <param name="IsTextHTML">Message text is in HTML format</param>
    ''' <param name="Priorität">Message priorty: low, normal, high</param>
    ''' <returns> Mail message with Message, subject and message options</returns>
    Public Function Nachricht_Einstellungen(ByVal IsTextHTML As Boolean, ByVal Priorität As System.Net.Mail.MailPriority) As System.Net.Mail.MailMessage
        Message.IsBodyHtml = IsTextHTML
        Message.Priority = Priorität
        Return Message
    End Function

    ''' <summary>
    ''' set attachments
    ''' </summary>
    ''' <param name="Pfad">File path of the attachement</param>
    Public Sub Anlage(ByVal Pfad As String)
        Attach = New Net.Mail.Attachment(Pfad)
        Message.Attachments.Add(Attach)
    End Sub

    ''' <summary>
    ''' Send mail message
    ''' </summary>
    ''' <param name="Kontoname">User name</param>
    ''' <param name="Password">Passwort</param>
    ''' <param name="SmtpAddress">SMTP server</param>
    ''' <param name="SmtpPort">SMTP Port</param>
    ''' <param name="EnableSSL">SSL Encryption</param>
    ''' <param name="lbEmailAnlage">Listbox with all attachments</param>
    ''' <returns><c>true</c> if message dispatch was successfull, otherwise <c>false</c></returns>
    Public Function Senden_MitAuthenzierung(ByVal Kontoname As String, ByVal Password As String, ByVal SmtpAddress As String, ByVal SmtpPort As String, ByVal EnableSSL As Boolean, ByVal lbEmailAnlage As System.Windows.Forms.ListBox) As Boolean
        SmtpUser.UserName = Kontoname
        SmtpUser.Password = Password
        ' Set this before Credentials. Changing UseDefaultCredentials afterwards replaces the
        ' credentials given.
        Smtp.UseDefaultCredentials = False
        Smtp.Credentials = SmtpUser
        Smtp.Host = SmtpAddress
        ' CInt throws on non-numeric port text, and this happens outside the Try, so the caller
        ' gets an exception instead of False.
        Smtp.Port = CInt(SmtpPort)
        Smtp.EnableSsl = EnableSSL
        Smtp.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network

        ' Attachments accumulate on the shared Message. Files added through Anlage are sent too,
        ' and each call adds every list item again. A missing file throws here, before the Try.
        For Each FILE As String In lbEmailAnlage.Items
            Attach = New Net.Mail.Attachment(FILE)
            Message.Attachments.Add(Attach)
        Next

        Try
            Smtp.Send(Message)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.Source)
            Return False
        End Try

    End Function


End Class
