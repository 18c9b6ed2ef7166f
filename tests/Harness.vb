Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The SMTP stand-in for the tests: Debian's aiosmtpd on 127.0.0.1 port 2526, storing each
''' message in a Maildir, started once for all tests.
''' </summary>
Public Class SmtpStandIn
    Implements IDisposable

    Public Const Port As Integer = 2526
    Public ReadOnly Maildir As String = Path.Combine(Path.GetTempPath(), "cg-maildir-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Server As Process

    Public Sub New()
        For Each folder In {"tmp", "new", "cur"}
            Directory.CreateDirectory(Path.Combine(Maildir, folder))
        Next
        Server = Process.Start("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & Port & " -c aiosmtpd.handlers.Mailbox " & Maildir)
        Dim deadline = Date.Now.AddSeconds(20)
        Do
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As Net.Sockets.SocketException When Date.Now < deadline
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    ''' <summary>The messages received so far, oldest first, each as "To: ..|Subject: ..|" and
    ''' the first line of its body.</summary>
    Public Function Received() As List(Of String)
        Return New DirectoryInfo(Path.Combine(Maildir, "new")).GetFiles().OrderBy(Function(f) f.LastWriteTimeUtc).
            Select(Function(f) File.ReadAllLines(f.FullName)).
            Select(Function(lines) lines.First(Function(l) l.StartsWith("To: ")) & "|" &
                                   lines.First(Function(l) l.StartsWith("Subject: ")) & "|" & lines(Array.IndexOf(lines, "") + 1)).ToList()
    End Function

    Public Sub Clear()
        For Each mail In Directory.GetFiles(Path.Combine(Maildir, "new"))
            File.Delete(mail)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Directory.Delete(Maildir, True)
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of SmtpStandIn)
End Class

''' <summary>
''' Each test runs in a new data folder laid out as the README's start lays it out: the sample
''' C:\greenbutton.ini and DB/GreenDB.mdb made from the schema, with the SMTP settings pointed at
''' the stand-in. Forms are closed when the test ends.
''' </summary>
<Collection("Program")>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly Smtp As SmtpStandIn
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "cg-data-" & Guid.NewGuid().ToString("N"))

    Protected Sub New(ByVal smtp As SmtpStandIn)
        Me.Smtp = smtp
        smtp.Clear()
        Directory.CreateDirectory(Path.Combine(Folder, "DB"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "greenbutton.ini"), Path.Combine(Folder, "C:\greenbutton.ini"))
        Directory.SetCurrentDirectory(Folder)
        Sql(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GreenDB.sql")))
        Sql("UPDATE SMTPsettings SET ServerName = '127.0.0.1', SMTPport = '2526';")
    End Sub

    ''' <summary>The program's own default instances, as its menus and forms reach them.</summary>
    Friend ReadOnly Property Forms As Global.CodeGrayEmailServer.My.MyProject.MyForms
        Get
            Return Global.CodeGrayEmailServer.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs sqlite3 on the data folder's database and returns what it printed.</summary>
    Protected Function Sql(ByVal script As String) As String
        Dim info As New ProcessStartInfo("sqlite3", "DB/GreenDB.mdb") With {
            .RedirectStandardInput = True, .RedirectStandardOutput = True, .UseShellExecute = False}
        Using sqlite = Process.Start(info)
            sqlite.StandardInput.Write(script)
            sqlite.StandardInput.Close()
            Dim output = sqlite.StandardOutput.ReadToEnd().Trim()
            sqlite.WaitForExit()
            Return output
        End Using
    End Function

    ''' <summary>Shows Form1 as the start does; the 10 s timer is stopped so that each tick is the test's.</summary>
    Protected Function ShowMainForm() As Global.CodeGrayEmailServer.Form1
        Dim main = Forms.Form1
        main.Show()
        main.Timer1.Enabled = False
        Return main
    End Function

    ''' <summary>Raises the polling timer's Tick once.</summary>
    Protected Shared Sub Tick(ByVal main As Global.CodeGrayEmailServer.Form1)
        Raise(main.Timer1, "OnTick")
    End Sub

    Protected Shared Sub Click(ByVal target As Control)
        Raise(target, "OnClick")
    End Sub

    Private Shared Sub Raise(ByVal target As Object, ByVal method As String)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(target, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Runs action, answering OK to every message box that it shows (Mono's
    ''' MessageBoxForm); returns each box as "caption: text".</summary>
    Protected Shared Function Answering(ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Using watcher As New Timer With {.Interval = 50}
            AddHandler watcher.Tick,
                Sub()
                    For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.DialogResult = DialogResult.None).ToList()
                        Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                        shown.Add(box.Text & ": " & CStr(text))
                        box.DialogResult = DialogResult.OK
                    Next
                End Sub
            watcher.Start()
            action()
        End Using
        Return shown
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each open In Application.OpenForms.OfType(Of Form)().ToList()
            open.Dispose()
        Next
        Directory.Delete(Folder, True)
    End Sub
End Class
