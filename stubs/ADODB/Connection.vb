' Stand-in for ADODB.Connection (ADO): a database connection over System.Data (the OleDb classes,
' which on Mono are the SQLite-backed stand-in of ../OleDb), with the transaction calls of ADO.
Imports System.Data.Common

Namespace ADODB
    Public Class Connection
        Private _db As DbConnection
        Private _tx As DbTransaction

        Public Property ConnectionString As String = ""
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CommandTimeout As Integer = 30

        Public ReadOnly Property State As Integer
            Get
                If _db IsNot Nothing AndAlso _db.State = ConnectionState.Open Then Return ObjectStateEnum.adStateOpen
                Return ObjectStateEnum.adStateClosed
            End Get
        End Property

        ''' <summary>
        ''' User ID, password and options are ignored, unlike ADO; an open connection is reopened
        ''' here, where ADO raises an error.
        ''' </summary>
        Public Sub Open(Optional connectionString As String = "", Optional userID As String = "", Optional password As String = "", Optional options As Integer = -1)
            If connectionString <> "" Then Me.ConnectionString = connectionString
            If _db IsNot Nothing Then Close()
            _db = New OleDb.OleDbConnection(Me.ConnectionString)
            _db.Open()
        End Sub

        Public Sub Close()
            If _tx IsNot Nothing Then _tx.Dispose() : _tx = Nothing
            If _db IsNot Nothing Then
                _db.Close()
                _db.Dispose()
                _db = Nothing
            End If
        End Sub

        ''' <summary>Runs a statement; a query gives back its rows as an open Recordset.</summary>
        Public Function Execute(commandText As String, Optional ByRef recordsAffected As Object = Nothing, Optional options As Integer = -1) As Recordset
            Dim trimmed = commandText.TrimStart.ToUpperInvariant
            If trimmed.StartsWith("SELECT") Then
                Dim rs As New Recordset
                rs.Open(commandText, Me)
                recordsAffected = rs.RecordCount
                Return rs
            End If
            Using cmd = NewCommand(commandText)
                recordsAffected = cmd.ExecuteNonQuery()
            End Using
            ' A statement without rows gives Nothing here, where ADO returns a closed Recordset.
            Return Nothing
        End Function

        Public Function BeginTrans() As Integer
            _tx = Db.BeginTransaction()
            ' Always 1, where ADO returns the transaction's nesting level.
            Return 1
        End Function

        Public Sub CommitTrans()
            If _tx Is Nothing Then Return
            _tx.Commit() : _tx.Dispose() : _tx = Nothing
        End Sub

        Public Sub RollbackTrans()
            If _tx Is Nothing Then Return
            _tx.Rollback() : _tx.Dispose() : _tx = Nothing
        End Sub

        Friend ReadOnly Property Db As DbConnection
            Get
                If _db Is Nothing OrElse _db.State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
                Return _db
            End Get
        End Property

        Friend Function NewCommand(sql As String) As DbCommand
            Dim cmd = Db.CreateCommand()
            cmd.CommandText = sql
            cmd.CommandTimeout = CommandTimeout
            If _tx IsNot Nothing Then cmd.Transaction = _tx
            Return cmd
        End Function
    End Class
End Namespace
