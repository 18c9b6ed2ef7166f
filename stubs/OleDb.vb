' Stand-in for the Microsoft Jet OLE DB provider, which Mono lacks: only the OleDb members that
' the forms call, handing on to SQLite through Mono.Data.Sqlite. The database keeps its Jet name
' (GreenDB.mdb) but is an SQLite file.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>Jet's column types, numbered as the DbType that SQLite binds each one with.</summary>
    Public Enum OleDbType
        [Boolean] = DbType.Boolean
        VarChar = DbType.String
        [Integer] = DbType.Int32
    End Enum

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As New SqliteConnection

        Public Sub New(Optional ByVal connectionString As String = Nothing)
            If connectionString IsNot Nothing Then Me.ConnectionString = connectionString
        End Sub

        ''' <summary>Takes the Data Source from a Jet connection string, a Windows path whose
        ''' backslashes become folder separators. Like Jet, opening a file that isn't there fails.</summary>
        Public WriteOnly Property ConnectionString() As String
            Set(ByVal value As String)
                Dim jet As New Common.DbConnectionStringBuilder With {.ConnectionString = value}
                Dim path As String = CStr(jet("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
                Sqlite.ConnectionString = New SqliteConnectionStringBuilder With {.DataSource = path, .FailIfMissing = True}.ToString()
            End Set
        End Property

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Sqlite As SqliteCommand

        Public Sub New(ByVal commandText As String, Optional ByVal connection As OleDbConnection = Nothing)
            Sqlite = New SqliteCommand(commandText)
            If connection IsNot Nothing Then Me.Connection = connection
        End Sub

        Public WriteOnly Property Connection() As OleDbConnection
            Set(ByVal value As OleDbConnection)
                Sqlite.Connection = value.Sqlite
            End Set
        End Property

        ''' <summary>Add(name, OleDbType, size, source column) binds by the type's DbType.</summary>
        Public ReadOnly Property Parameters() As SqliteParameterCollection
            Get
                Return Sqlite.Parameters
            End Get
        End Property

        ''' <summary>Reads every row at once, so that no SQLite lock stands in the way of a write
        ''' while the reader is still open, as Jet allows.</summary>
        Public Function ExecuteReader() As OleDbDataReader
            Dim rows As New DataTable
            Using reader As SqliteDataReader = Sqlite.ExecuteReader()
                rows.Load(reader)
            End Using
            Return New OleDbDataReader(rows)
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Rows As DataTableReader

        Friend Sub New(ByVal rows As DataTable)
            Me.Rows = rows.CreateDataReader()
        End Sub

        Public Function Read() As Boolean
            Return Rows.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Rows(name)
            End Get
        End Property
    End Class

    ''' <summary>Fill and Update open and close the connection themselves.</summary>
    Public Class OleDbDataAdapter
        Public Property SelectCommand() As OleDbCommand
        Public Property UpdateCommand() As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return New SqliteDataAdapter(SelectCommand.Sqlite).Fill(dataSet)
        End Function

        Public Function Update(ByVal dataSet As DataSet) As Integer
            Return New SqliteDataAdapter With {.UpdateCommand = UpdateCommand.Sqlite}.Update(dataSet)
        End Function
    End Class

End Namespace
