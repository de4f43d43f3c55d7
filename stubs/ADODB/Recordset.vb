' Stand-in for ADODB.Recordset (ADO) over System.Data: Open reads the rows of a query into a
' DataTable; the cursor moves over them (BOF/EOF, Bookmark, Find); field changes, AddNew and Delete
' are written back to the query's table with parameterised INSERT/UPDATE/DELETE statements
' (Update, Delete), and Resync reads the current row again.
Imports System.Data.Common
Imports System.Text.RegularExpressions

Namespace ADODB
    Public Class Recordset
        Private _conn As Connection
        Private _table As DataTable
        Private _tableName As String
        Private _pos As Integer
        Private _fields As Fields

        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
        Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly
        Public Property Source As String = ""

        Public ReadOnly Property State As Integer
            Get
                Return If(_table Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public Sub Open(Optional source As Object = Nothing, Optional activeConnection As Object = Nothing,
                        Optional cursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified,
                        Optional lockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional options As Integer = -1)
            If source IsNot Nothing Then Me.Source = source.ToString
            ' Cursor and lock type are only stored: all rows are read into memory, so even a
            ' forward-only recordset moves backward here, which ADO refuses.
            If cursorType <> CursorTypeEnum.adOpenUnspecified Then Me.CursorType = cursorType
            If lockType <> LockTypeEnum.adLockUnspecified Then Me.LockType = lockType
            If TypeOf activeConnection Is Connection Then
                _conn = CType(activeConnection, Connection)
            ElseIf TypeOf activeConnection Is String Then
                _conn = New Connection
                _conn.Open(CStr(activeConnection))
            End If
            If _conn Is Nothing Then Throw New InvalidOperationException("No connection.")
            Dim sql = Me.Source
            If Not Regex.IsMatch(sql, "^\s*SELECT\b", RegexOptions.IgnoreCase) Then
                _tableName = sql.Trim
                sql = "SELECT * FROM [" & _tableName & "]"
            Else
                Dim m = Regex.Match(sql, "\bFROM\s+(\[[^\]]+\]|[A-Za-z0-9_äöüÄÖÜß]+)", RegexOptions.IgnoreCase)
                _tableName = If(m.Success, m.Groups(1).Value.Trim("["c, "]"c), "")
            End If
            _table = New DataTable(_tableName)
            Using cmd = _conn.NewCommand(sql)
                Using rd = cmd.ExecuteReader()
                    _table.Load(rd)
                End Using
            End Using
            ' the cursor works on this copy; nothing here is enforced by the table itself
            _table.Constraints.Clear()
            For Each c As DataColumn In _table.Columns
                c.ReadOnly = False : c.AllowDBNull = True : c.AutoIncrement = False
            Next
            _fields = New Fields(Me)
            _pos = 0
        End Sub

        Public Sub Close()
            _table = Nothing
            _fields = Nothing
            _pos = 0
        End Sub

        Private ReadOnly Property Table As DataTable
            Get
                If _table Is Nothing Then Throw New InvalidOperationException("The recordset is closed.")
                Return _table
            End Get
        End Property

        ' rows not deleted, in order
        Private Function LiveRows() As List(Of DataRow)
            Return Table.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.RowState <> DataRowState.Detached).ToList
        End Function

        Friend ReadOnly Property CurrentRow As DataRow
            Get
                Dim rows = LiveRows()
                If _pos < 0 OrElse _pos >= rows.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Return rows(_pos)
            End Get
        End Property

        Friend ReadOnly Property DataTable As DataTable
            Get
                Return Table
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                If _fields Is Nothing Then Throw New InvalidOperationException("The recordset is closed.")
                Return _fields
            End Get
        End Property

        ''' <summary>
        ''' Always the number of rows held, where ADO gives -1 for a forward-only server cursor.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Return LiveRows().Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return _pos >= LiveRows().Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return _pos < 0 OrElse LiveRows().Count = 0
            End Get
        End Property

        ''' <summary>The position of the current record; setting it goes back there.</summary>
        Public Property Bookmark As Object
            Get
                ' The bookmark is only the position, so it points at another record once earlier
                ' rows are added or deleted; an ADO bookmark stays with its record.
                Return _pos
            End Get
            Set(value As Object)
                _pos = CInt(value)
            End Set
        End Property

        Public Property AbsolutePosition As Integer
            Get
                Return _pos + 1
            End Get
            Set(value As Integer)
                _pos = value - 1
            End Set
        End Property

        Public Sub MoveFirst()
            _pos = 0
        End Sub

        Public Sub MoveLast()
            _pos = Math.Max(0, LiveRows().Count - 1)
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("EOF is True.")
            _pos += 1
        End Sub

        Public Sub MovePrevious()
            If BOF Then Throw New InvalidOperationException("BOF is True.")
            _pos -= 1
        End Sub

        ''' <summary>Moves to the first record from the current one on that meets the criteria
        ''' ("Field = 'x'", "Field LIKE 'a*'", ...); none found leaves the recordset at EOF.</summary>
        Public Sub Find(criteria As String, Optional skipRecords As Integer = 0, Optional searchBackward As Boolean = False, Optional start As Object = Nothing)
            ' Criteria go to DataTable.Select, so conditions joined with AND or OR work here,
            ' where ADO Find takes one column only.
            Dim rows = LiveRows()
            Dim hits As New HashSet(Of DataRow)(Table.Select(criteria))
            Dim i = If(start IsNot Nothing, CInt(start), _pos) + If(searchBackward, -skipRecords, skipRecords)
            While i >= 0 AndAlso i < rows.Count
                If hits.Contains(rows(i)) Then _pos = i : Return
                i += If(searchBackward, -1, 1)
            End While
            _pos = If(searchBackward, -1, rows.Count)
        End Sub

        Public Sub AddNew()
            ' Moving off a new or changed record does not save it here; ADO saves pending changes
            ' when the cursor moves or AddNew is called again.
            Dim r = Table.NewRow()
            Table.Rows.Add(r)
            _pos = LiveRows().IndexOf(r)
        End Sub

        ''' <summary>Writes the changes of the current record (new or edited) to the database.</summary>
        Public Sub Update()
            If LockType = LockTypeEnum.adLockReadOnly Then Throw New InvalidOperationException("The recordset is read-only.")
            Dim r = CurrentRow
            Select Case r.RowState
                Case DataRowState.Added
                    Dim cols = Table.Columns.Cast(Of DataColumn).Where(Function(c) Not (TypeOf r(c) Is DBNull)).ToList
                    If cols.Count = 0 Then Return
                    Using cmd = _conn.NewCommand("INSERT INTO [" & _tableName & "] (" & String.Join(", ", cols.Select(Function(c) "[" & c.ColumnName & "]")) &
                                                 ") VALUES (" & String.Join(", ", cols.Select(Function(c) "?")) & ")")
                        For Each c In cols
                            AddParam(cmd, r(c))
                        Next
                        cmd.ExecuteNonQuery()
                    End Using
                    ' an AutoIncrement key gets its value from the database: the highest one, just written
                    If Table.Columns.Contains("ID") AndAlso TypeOf r("ID") Is DBNull Then
                        Using cmd = _conn.NewCommand("SELECT MAX([ID]) FROM [" & _tableName & "]")
                            Dim id = cmd.ExecuteScalar()
                            If id IsNot Nothing Then r("ID") = id
                        End Using
                    End If
                    r.AcceptChanges()
                    Resync(AffectEnum.adAffectCurrent, ResyncEnum.adResyncAllValues)
                Case DataRowState.Modified
                    Dim changed = Table.Columns.Cast(Of DataColumn).Where(Function(c) Not Equals(r(c, DataRowVersion.Original), r(c, DataRowVersion.Current))).ToList
                    If changed.Count = 0 Then r.AcceptChanges() : Return
                    Using cmd = _conn.NewCommand("UPDATE [" & _tableName & "] SET " & String.Join(", ", changed.Select(Function(c) "[" & c.ColumnName & "] = ?")) & WhereOriginal(r))
                        For Each c In changed
                            AddParam(cmd, r(c))
                        Next
                        AddWhereParams(cmd, r)
                        cmd.ExecuteNonQuery()
                    End Using
                    r.AcceptChanges()
            End Select
        End Sub

        ''' <summary>Deletes the current record from the database.</summary>
        Public Sub Delete(Optional affectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            ' affectRecords is ignored; the deleted row leaves the list at once, so the position
            ' then names the next record, where ADO keeps the deleted one current until the cursor
            ' moves.
            Dim r = CurrentRow
            If r.RowState <> DataRowState.Added Then
                Using cmd = _conn.NewCommand("DELETE FROM [" & _tableName & "]" & WhereOriginal(r))
                    AddWhereParams(cmd, r)
                    cmd.ExecuteNonQuery()
                End Using
            End If
            r.Delete()
            If r.RowState <> DataRowState.Detached Then r.AcceptChanges()
        End Sub

        Public Sub CancelUpdate()
            Dim r = CurrentRow
            ' The position stays, so the next record or EOF becomes current; ADO returns to the
            ' record that was current before AddNew.
            If r.RowState = DataRowState.Added Then
                Table.Rows.Remove(r)
            Else
                r.RejectChanges()
            End If
        End Sub

        ''' <summary>Reads the current record again from the database.</summary>
        Public Sub Resync(Optional affectRecords As AffectEnum = AffectEnum.adAffectAll, Optional resyncValues As ResyncEnum = ResyncEnum.adResyncAllValues)
            ' Only the current record is read again, whatever affectRecords says, where the ADO
            ' default adAffectAll rereads every record.
            Dim r = CurrentRow
            Dim sql = "SELECT * FROM [" & _tableName & "]" & WhereOriginal(r, DataRowVersion.Current)
            Using cmd = _conn.NewCommand(sql)
                AddWhereParams(cmd, r, DataRowVersion.Current)
                Using rd = cmd.ExecuteReader()
                    If rd.Read() Then
                        For i = 0 To rd.FieldCount - 1
                            If Table.Columns.Contains(rd.GetName(i)) Then r(rd.GetName(i)) = rd.GetValue(i)
                        Next
                        r.AcceptChanges()
                    End If
                End Using
            End Using
        End Sub

        ' the record is found by its key columns, or else by all its values
        Private Function KeyColumns(r As DataRow) As List(Of DataColumn)
            Dim keys = Table.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName.Equals("ID", StringComparison.OrdinalIgnoreCase)).ToList
            If keys.Count > 0 Then Return keys
            Return Table.Columns.Cast(Of DataColumn).Where(Function(c) c.DataType IsNot GetType(Byte())).ToList
        End Function

        Private Function WhereOriginal(r As DataRow, Optional version As DataRowVersion = DataRowVersion.Original) As String
            If Not r.HasVersion(version) Then version = DataRowVersion.Current
            Return " WHERE " & String.Join(" AND ", KeyColumns(r).Select(Function(c) If(TypeOf r(c, version) Is DBNull, "[" & c.ColumnName & "] IS NULL", "[" & c.ColumnName & "] = ?")))
        End Function

        Private Sub AddWhereParams(cmd As DbCommand, r As DataRow, Optional version As DataRowVersion = DataRowVersion.Original)
            If Not r.HasVersion(version) Then version = DataRowVersion.Current
            For Each c In KeyColumns(r)
                If Not TypeOf r(c, version) Is DBNull Then AddParam(cmd, r(c, version))
            Next
        End Sub

        Private Shared Sub AddParam(cmd As DbCommand, value As Object)
            Dim p = cmd.CreateParameter()
            p.ParameterName = "@p" & cmd.Parameters.Count
            p.Value = If(value, DBNull.Value)
            cmd.Parameters.Add(p)
        End Sub
    End Class

    ''' <summary>The fields (columns) of the current record of a Recordset.</summary>
    Public Class Fields
        Implements IEnumerable

        Private ReadOnly _rs As Recordset

        Friend Sub New(rs As Recordset)
            _rs = rs
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _rs.DataTable.Columns.Count
            End Get
        End Property

        ''' <summary>A field by its name or its index.</summary>
        Default Public ReadOnly Property Item(index As Object) As Field
            Get
                Dim col As DataColumn
                If TypeOf index Is String Then
                    col = _rs.DataTable.Columns(CStr(index))
                Else
                    Dim i = CInt(index)
                    col = If(i >= 0 AndAlso i < _rs.DataTable.Columns.Count, _rs.DataTable.Columns(i), Nothing)
                End If
                If col Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection: " & Convert.ToString(index))
                Return New Field(_rs, col)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _rs.DataTable.Columns.Cast(Of DataColumn).Select(Function(c) New Field(_rs, c)).GetEnumerator()
        End Function
    End Class

    Public Class Field
        Private ReadOnly _rs As Recordset
        Private ReadOnly _col As DataColumn

        Friend Sub New(rs As Recordset, col As DataColumn)
            _rs = rs
            _col = col
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _col.ColumnName
            End Get
        End Property

        ''' <summary>The value in the current record (DBNull when empty).</summary>
        Public Property Value As Object
            Get
                Return _rs.CurrentRow(_col)
            End Get
            Set(value As Object)
                ' Nothing refuses the value here, even on a read-only recordset, which ADO rejects
                ' at once; this stub only throws at Update.
                _rs.CurrentRow(_col) = If(value, DBNull.Value)
            End Set
        End Property
    End Class
End Namespace
