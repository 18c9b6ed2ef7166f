Public Class Form3

    ''' <summary>
    ''' Sends one test message to the address in TextBox1 with the SMTP settings saved in the
    ''' database, as Form1 reads them.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If TextBox1.Text = "" Then
            MessageBox.Show("The Send To field is blank. You can't leave this blank.", "Empty Field")
            TextBox1.Focus()
            Exit Sub

        End If

        Try
            Form1.fncGetSMTPSettings()
            Dim smtp As New Net.Mail.SmtpClient(Form1.strServer, CInt(Form1.strPort))
            smtp.Credentials = New Net.NetworkCredential(Form1.strUserName, Form1.strPasswordSMTP)
            smtp.EnableSsl = (Form1.strEnableSSL = "TRUE")
            smtp.Send(Form1.strFromEmailAddress, TextBox1.Text, Form1.strSubject, "This is a test message from the Code Gray Email Server.")
            MessageBox.Show("The test email has been sent to " & TextBox1.Text & ".", "Email Sent")

        Catch ex As Exception
            MessageBox.Show("An Error Occurred sending the test email. " & ex.Message, "Error")
        End Try

    End Sub

End Class
