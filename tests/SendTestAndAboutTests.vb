''' <summary>
''' Checks two of Form1's menu items. The send-test window refuses a blank address and otherwise
''' mails the saved subject with a fixed body; the about box shows the assembly's title and version.
''' </summary>
Public Class SendTestAndAboutTests
    Inherits ProgramTest

    Public Sub New(ByVal smtp As SmtpStandIn)
        MyBase.New(smtp)
    End Sub

    <Fact>
    Public Sub SendTestMailsTheAddressAndRefusesAnEmptyOne()
        ShowMainForm().EmailSendTestToolStripMenuItem.PerformClick()
        Dim sendTest = Forms.Form3

        ' A blank address must raise the Empty Field box and send nothing.
        Dim shown = Answering(Sub() sendTest.Button1.PerformClick())
        Assert.Equal({"Empty Field: The Send To field is blank. You can't leave this blank."}, shown)
        Assert.Empty(Smtp.Received())

        sendTest.TextBox1.Text = "desk@alerts.example"
        shown = Answering(Sub() sendTest.Button1.PerformClick())
        Assert.Equal({"Email Sent: The test email has been sent to desk@alerts.example."}, shown)
        Assert.Equal({"To: desk@alerts.example|Subject: Code Gray Alert|This is a test message from the Code Gray Email Server."}, Smtp.Received())
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleAndVersion()
        ShowMainForm().AboutToolStripMenuItem.PerformClick()
        Dim about = Forms.AboutBox1
        Assert.Equal("Code Gray Email Server|Version 1.0.0.0", about.LabelProductName.Text & "|" & about.LabelVersion.Text)
    End Sub
End Class
