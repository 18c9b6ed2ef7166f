' Polls an Access database for active alerts that have not been emailed yet, and mails each one to
' every address in the EmailTo table. Form1_Load reads the data folder and two custom message
' texts from an INI file on drive C. Timer1_Tick then queries Alerts, builds a message body and
' calls SendEmailAlert, which reloads the SMTP settings through fncGetSMTPSettings and sends one
' message per recipient. When sending succeeds, fncChangeRecordToEmailSent sets Emailed on the
' alert whose ID Timer1_Tick left in lgDBRecordNumber. The two picture boxes switch the timer on
' and off, and only one of them is visible at a time.
Imports System.Net
Imports System.Net.Mail
Imports System.Data
Imports System.Data.OleDb


Public Class Form1
    ''' <summary>
    ''' Folder that holds the DB subfolder with GreenDB.mdb. Every connection string is built from
    ''' it, so fncReadINI must set it before any database call.
    ''' </summary>
    Public strDataPath As String

    ''' <summary>
    ''' One client is reused for every send. SendEmailAlert sets its host, port, credentials and SSL
    ''' flag again before each alert.
    ''' </summary>
    Dim Smtp_Server As New SmtpClient

    Dim blServerActive As Boolean
    Public strFromEmailAddress As String

    ''' <summary>
    ''' Holds the text "TRUE" or "FALSE", not a Boolean. SendEmailAlert compares it against "TRUE".
    ''' </summary>
    Public strEnableSSL As String

    Public strSubject As String
    Public strServer As String
    Public strPort As String
    Public strPasswordSMTP As String
    Public strUserName As String


    ''' <summary>
    ''' Message texts that replace the CodeType values "911" and "assist" in the mail body and in
    ''' the status label.
    ''' </summary>
    Dim strFirstCustomMessageConfirmationStyle2 As String
    Dim strSecondCustomMessageConfirmationStyle2 As String
    ''' <summary>
    ''' Number of recipients read by the last SendEmailAlert call. A row is counted before its send
    ''' is tried. Timer1_Tick picks its status text from this value.
    ''' </summary>
    Public intCountNumberOfEmailAddresses As Integer

    'DB items
    Dim lgDBRecordNumber As Long = 0
    ''' <summary>
    ''' Row index used by fncChangeRecordToEmailSent. It stays 0 because that method loads only one
    ''' row.
    ''' </summary>
    Dim lgCurrentIndex As Long = 0
    ''' <summary>
    ''' Reused by fncChangeRecordToEmailSent on every call. The adapter's commands are rebuilt each
    ''' time, so their parameters do not pile up.
    ''' </summary>
    Private ds As New DataSet
    Private da As New OleDbDataAdapter

    Private conn As New OleDbConnection

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub VisitApplicationWebsiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitApplicationWebsiteToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendorsite.example")
    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click
    End Sub

    Private Sub SMTPSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMTPSettingsToolStripMenuItem.Click
        Form2.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim res As DialogResult = MessageBox.Show("Are you sure you want to shut down this application? If you exit, new alert records will not be emailed.", "Shut Down Email Server?", _
           MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If res = DialogResult.Yes Then
            Me.Dispose()
        End If
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' Enabling the timer resumes polling. PictureBox3_Click undoes each of these steps, so the
        ' two handlers have to stay mirror images.
        Timer1.Enabled = True
        PictureBox2.Visible = False
        PictureBox3.Visible = True
        Me.Text = "Code Gray Email Server - Enabled"
        Label2.Text = "Enabled"
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Timer1.Enabled = False
        PictureBox3.Visible = False
        PictureBox2.Visible = True
        Me.Text = "Code Gray Email Server - Disabled"
        Label2.Text = "Disabled"
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Click here to Disable the email server")
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Click here to Enable the email server")

        ' Runs first so that strDataPath and the custom texts exist before the timer's first tick.
        ' If reading fails, fncReadINI ends the program.
        fncReadINI()
        PictureBox2.Visible = False
        PictureBox3.Visible = True
        Me.Text = "Code Gray Email Server - Enabled"
        blServerActive = True
        Label2.Text = "Enabled"

    End Sub

    Private Sub fncReadINI()

        Try
            ' Lines are read by position, so the file layout is fixed. The first line is the data
            ' path and the thirteenth and fourteenth are the custom texts. The lines in between
            ' are read only to skip past them.
            Dim reader As IO.StreamReader = New IO.StreamReader("C:\greenbutton.ini", False)

            strDataPath = reader.ReadLine
            Dim strLockTime = reader.ReadLine
            Dim strLightStatus = reader.ReadLine
            Dim strRedColor = reader.ReadLine
            Dim strOrangeColor = reader.ReadLine
            Dim strOrangeStartTime = reader.ReadLine
            Dim strOrangeStopTime = reader.ReadLine
            Dim strLastAliveUpdate = reader.ReadLine
            Dim strLastAliveUpdateTime = reader.ReadLine
            Dim strMonitorPassword = reader.ReadLine

            Dim strEnableCustomMessage = reader.ReadLine
            Dim strUserCustomMessage = reader.ReadLine

            strFirstCustomMessageConfirmationStyle2 = reader.ReadLine
            strSecondCustomMessageConfirmationStyle2 = reader.ReadLine

            reader.Close()


            ' Mid is 1-based, so this drops the first 13 characters and keeps the rest. For
            ' example, a 20-character line leaves its last 7 characters, trimmed. A line of 13
            ' characters or fewer, or a missing line, gives an empty string.
            strDataPath = Trim(Mid(Trim(strDataPath), 14))
            ' Same scheme with the first 37 characters dropped, so a 40-character line leaves 3.
            strFirstCustomMessageConfirmationStyle2 = Trim(Mid(Trim(strFirstCustomMessageConfirmationStyle2), 38))
            strSecondCustomMessageConfirmationStyle2 = Trim(Mid(Trim(strSecondCustomMessageConfirmationStyle2), 38))

        Catch ex As Exception
            MessageBox.Show("An Error Occurred Reading the C:\greenbutton.ini file: " & ex.Message, "C:\greenbutton.ini Error")
            ' The End statement that follows stops the process at once, so no later code runs
            ' without settings.
            Me.Close()
            End
        End Try

    End Sub

    Public Sub fncGetSMTPSettings()

        Try
            Dim strPassword As String = "YOUR_DB_PASSWORD"
            Dim strDB_Connection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDataPath & "\DB\GreenDB.mdb;" & "Jet OLEDB:Database Password= '" & strPassword & "';"
            Dim cn As OleDbConnection = New OleDbConnection(strDB_Connection)
            cn.Open()
            'select all records from SMTPsettings table
            Dim cmd As OleDbCommand = New OleDbCommand("SELECT * FROM SMTPsettings", cn)

            Dim drCodeRead As OleDbDataReader
            drCodeRead = cmd.ExecuteReader()

            ' Each row overwrites the fields, so with several rows the last one read wins. With no
            ' rows, the fields keep the values they had before.
            While (drCodeRead.Read())
                strFromEmailAddress = drCodeRead.Item("FromEmail").ToString()
                strSubject = drCodeRead.Item("Subject").ToString()
                strServer = drCodeRead.Item("ServerName").ToString()
                strPort = drCodeRead.Item("SMTPport").ToString()
                strUserName = drCodeRead.Item("SMTPusername").ToString()
                strPasswordSMTP = drCodeRead.Item("SMTPpassword").ToString()
                ' SSL is taken from the FromName column. It is turned on only when that text is
                ' exactly "TRUE" in upper case.
                If drCodeRead.Item("FromName").ToString() = "TRUE" Then
                    strEnableSSL = "TRUE"
                Else
                    strEnableSSL = "FALSE"
                End If


            End While

            cn.Close()

        Catch ex As Exception
            MessageBox.Show("An Error Occurred Reading the database file. " & ex.Message, _
                            " You may not have the correct permission to the database path.")
            ' Close does not stop the caller. SendEmailAlert goes on with whatever values the
            ' fields already hold.
            Me.Close()

        End Try
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub EmailSendTestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailSendTestToolStripMenuItem.Click

        Form3.Show()

    End Sub

    ''' <summary>
    ''' Sends one message per EmailTo row with a single recipient each, and leaves the number of
    ''' rows read in intCountNumberOfEmailAddresses for Timer1_Tick. Returns False when a send fails.
    ''' </summary>
    Private Function SendEmailAlert(ByVal strAlertLocation As String) As Boolean
        Dim mail As MailMessage
        Dim cn As OleDbConnection = Nothing
        Try
            ' Reset first so the count reflects only this call.
            intCountNumberOfEmailAddresses = 0
            ' Settings are reloaded for every alert, so edits to SMTPsettings take effect on the
            ' next send without a restart.
            fncGetSMTPSettings()
            mail = New MailMessage

            Smtp_Server.Credentials = New Net.NetworkCredential(strUserName, strPasswordSMTP)
            ' CInt throws on a port that is not numeric. That lands in the Catch, which returns
            ' False.
            Smtp_Server.Port = CInt(strPort)
            Smtp_Server.Host = strServer

            If strEnableSSL = "TRUE" Then
                Smtp_Server.EnableSsl = True
            Else
                Smtp_Server.EnableSsl = False
            End If

            Dim strPassword As String = "YOUR_DB_PASSWORD"
            Dim strDB_Connection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDataPath & "\DB\GreenDB.mdb;" & "Jet OLEDB:Database Password= '" & strPassword & "';"
            cn = New OleDbConnection(strDB_Connection)
            cn.Open()

            Dim cmd As OleDbCommand = New OleDbCommand("SELECT EmailTextID FROM EmailTo", cn)

            Dim drCodeRead As OleDbDataReader
            drCodeRead = cmd.ExecuteReader()
            ' Each address gets its own message. If a send fails partway through, the recipients
            ' already mailed get the alert again when the next tick retries it.
            While (drCodeRead.Read())
                intCountNumberOfEmailAddresses += 1
                mail = New MailMessage
                mail.From = New MailAddress(strFromEmailAddress)
                mail.To.Add(drCodeRead.Item("EmailTextID").ToString())
                mail.Subject = strSubject
                mail.Priority = MailPriority.High
                mail.Body = strAlertLocation
                Smtp_Server.Send(mail)
            End While
            ' An empty EmailTo table still returns True, with a count of 0, so the alert is marked
            ' emailed although no mail was sent.
            Return True

        Catch ex As Exception
            MessageBox.Show("An Error Occurred. Most Likely reason is your smtp settings are incorrect for your email provider.", "Error")
            Return False
        Finally
            ' Closes the connection on both the success path and the failure path.
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            Dim strbuttonclicked As String = ""

            Dim strPassword As String = "YOUR_DB_PASSWORD"
            Dim strDB_Connection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDataPath & "\DB\GreenDB.mdb;" & "Jet OLEDB:Database Password= '" & strPassword & "';"
            Dim cn As OleDbConnection = New OleDbConnection(strDB_Connection)
            cn.Open()

            ' Oldest alerts come first, so they are mailed in the order they were raised.
            Dim cmd As OleDbCommand = New OleDbCommand("Select * From Alerts WHERE (Active = True AND Emailed = False) ORDER BY AlertDate, AlertTime", cn)

            Dim drCodeRead As OleDbDataReader
            drCodeRead = cmd.ExecuteReader()
            While (drCodeRead.Read())

                Label2.Text = "Emailing..."
                ' The ID is stored before sending because fncChangeRecordToEmailSent reads this
                ' field to find the row it marks.
                lgDBRecordNumber = CLng(drCodeRead.Item("ID").ToString())
                strbuttonclicked = drCodeRead.Item("CodeType").ToString()

                ' Any other CodeType value passes through unchanged. For example, "fire" gives
                ' "Code fire Alert".
                If strbuttonclicked = "911" Then
                    strbuttonclicked = strFirstCustomMessageConfirmationStyle2
                ElseIf strbuttonclicked = "assist" Then
                    strbuttonclicked = strSecondCustomMessageConfirmationStyle2
                End If

                ' Date and Time are when the mail is sent, not AlertDate/AlertTime. Example body:
                ' "Code 911 Alert", a blank line, "PC Name: (PC1)", "Date: ...", "Time: ...".
                ' An alert whose sending failed stays unmarked, so the next tick sends it again.
                If SendEmailAlert("Code " & strbuttonclicked & " Alert" & vbNewLine & vbNewLine & "PC Name: (" & drCodeRead.Item("ComputerName").ToString & ")" & vbNewLine & _
                          "Date: " + DateTime.Now.ToShortDateString + vbNewLine & "Time: " + Now.ToShortTimeString) Then

                    ' Runs only after SendEmailAlert returns True, while lgDBRecordNumber still
                    ' holds this row's ID.
                    fncChangeRecordToEmailSent()

                    ' A count of 0 means EmailTo is empty.
                    If intCountNumberOfEmailAddresses = 0 Then
                        Label2.Text = "You have NO email addresses setup. Add addresses with the admin alert console application."
                    ElseIf intCountNumberOfEmailAddresses = 1 Then
                        ' Differs from the next branch only in "address" versus "addresses". For
                        ' example, one EmailTo row gives "Last Emailed Alerts to (1) address.".
                        Label2.Text = "Enabled. Last Emailed Alerts to (" & intCountNumberOfEmailAddresses & ") address." & vbNewLine & vbNewLine & "Code " & strbuttonclicked & " Alert" & vbNewLine & "PC Name: (" & drCodeRead.Item("ComputerName").ToString & ")" & vbNewLine & _
                                        "Date: " + DateTime.Now.ToShortDateString + vbNewLine & "Time: " + Now.ToShortTimeString
                    ElseIf intCountNumberOfEmailAddresses > 1 Then
                        Label2.Text = "Enabled. Last Emailed Alerts to (" & intCountNumberOfEmailAddresses & ") addresses." & vbNewLine & vbNewLine & "Code " & strbuttonclicked & " Alert" & vbNewLine & "PC Name: (" & drCodeRead.Item("ComputerName").ToString & ")" & vbNewLine & _
                                        "Date: " + DateTime.Now.ToShortDateString + vbNewLine & "Time: " + Now.ToShortTimeString
                    End If
                End If

            End While
            cn.Close()

        Catch ex As Exception
            MessageBox.Show("An Error Occurred Reading the database file. " & ex.Message, _
                            " You may not have the correct permission to the database path.")
            ' Any database error ends up here and closes the form, including one raised while
            ' marking a row.
            Me.Close()

        End Try
    End Sub


    Public Sub fncChangeRecordToEmailSent()

        Dim dr As DataRow
        'Connect and read emailed field
        Dim strPassword As String = "YOUR_DB_PASSWORD"
        ' Uses the class-level connection. DataAdapter.Fill and Update open it themselves when it
        ' is closed and close it again afterwards.
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDataPath & "\DB\GreenDB.mdb;" & "Jet OLEDB:Database Password= '" & strPassword & "';"
        ' Selects only the row of the alert just mailed, using the ID that Timer1_Tick stored in
        ' lgDBRecordNumber.
        da.SelectCommand = New OleDbCommand("Select Emailed, ID From Alerts WHERE ID = " & lgDBRecordNumber & "")
        da.SelectCommand.Connection = conn
        da.UpdateCommand = New OleDbCommand("UPDATE Alerts SET Emailed = @Emailed WHERE ID = @ID")
        da.UpdateCommand.Connection = conn
        ' The parameters are bound to the Emailed and ID source columns, so da.Update takes their
        ' values from the edited row.
        da.UpdateCommand.Parameters.Add("@Emailed", OleDbType.Boolean, 100, "Emailed")
        ' OleDb binds parameters by position, not by name. They must be added in the order
        ' Emailed, then ID, matching their order in the UPDATE text.
        da.UpdateCommand.Parameters.Add("@ID", OleDbType.Integer, 4, "ID")
        ' Only this alert's row is kept, so that row lgCurrentIndex (0) is the one just read.
        ds.Clear()
        da.Fill(ds)
        ' If no alert has that ID, the table is empty and this throws. Timer1_Tick's Catch handles
        ' the exception.
        dr = ds.Tables(0).Rows(CInt(lgCurrentIndex))
        dr.BeginEdit()
        dr("Emailed") = True
        dr.EndEdit()
        ' Update sends the UPDATE only for rows whose state is Modified, which here is exactly the
        ' one edited row.
        da.Update(ds)
        ds.AcceptChanges()

    End Sub

    Private Sub Label2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
