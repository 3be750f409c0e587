' Shows this machine's MAC address, read from Form_start.strMacAdr, and can mail it to a fixed
' recipient through an SMTP server on the local machine. Loading the form fills the label. The
' mail button builds and sends the message, shows any failure, and closes the form either way.
Imports System.Net.Mail

Public Class Form_Regist

    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btn_mail_Click(sender As Object, e As EventArgs) Handles Btn_mail.Click
        Dim text As String = "Meine MAC-Adresse lautet: " + Form_start.strMacAdr + vbCrLf + vbCrLf

        Dim mail As New MailMessage

        ' Absenderadresse
        mail.From = New MailAddress("sender@vendor.example")

        ' Empfänger
        mail.To.Add("mail@vendor.example")

        ' Mail-Betreff
        mail.Subject = "MAC-Adresse für Turniermanager"

        'Mail-Text
        mail.Body = text

        'Versandserver
        Dim client As SmtpClient = New SmtpClient("127.0.0.1")
        ' Signs in to the SMTP server as the current Windows user.
        client.Credentials = Net.CredentialCache.DefaultNetworkCredentials
        client.Port = 587

        Try
            client.Send(mail)
        Catch ex As Exception
            Dim exp As Exception = ex
            Dim errorMessages As String = String.Empty
            ' Follows the InnerException chain, adding each exception's full ToString, so nested
            ' causes appear in one message box.
            Do While Not (exp Is Nothing)
                errorMessages += exp.ToString()
                exp = exp.InnerException
            Loop
            MessageBox.Show("Fehler beim Senden: " & errorMessages, "Fehler")
        End Try
        ' Runs after a successful send and after a failure.
        Me.Close()
    End Sub

    Private Sub Form_Regist_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        ' Centres on the working area, for example (1920 - 400) / 2 = 760 for X.
        Me.Location = New Point((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2, (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)
        Me.Lbl_MAC.Text = Form_start.strMacAdr
    End Sub
End Class
