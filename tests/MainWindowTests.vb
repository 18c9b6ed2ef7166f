''' <summary>
''' Drives Form1, the main window, through startup, its polling timer and its status pictures, using
''' the SQLite database and the SMTP server on port 2526 that ProgramTest prepares. Each test seeds
''' rows with Sql, raises Timer1's Tick by hand, then checks the mails received, the Emailed flags
''' and Label2.
''' </summary>
Public Class MainWindowTests
    Inherits ProgramTest

    Public Sub New(ByVal smtp As SmtpStandIn)
        MyBase.New(smtp)
    End Sub

    <Fact>
    Public Sub StartOpensFormOneWithTheIniSettingsShowingEnabled()
        Dim app = Global.CodeGrayEmailServer.My.MyProject.Application
        Dim seen As String = Nothing
        ' The real application runs. Inside its message loop this timer fires once, because it
        ' stops itself first. It then reads Form1's state, including two private fields through
        ' reflection, and closes Form1 so that app.Run returns. The expected data path and
        ' custom-message texts come from the sample ini.
        Using watcher As New Timer With {.Interval = 500}
            AddHandler watcher.Tick,
                Sub()
                    watcher.Stop()
                    Dim main = Forms.Form1
                    Dim field = Function(name As String) CStr(GetType(Global.CodeGrayEmailServer.Form1).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main))
                    seen = String.Join("|", main.strDataPath, field("strFirstCustomMessageConfirmationStyle2"),
                                       field("strSecondCustomMessageConfirmationStyle2"), main.Text, main.Label2.Text)
                    main.Close()
                End Sub
            watcher.Start()
            app.Run(New String() {})
        End Using
        Assert.Equal(".|911 Emergency|Assistance Needed|Code Gray Email Server - Enabled|Enabled", seen)
    End Sub

    <Fact>
    Public Sub TickMailsEachActiveAlertToEveryAddressOldestFirstOnce()
        ' Alerts 1 to 3 are active and unmailed, but alert 4 is not active and must get no mail.
        ' The order is by date, then time: alert 3 from the earlier day, then alert 2 at 09:00,
        ' then alert 1 at 10:00, each sent to both addresses.
        Sql("INSERT INTO EmailTo VALUES ('one@alerts.example'), ('two@alerts.example');" &
            "INSERT INTO Alerts VALUES (1, '911', 'PC-A', '2026-12-15', '10:00:00', TRUE, FALSE);" &
            "INSERT INTO Alerts VALUES (2, 'assist', 'PC-B', '2026-12-15', '09:00:00', TRUE, FALSE);" &
            "INSERT INTO Alerts VALUES (3, 'fire', 'PC-C', '2026-12-14', '23:00:00', TRUE, FALSE);" &
            "INSERT INTO Alerts VALUES (4, '911', 'PC-D', '2026-12-15', '11:00:00', FALSE, FALSE);")
        Dim main = ShowMainForm()

        Tick(main)

        Assert.Equal({"To: one@alerts.example|Subject: Code Gray Alert|Code fire Alert",
                      "To: two@alerts.example|Subject: Code Gray Alert|Code fire Alert",
                      "To: one@alerts.example|Subject: Code Gray Alert|Code Assistance Needed Alert",
                      "To: two@alerts.example|Subject: Code Gray Alert|Code Assistance Needed Alert",
                      "To: one@alerts.example|Subject: Code Gray Alert|Code 911 Emergency Alert",
                      "To: two@alerts.example|Subject: Code Gray Alert|Code 911 Emergency Alert"}, Smtp.Received())
        ' Label2 gives the address count and the last alert mailed, alert 1, the newest.
        Assert.StartsWith("Enabled. Last Emailed Alerts to (2) addresses." & vbNewLine & vbNewLine & "Code 911 Emergency Alert" & vbNewLine & "PC Name: (PC-A)", main.Label2.Text)
        Assert.Equal("1|1|1|0", Sql("SELECT group_concat(Emailed, '|') FROM Alerts"))

        ' Alert 5 adds two mails on the first tick and none on the second, so 6 + 2 = 8 shows that
        ' each alert is mailed only once.
        Sql("INSERT INTO Alerts VALUES (5, 'fire', 'PC-E', '2026-12-15', '12:00:00', TRUE, FALSE);")
        Tick(main)
        Tick(main)
        Assert.Equal(8, Smtp.Received().Count)
        Assert.Equal("1|1|1|0|1", Sql("SELECT group_concat(Emailed, '|') FROM Alerts"))
    End Sub

    <Fact>
    Public Sub TickSaysWhenNoAddressIsSetUpOrTheServerIsDownAndRetriesLater()
        Sql("INSERT INTO Alerts VALUES (1, '911', 'PC-A', '2026-12-15', '10:00:00', TRUE, FALSE);")
        Dim main = ShowMainForm()
        ' With no EmailTo rows, the tick only reports this in Label2.
        Tick(main)
        Assert.Equal("You have NO email addresses setup. Add addresses with the admin alert console application.", main.Label2.Text)

        Sql("INSERT INTO EmailTo VALUES ('one@alerts.example');" &
            "INSERT INTO Alerts VALUES (2, 'assist', 'PC-B', '2026-12-15', '10:00:00', TRUE, FALSE);" &
            "UPDATE SMTPsettings SET SMTPport = '1';")
        ' Port 1 makes the send fail, so the error box is answered and nothing arrives.
        Dim shown = Answering(Sub() Tick(main))
        Assert.Equal({"Error: An Error Occurred. Most Likely reason is your smtp settings are incorrect for your email provider."}, shown)
        Assert.Empty(Smtp.Received())

        Sql("UPDATE SMTPsettings SET SMTPport = '2526';")
        ' Only alert 2, which failed before, is mailed once the port is restored; alert 1 is not
        ' mailed at all.
        Tick(main)
        Assert.Equal({"To: one@alerts.example|Subject: Code Gray Alert|Code Assistance Needed Alert"}, Smtp.Received())
    End Sub

    <Fact>
    Public Sub ClickingTheStatusPictureStopsAndRestartsPolling()
        ' Shown directly, not through ShowMainForm, so Timer1 stays enabled and the first click
        ' can turn it off.
        Dim main = Forms.Form1
        main.Show()

        Click(main.PictureBox3)
        Assert.Equal("False|Code Gray Email Server - Disabled|Disabled|True|False",
                     String.Join("|", main.Timer1.Enabled, main.Text, main.Label2.Text, main.PictureBox2.Visible, main.PictureBox3.Visible))

        Click(main.PictureBox2)
        Assert.Equal("True|Code Gray Email Server - Enabled|Enabled|False|True",
                     String.Join("|", main.Timer1.Enabled, main.Text, main.Label2.Text, main.PictureBox2.Visible, main.PictureBox3.Visible))
    End Sub
End Class
