' Stand-in for System.Data.OleDb.OleDbConnection (Jet 4.0 provider on .mdb files): Mono has no OLE DB
' and no Jet, so the connection opens the database file, which is an SQLite file here, through Mono.Data.Sqlite.
' Compiled into each part that opens a database.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Friend Inner As SqliteConnection
        Friend ReadOnly Leser As New List(Of OleDbDataReader)

        ' Jet compares text regardless of case, umlauts included; SQLite's own NOCASE folds ASCII only.
        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetNocase))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = value
            End Set
        End Property

        ''' <summary>The file named by "Data Source=" of the connection string, as a path of this machine.</summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                Return DateiPfad(ConnectionStringWert(_connectionString, "Data Source"))
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("Die Verbindung ist bereits geöffnet.")
            Dim sPfad As String = DataSource
            ' Jet does not create a missing file; SQLite would.
            If sPfad = "" OrElse Not IO.File.Exists(sPfad) Then Throw New OleDbException("Could not find file '" & sPfad & "'.")
            ' WAL lets one connection write while another one still reads the file, as Jet does.
            Inner = New SqliteConnection("Data Source=" & sPfad & ";Version=3;FailIfMissing=True;Journal Mode=WAL;Default Timeout=30")
            Try
                Inner.Open()
            Catch ex As SqliteException
                Inner.Dispose()
                Inner = Nothing
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            ' Closing the connection closes its readers, as in OLE DB; SQLite keeps a file open while one is left.
            For Each dr As OleDbDataReader In Leser.ToArray()
                dr.Close()
            Next
            If Inner IsNot Nothing Then
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Value of one "Name=Wert" entry of an OLE DB connection string, blanks trimmed.</summary>
        Friend Shared Function ConnectionStringWert(sConn As String, sName As String) As String
            For Each sTeil As String In If(sConn, "").Split(";"c)
                Dim i As Integer = sTeil.IndexOf("="c)
                If i > 0 AndAlso String.Equals(sTeil.Substring(0, i).Trim(), sName, StringComparison.OrdinalIgnoreCase) Then
                    Return sTeil.Substring(i + 1).Trim().Trim(""""c)
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' Turns a Windows path into one of this machine: backslashes become the separator, and the file name
        ''' is matched to an existing file regardless of case (Mono's IOMAP does not reach native SQLite).
        ''' </summary>
        Friend Shared Function DateiPfad(sPfad As String) As String
            If sPfad = "" Then Return ""
            sPfad = sPfad.Replace("\"c, IO.Path.DirectorySeparatorChar).Replace(IO.Path.DirectorySeparatorChar & IO.Path.DirectorySeparatorChar, IO.Path.DirectorySeparatorChar)
            Dim sOrdner As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(sPfad))
            If IO.Directory.Exists(sOrdner) Then
                For Each sDatei As String In IO.Directory.GetFiles(sOrdner)
                    If String.Equals(IO.Path.GetFileName(sDatei), IO.Path.GetFileName(sPfad), StringComparison.OrdinalIgnoreCase) Then Return sDatei
                Next
            End If
            Return IO.Path.GetFullPath(sPfad)
        End Function

    End Class

    ''' <summary>
    ''' The collation NOCASE of every text column (Databases.targets, JetSql), replaced on each connection: folds all
    ''' letters to lower case, so ASCII text keeps SQLite's own order and the indexes that sqlite3 built stay valid.
    ''' </summary>
    <SqliteFunction(Name:="NOCASE", FuncType:=FunctionType.Collation)>
    Friend Class JetNocase
        Inherits SqliteFunction

        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            Return String.CompareOrdinal(param1.ToLowerInvariant(), param2.ToLowerInvariant())
        End Function

    End Class

    ''' <summary>Error raised by the database, where Jet raises one (unknown table or column, duplicate, syntax, missing file).</summary>
    Friend Class OleDbException
        Inherits DbException

        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub

    End Class

End Namespace
