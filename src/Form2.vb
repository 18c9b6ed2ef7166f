''' <summary>
''' Edits the SMTP settings kept in a password-protected Access database under Form1.strDataPath. On
''' load, the form reads the SMTPsettings table into six text boxes and two radio buttons. The save
''' button checks that each of those boxes has text, writes them back through a data adapter into
''' the row at intCurrentIndex, then calls into Form1 and closes. One menu item fills the controls
''' with preset values, which are stored only when saved, and another shows help text.
''' </summary>
Public Class Form2

#Region "Variables"
    ''' <summary>
    ''' Filled by the save handler's adapter, where table 0 holds the SMTPsettings query result.
    ''' </summary>
    Private ds As New DataSet

    'We don't need it in this project, but I included it for clarity.
    Private intCurrentIndex As Integer = 0
    Dim da As New System.Data.OleDb.OleDbDataAdapter
    Dim conn As New System.Data.OleDb.OleDbConnection
#End Region

#Region "Form Methods"

    'Okay, Here we go. Time to validate that all the fields have a value in them.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        'Make sure the fields are getting a value.

        If TextBox1.Text = "" Then
            ' Each check stops at the first empty box and puts focus on it, so nothing is written
            ' until all six boxes have text. Only exact emptiness is caught; a box holding just
            ' spaces passes.
            MessageBox.Show("The From Email field is blank. You can't leave this blank.", "Empty Field")
            TextBox1.Focus()
            Exit Sub

        End If


        If TextBox3.Text = "" Then
            MessageBox.Show("The Email Subject field is blank. You can't leave this blank.", "Empty Field")
            TextBox3.Focus()
            Exit Sub

        End If


        If TextBox4.Text = "" Then
            MessageBox.Show("The SMTP Server Field is blank. You can't leave this blank.", "Empty Field")
            TextBox4.Focus()
            Exit Sub

        End If


        If TextBox5.Text = "" Then
            MessageBox.Show("The SMTP Port field is blank. You can't leave this blank.", "Empty Field")
            TextBox5.Focus()
            Exit Sub

        End If


        If TextBox6.Text = "" Then
            MessageBox.Show("The SMTP user name field is blank. You can't leave this blank.", "Empty Field")
            TextBox6.Focus()
            Exit Sub

        End If


        If TextBox7.Text = "" Then
            MessageBox.Show("The SMTP password field is blank. You can't leave this blank.", "Empty Field")
            TextBox7.Focus()
            Exit Sub

        End If
        Dim accessdb As String = "DB_PASSWORD_PLACEHOLDER"
        ' Built the same way as in Form2_Load, with the database password wrapped in single
        ' quotes.
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\DB\GreenDB.mdb;Jet OLEDB:Database Password= " & "'" & accessdb & "'" & ";"

        da.SelectCommand = New System.Data.OleDb.OleDbCommand("SELECT FromEmail, FromName, Subject, ServerName, SMTPport, SMTPusername, SMTPpassword FROM SMTPsettings")
        da.SelectCommand.Connection = conn

        ' OleDb binds parameters by position, not by name, so the Add calls below must stay in the
        ' same order as the placeholders here. Each parameter takes its value from the named
        ' DataRow column when Update runs.
        da.UpdateCommand = New System.Data.OleDb.OleDbCommand("UPDATE SMTPsettings SET FromEmail = @FromEmail, FromName = @FromName, Subject = @Subject, ServerName = @ServerName, SMTPport = @SMTPport, SMTPusername = @SMTPusername, SMTPpassword = @SMTPpassword")
        da.UpdateCommand.Connection = conn
        da.UpdateCommand.Parameters.Add("@FromEmail", OleDb.OleDbType.VarChar, 100, "FromEmail")
        da.UpdateCommand.Parameters.Add("@FromName", OleDb.OleDbType.VarChar, 100, "FromName")
        da.UpdateCommand.Parameters.Add("@Subject", OleDb.OleDbType.VarChar, 100, "Subject")
        da.UpdateCommand.Parameters.Add("@ServerName", OleDb.OleDbType.VarChar, 100, "ServerName")
        da.UpdateCommand.Parameters.Add("@SMTPport", OleDb.OleDbType.VarChar, 100, "SMTPport")
        da.UpdateCommand.Parameters.Add("@SMTPusername", OleDb.OleDbType.VarChar, 100, "SMTPusername")
        da.UpdateCommand.Parameters.Add("@SMTPpassword", OleDb.OleDbType.VarChar, 100, "SMTPpassword")

        ' Fill opens and closes the connection itself. The table must have at least one row, or
        ' Rows(intCurrentIndex) throws and nothing is saved.
        da.Fill(ds)
        Dim CurrentRow As DataRow = ds.Tables(0).Rows(intCurrentIndex)
        CurrentRow.BeginEdit()

        CurrentRow("FromEmail") = TextBox1.Text
        CurrentRow("Subject") = TextBox3.Text
        CurrentRow("ServerName") = TextBox4.Text
        CurrentRow("SMTPport") = TextBox5.Text
        CurrentRow("SMTPusername") = TextBox6.Text
        CurrentRow("SMTPpassword") = TextBox7.Text

        ' FromName records which radio button is set, as the string "TRUE" or "FALSE". Form2_Load
        ' reads it back by the same rule.
        If RadioButton1.Checked = True Then

            CurrentRow("FromName") = "TRUE"

        Else

            CurrentRow("FromName") = "FALSE"
        End If

        CurrentRow.EndEdit()
        ' Update sends the UPDATE command only because the edited row is now marked Modified.
        ' AcceptChanges then marks it unchanged.
        da.Update(ds)
        ds.AcceptChanges()
        ' Called only after the write, so whatever Form1 reads from the table sees the new values.
        Form1.fncGetSMTPSettings()

        MessageBox.Show("The SMTP settings have been saved, and this window will now close.", "SMTP Settings Saved")

        Me.Close()

    End Sub


    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Declared outside the Try so the Catch block can close a connection opened before the
        ' failure.
        Dim oconn As OleDb.OleDbConnection = Nothing

        Try


            '' Add our database connection string.
            Dim db As String
            Dim accessdb As String = "DB_PASSWORD_PLACEHOLDER"
            db = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\DB\GreenDB.mdb;Jet OLEDB:Database Password= " & "'" & accessdb & "'" & ";"
            Dim cmd1 As OleDb.OleDbCommand

            Dim thedata As OleDb.OleDbDataReader
            oconn = New OleDb.OleDbConnection(db)
            oconn.Open()
            cmd1 = New OleDb.OleDbCommand("SELECT * FROM SMTPsettings", oconn)
            thedata = cmd1.ExecuteReader()
            ' Each row read overwrites the controls, so with several rows the last one is shown.
            ' With no rows, the controls keep their designer values.
            While thedata.Read
                TextBox1.Text = thedata("FromEmail").ToString
                TextBox3.Text = thedata("Subject").ToString
                TextBox4.Text = thedata("ServerName").ToString
                TextBox5.Text = thedata("SMTPport").ToString
                TextBox6.Text = thedata("SMTPusername").ToString
                TextBox7.Text = thedata("SMTPpassword").ToString

                ' Any value other than exactly "TRUE" selects RadioButton2, including a null,
                ' which ToString turns into an empty string.
                If thedata("FromName").ToString = "TRUE" Then

                    RadioButton1.Checked = True
                    RadioButton2.Checked = False

                Else

                    RadioButton2.Checked = True
                    RadioButton1.Checked = False
                End If

            End While

            oconn.Close()

        Catch ex As Exception
            ' Any failure to open or read shows the message and closes the form, so settings that
            ' could not be loaded cannot be edited or saved.
            MessageBox.Show("An Error Occurred Reading the database file. " & ex.Message, " You may not have the correct permission to the database path.")
            If oconn IsNot Nothing Then oconn.Close()
            Me.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Only fills the controls; nothing reaches the database until the save button passes
    ''' validation.
    ''' </summary>
    Private Sub SetDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetDefaultsToolStripMenuItem.Click
        TextBox1.Text = "alerts@mailer.example"
        TextBox3.Text = "Code Gray Alert"
        TextBox4.Text = "smtp.mailer.example"
        TextBox5.Text = "2525"
        TextBox6.Text = "alerts@mailer.example"
        TextBox7.Text = "SMTP_PASSWORD_PLACEHOLDER"
        RadioButton1.Checked = False
        RadioButton2.Checked = True


    End Sub

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        MessageBox.Show("You can either use our SMTP settings, or use your own. If you use your own, use the same SMTP settings you would use in an email client such as Outlook.", "SMTP Settings Info")
    End Sub

#End Region


End Class
