Imports System.Net
Imports System.Net.Mail

''' <summary>
''' Sends an alarm or end-of-profile notice by SMTP with the settings on Email1: from the sender
''' address to every recipient listed there. The sender address and password log in to the server
''' when a password is set. Returns False when the message could not be sent.
''' </summary>
Public Class Email
    Public Shared Function Send(ByVal MessageText As String) As Boolean
        Try
            Dim recipients() As String = Email1.ToAddrTxtBx.Text.Split(New Char() {","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            If recipients.Length = 0 Then Return False
            Using client As New SmtpClient(Email1.ServerSmtpTxtBx.Text, CInt(Email1.PortTxBx.Text))
                client.EnableSsl = Email1.SslCkBx.Checked
                If Email1.ServerPWTxtBx.Text <> "" Then
                    client.Credentials = New NetworkCredential(Email1.ServerEmailAddrTxtBx.Text, Email1.ServerPWTxtBx.Text)
                End If
                Using message As New MailMessage()
                    message.From = New MailAddress(Email1.ServerEmailAddrTxtBx.Text)
                    For Each address As String In recipients
                        message.To.Add(address.Trim())
                    Next
                    message.Subject = "ProcessView Notification"
                    message.Body = MessageText
                    client.Send(message)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
