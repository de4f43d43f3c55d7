' Stand-in for System.Data.OleDb.OleDbCommand, OleDbParameter and OleDbParameterCollection (Jet 4.0 provider):
' the command turns the Jet SQL it is given into SQLite SQL (JetSql) and runs it through Mono.Data.Sqlite.
' Parameters are bound by position, as OLE DB does: each "?" or "@Name" takes the next parameter added.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbCommand
        Inherits DbCommand

        Private _connection As OleDbConnection
        ''' <summary>
        ''' The transaction set here is only stored: no SQLite command gets it, and nothing compares
        ''' it with the connection's. OleDb, unlike this stub, throws InvalidOperationException when
        ''' a command runs without the connection's pending local transaction or with another one.
        ''' </summary>
        Private _transaction As DbTransaction
        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Sub New()
            Me.New("", Nothing)
        End Sub

        Public Sub New(cmdText As String)
            Me.New(cmdText, Nothing)
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' This stub never reads CommandType and runs every command as text, unlike OleDb, which
        ''' runs StoredProcedure and TableDirect commands differently.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        ''' <summary>
        ''' Defaults to False in this stub, while OleDbCommand defaults to True.
        ''' </summary>
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _transaction
            End Get
            Set(value As DbTransaction)
                _transaction = value
            End Set
        End Property

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim sAlterColumn = JetSql.AlterColumn.Match(If(CommandText, ""))
            If sAlterColumn.Success Then
                ' SQLite has no ALTER COLUMN. Its columns hold any type, so a change of the declared type is
                ' accepted once table and column are there; like Jet, a missing one is an error.
                Dim sTabelle As String = sAlterColumn.Groups(1).Value.Trim("["c, "]"c)
                Dim sSpalte As String = sAlterColumn.Groups(2).Value.Trim("["c, "]"c)
                Dim bGefunden As Boolean = False
                Using cmd = SqliteBefehl("PRAGMA table_info(" & JetSql.Bezeichner(sTabelle) & ")"), dr = cmd.ExecuteReader()
                    While dr.Read()
                        If String.Equals(CStr(dr("name")), sSpalte, StringComparison.OrdinalIgnoreCase) Then bGefunden = True
                    End While
                End Using
                If Not bGefunden Then Throw New OleDbException("Field '" & sSpalte & "' or table '" & sTabelle & "' not found.")
                Return 0
            End If
            Try
                Using cmd = SqliteBefehl(Nothing)
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using dr = ExecuteReader()
                If dr.Read() Then Return dr.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return DirectCast(ExecuteDbDataReader(CommandBehavior.Default), OleDbDataReader)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Return DirectCast(ExecuteDbDataReader(behavior), OleDbDataReader)
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Dim cmd = SqliteBefehl(Nothing)
            Try
                Return New OleDbDataReader(cmd.ExecuteReader(behavior), cmd, _connection)
            Catch ex As SqliteException
                cmd.Dispose()
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ''' <summary>
        ''' An SQLite command on the open connection: the given SQL as it stands, or else CommandText translated
        ''' from Jet SQL with the parameters bound in order.
        ''' </summary>
        Private Function SqliteBefehl(sSqlite As String) As SqliteCommand
            If _connection Is Nothing OrElse _connection.Inner Is Nothing Then
                Throw New InvalidOperationException("Der Befehl erfordert eine geöffnete und verfügbare Verbindung.")
            End If
            Dim cmd As New SqliteCommand(_connection.Inner)
            cmd.CommandTimeout = CommandTimeout
            If sSqlite IsNot Nothing Then
                cmd.CommandText = sSqlite
                Return cmd
            End If
            Dim iAnzahl As Integer
            cmd.CommandText = JetSql.Uebersetzen(CommandText, iAnzahl)
            If iAnzahl > _parameters.Count Then
                cmd.Dispose()
                Throw New OleDbException("No value given for one or more required parameters.")
            End If
            For i As Integer = 0 To iAnzahl - 1
                cmd.Parameters.Add(New SqliteParameter("@p" & i, JetSql.Wert(_parameters(i).Value)))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Does nothing in this stub, unlike OleDb, which prepares the command at the data source.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, unlike OleDb, which asks the provider to cancel the running
        ''' command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

    End Class

    Friend Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub

    End Class

    Friend Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _liste As New List(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
            _liste.Add(p)
            Return p
        End Function

        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return _liste(index)
            End Get
            Set(value As OleDbParameter)
                _liste(index) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _liste.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _liste
            End Get
        End Property

        ''' <summary>
        ''' A null value is added here without a check, unlike OleDb, which throws
        ''' ArgumentNullException.
        ''' </summary>
        Public Overrides Function Add(value As Object) As Integer
            _liste.Add(DirectCast(value, OleDbParameter))
            Return _liste.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each o As Object In values
                Add(o)
            Next
        End Sub

        Public Overrides Sub Clear()
            _liste.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _liste.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(_liste, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _liste.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _liste.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _liste.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _liste.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        ''' <summary>
        ''' A parameter that is not in the list is silently ignored here, unlike OleDb, which throws
        ''' ArgumentException.
        ''' </summary>
        Public Overrides Sub Remove(value As Object)
            _liste.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _liste.RemoveAt(index)
        End Sub

        ''' <summary>
        ''' An unknown name makes IndexOf return -1, so the list throws ArgumentOutOfRangeException
        ''' here, unlike OleDb, which throws IndexOutOfRangeException.
        ''' </summary>
        Public Overrides Sub RemoveAt(parameterName As String)
            _liste.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _liste(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return _liste(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _liste(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _liste(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub

    End Class

End Namespace
