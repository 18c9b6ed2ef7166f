''' <summary>
''' Opens Form2 from Form1's menu and checks that it loads the SMTPsettings row, refuses a blank
''' field and saves on OK, and that Form1 then mails with the saved values.
''' </summary>
Public Class SettingsWindowTests
    Inherits ProgramTest

    Public Sub New(ByVal smtp As SmtpStandIn)
        MyBase.New(smtp)
    End Sub

    ''' <summary>
    ''' Lists the boxes in the same order as SavedRow's columns, so a loaded form and the saved row
    ''' compare field by field. The radio button shows as True or False, while the row holds TRUE or
    ''' FALSE text in FromName.
    ''' </summary>
    Private Function Boxes(ByVal settings As Global.CodeGrayEmailServer.Form2) As String
        Return String.Join("|", settings.TextBox1.Text, settings.TextBox3.Text, settings.TextBox4.Text, settings.TextBox5.Text,
                           settings.TextBox6.Text, settings.TextBox7.Text, settings.RadioButton1.Checked)
    End Function

    Private Const SavedRow As String = "SELECT FromEmail, Subject, ServerName, SMTPport, SMTPusername, SMTPpassword, FromName FROM SMTPsettings"

    <Fact>
    Public Sub OkSavesTheSettingsAndFormOneMailsWithThem()
        Dim main = ShowMainForm()
        main.SMTPSettingsToolStripMenuItem.PerformClick()
        Dim settings = Forms.Form2
        Assert.Equal("alerts@mailer.example|Code Gray Alert|127.0.0.1|2526|alerts@mailer.example|SMTP_PASSWORD_PLACEHOLDER|False", Boxes(settings))

        settings.TextBox1.Text = "desk@alerts.example"
        settings.RadioButton1.Checked = True
        ' OK saves, shows one box and closes the form. Form1's strEnableSSL must already hold the
        ' saved TRUE.
        Dim shown = Answering(Sub() settings.Button1.PerformClick())
        Assert.Equal({"SMTP Settings Saved: The SMTP settings have been saved, and this window will now close."}, shown)
        Assert.True(settings.IsDisposed)
        Assert.Equal("desk@alerts.example|Code Gray Alert|127.0.0.1|2526|alerts@mailer.example|SMTP_PASSWORD_PLACEHOLDER|TRUE", Sql(SavedRow))
        Assert.Equal("TRUE", main.strEnableSSL)

        main.SMTPSettingsToolStripMenuItem.PerformClick()
        ' The first Form2 was disposed, so this default instance is a new one and must load the
        ' saved choice.
        settings = Forms.Form2
        Assert.True(settings.RadioButton1.Checked)
        settings.TextBox3.Text = "Saved Subject"
        settings.RadioButton2.Checked = True
        Answering(Sub() settings.Button1.PerformClick())
        Assert.Equal("FALSE", Sql("SELECT FromName FROM SMTPsettings"))

        Sql("INSERT INTO EmailTo VALUES ('one@alerts.example');" &
            "INSERT INTO Alerts VALUES (1, 'fire', 'PC-A', '2026-12-15', '10:00:00', TRUE, FALSE);")
        Tick(main)
        Assert.Equal({"To: one@alerts.example|Subject: Saved Subject|Code fire Alert"}, Smtp.Received())
    End Sub

    <Fact>
    Public Sub AnEmptyFieldIsRefusedAndSetDefaultsSavesNothing()
        ShowMainForm().SMTPSettingsToolStripMenuItem.PerformClick()
        Dim settings = Forms.Form2
        Dim before = Sql(SavedRow)

        settings.TextBox5.Text = ""
        Dim shown = Answering(Sub() settings.Button1.PerformClick())
        Assert.Equal({"Empty Field: The SMTP Port field is blank. You can't leave this blank."}, shown)
        Assert.False(settings.IsDisposed)

        ' Set Defaults fills only the boxes, with a different server and port 2525; the saved row
        ' stays as it was.
        settings.SetDefaultsToolStripMenuItem.PerformClick()
        Assert.Equal("alerts@mailer.example|Code Gray Alert|smtp.mailer.example|2525|alerts@mailer.example|SMTP_PASSWORD_PLACEHOLDER|False", Boxes(settings))
        Assert.Equal(before, Sql(SavedRow))

        shown = Answering(Sub() settings.InfoToolStripMenuItem.PerformClick())
        Assert.StartsWith("SMTP Settings Info: You can either use our SMTP settings", Assert.Single(shown))
    End Sub
End Class
