' Stand-in for System.Data.OleDb.OleDbDataReader (Jet 4.0 provider): reads the rows of an SQLite query and
' hands the values out in Jet's types (Integer for whole numbers, Boolean for Yes/No, Date for dates).
Imports System.Data.Common
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _inner As SqliteDataReader
        Private ReadOnly _cmd As SqliteCommand
        Private ReadOnly _conn As OleDbConnection
        Private _namen() As String

        Friend Sub New(inner As SqliteDataReader, cmd As SqliteCommand, conn As OleDbConnection)
            _inner = inner
            _cmd = cmd
            _conn = conn
            conn.Leser.Add(Me)
        End Sub

        ''' <summary>
        ''' Jet's type for a value: whole numbers are Integer, and a computed column (no declared type) holding
        ''' a date in the stored text form is a Date, as DateValue(...) gives in Jet.
        ''' </summary>
        Private Function JetWert(i As Integer, o As Object) As Object
            ' The type follows the value, not the column: a whole number outside Integer's range
            ' stays Long, whereas the real reader gives one type for the whole column.
            If TypeOf o Is Long Then
                Dim l As Long = CLng(o)
                If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
            ElseIf TypeOf o Is String AndAlso _inner.GetDataTypeName(i) = "" Then
                Dim d As DateTime
                If DateTime.TryParseExact(CStr(o), {JetSql.DatumsFormat, "yyyy-MM-dd"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            End If
            Return o
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Try
                Return JetWert(ordinal, _inner.GetValue(ordinal))
            Catch ex As FormatException
                ' A date column holding text that SQLite's reader refuses (Date.ToString of the current culture,
                ' German or US order, ''): Jet turns such text into a date when it is stored; '' is Null.
                Dim d As DateTime
                Dim sText As String = _inner.GetString(ordinal).Trim()
                If DateTime.TryParseExact(sText, {"dd.MM.yyyy HH:mm:ss", "dd.MM.yyyy HH:mm", "dd.MM.yyyy", "dd.MM.yy HH:mm", "dd.MM.yy"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                   DateTime.TryParse(sText, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                   DateTime.TryParse(sText, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
                Return DBNull.Value
            End Try
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        ''' <summary>
        ''' Column names as Jet gives them: a name that stands more than once in the result (SELECT a.*, b.*)
        ''' gets its table in front, e.g. "ARTSATZA.Schluessel".
        ''' </summary>
        Private Function Namen() As String()
            If _namen Is Nothing Then
                Dim a(_inner.FieldCount - 1) As String
                For i As Integer = 0 To a.Length - 1
                    a(i) = _inner.GetName(i)
                Next
                Dim aRoh() As String = CType(a.Clone(), String())
                Dim oSchema As DataTable = Nothing
                For i As Integer = 0 To a.Length - 1
                    Dim sName As String = aRoh(i)
                    If Array.FindAll(aRoh, Function(n) String.Equals(n, sName, StringComparison.OrdinalIgnoreCase)).Length > 1 Then
                        If oSchema Is Nothing Then oSchema = _inner.GetSchemaTable()
                        a(i) = oSchema.Rows(i)("BaseTableName").ToString() & "." & sName
                    End If
                Next
                _namen = a
            End If
            Return _namen
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return Namen()(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            For i As Integer = 0 To FieldCount - 1
                If String.Equals(Namen()(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Dim t As Type = _inner.GetFieldType(ordinal)
            If t Is GetType(Long) Then Return GetType(Integer)
            Return t
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Dim dt As DataTable = _inner.GetSchemaTable()
            For Each row As DataRow In dt.Rows
                If row("DataType") Is GetType(Long) Then row("DataType") = GetType(Integer)
            Next
            Return dt
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return _inner.IsDBNull(ordinal) OrElse GetValue(ordinal) Is DBNull.Value
        End Function

        Public Overrides Function Read() As Boolean
            Return _inner.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return _inner.NextResult()
        End Function

        Public Overrides Sub Close()
            _inner.Close()
            _cmd.Dispose()
            _conn.Leser.Remove(Me)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _inner.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _inner.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _inner.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _inner.RecordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return _inner.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        ''' <summary>
        ''' Each typed getter here runs whatever GetValue gives through Convert; the real reader
        ''' throws InvalidCastException when the column's type does not match the getter.
        ''' </summary>
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return _inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return _inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return _inner.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            ' Any value is turned into text of the current culture, so a number or date comes back
            ' formatted; the real reader throws InvalidCastException for a column that is not
            ' text.
            Return Convert.ToString(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function

    End Class

End Namespace
