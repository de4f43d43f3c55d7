' Wraps one ADODB.Recordset and exposes navigation, searching, field access and editing under its
' own member names. OpenRecordset replaces the wrapped recordset with a fresh client-side one
' opened on the given connection, and stores the upper-cased key as Name. The other members then
' act on the current row of that recordset. Feld reads and writes values, turning blank input into
' DBNull and re-raising failures as error 17005. Edits follow the ADO sequence: AddNew or
' positioning, Feld assignments, then Update; after CloseRecordset, members that use the recordset
' need a new OpenRecordset first.
Option Explicit On

Imports ADODB

Friend Class clsBnRecordset

    '===================================================================================================
    ' Dieser Code repräsentiert eine echte Klasse - mit Konstruktor und Destruktor
    ' die Klasse hat Methoden und Properties
    ' die Klasse kann bei Bedarf von anderen Klassen abgeleitet werden
    ' die Klasse kann ab Version 6.26.17 sowohl Global als auch Erzeuger deklariert werden
    ' es dürfen keine Properties Friend, public bzw Protected Friend sein
    '===================================================================================================

    Private mvarRecordset As ADODB.Recordset
    ''' <summary>
    ''' Upper-cased key from OpenRecordset, returned by Name; it is set only after the open
    ''' succeeds.
    ''' </summary>
    Private psName As String
    ''' <summary>
    ''' Criteria of the last FindFirst call, stored whether or not a row matched.
    ''' </summary>
    Private psLastFindSQL As String
    Private sBookmark As String

    Public Sub New()
        MyBase.New()
        ' Keeps the field from being Nothing before the first OpenRecordset.
        mvarRecordset = New ADODB.Recordset
    End Sub

    Public Property rBookMark() As Object
        Get
            rBookMark = mvarRecordset.Bookmark
        End Get
        Set(ByVal Value As Object)
            mvarRecordset.Bookmark = Value
        End Set

    End Property


    Public ReadOnly Property FeldCount() As Short
        Get
            FeldCount = mvarRecordset.Fields.Count
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Name = psName
        End Get
    End Property

    Public ReadOnly Property RecordCount() As Integer
        Get
            ' Errors are swallowed. An empty recordset gives 0. Otherwise the current position is
            ' saved as a bookmark, MoveLast makes every row be fetched so RecordCount is exact,
            ' and the saved position is restored. If the bookmark cannot be read, the cursor stays
            ' on the last row.
            On Error Resume Next
            With mvarRecordset
                If .BOF And .EOF Then
                    RecordCount = 0
                    Exit Property
                End If

                Dim varBookmark As Object
                varBookmark = .Bookmark
                .MoveLast()
                RecordCount = .RecordCount
                If Not IsNothing(varBookmark) Then .Bookmark = varBookmark
            End With

        End Get
    End Property

    ''' <summary>
    ''' FeldName is whatever Fields.Item accepts, a name or an index; any failure on read or write
    ''' is re-raised as error 17005 with the original description.
    ''' </summary>
    Public Property Feld(ByVal FeldName As Object) As Object

        Get
            Try
                Feld = mvarRecordset.Fields.Item(FeldName).Value
            Catch
                Err.Raise(17005, "sqlKernel.sqlRecordset", Err.Description)
            End Try

        End Get


        Set(ByVal Value As Object)
            Try
                ' Empty, Null and the empty string are all stored as DBNull, so a blank entry
                ' clears the column. The other listed types are converted to their own type first.
                ' A type not listed here, such as a Long, leaves the field unchanged.
                Select Case VarType(Value)
                    Case VariantType.Empty
                        mvarRecordset.Fields.Item(FeldName).Value = System.DBNull.Value
                    Case VariantType.Null
                        mvarRecordset.Fields.Item(FeldName).Value = System.DBNull.Value
                    Case VariantType.Short
                        mvarRecordset.Fields.Item(FeldName).Value = CShort(Value)
                    Case VariantType.Integer
                        mvarRecordset.Fields.Item(FeldName).Value = CInt(Value)
                    Case VariantType.Single
                        mvarRecordset.Fields.Item(FeldName).Value = CSng(Value)
                    Case VariantType.Double
                        mvarRecordset.Fields.Item(FeldName).Value = CDbl(Value)
                    Case VariantType.Decimal
                        mvarRecordset.Fields.Item(FeldName).Value = CDec(Value)
                    Case VariantType.Date
                        mvarRecordset.Fields.Item(FeldName).Value = CDate(Value)
                    Case VariantType.String
                        If Value = "" Then
                            mvarRecordset.Fields.Item(FeldName).Value = System.DBNull.Value
                        Else
                            mvarRecordset.Fields.Item(FeldName).Value = Value.ToString
                        End If
                    Case VariantType.Boolean
                        mvarRecordset.Fields.Item(FeldName).Value = CBool(Value)
                    ' 8209 is VariantType.Array combined with VariantType.Byte, so byte arrays
                    ' pass through as they are, like objects.
                    Case VariantType.Object, 8209
                        mvarRecordset.Fields.Item(FeldName).Value = Value
                End Select

            Catch
                Err.Raise(17005, "sqlKernel.sqlRecordset", Err.Description)
            End Try

        End Set
    End Property


    ''' <summary>
    ''' ADO leaves the cursor at EOF when Find finds no row, so after FindFirst this reports a
    ''' failed search; True is narrowed to Short as -1.
    ''' </summary>
    Public ReadOnly Property Nomatch() As Short
        Get
            Nomatch = mvarRecordset.EOF
        End Get
    End Property

    Public ReadOnly Property EOF() As Boolean
        Get
            EOF = mvarRecordset.EOF
        End Get
    End Property

    Public ReadOnly Property BOF()
        Get
            BOF = mvarRecordset.BOF
        End Get
    End Property

    Public Sub OpenRecordset(ByVal Key As String, ByVal SQL As String, _
                             ByVal CursorType As CursorTypeEnum, ByRef con As ADODB.Connection, _
                             ByVal LockType As LockTypeEnum, _
                             ByRef ErrorCode As Short, ByVal OpenType As clsConnDB.enumOpenType)

        '--------------------------------------------------------------------------------------------------------------------------------
        '  AdoRecordset öffnen
        '--------------------------------------------------------------------------------------------------------------------------------

        Try
            mvarRecordset = New ADODB.Recordset
            'Noch keine Lösung für Firebird, Recordset mit sehr starkem Auslastung 

            mvarRecordset.CursorLocation = CursorLocationEnum.adUseClient
            mvarRecordset.Open(SQL, con, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            psName = Key.ToUpper
        Catch Ex As Exception
            ' Callers get both signals: ErrorCode -1 and the rethrown exception. Name keeps its
            ' previous value.
            ErrorCode = -1
            Throw (Ex)
        End Try
    End Sub


    Public Sub CloseRecordset()
        On Error Resume Next

        ' State 0 means closed; only an open recordset is closed.
        If mvarRecordset.State <> 0 Then
            mvarRecordset.Close()
        End If
        ' Members that touch the recordset fail from here until OpenRecordset assigns a new one.
        mvarRecordset = Nothing
    End Sub

    Public Sub MoveFirst()
        ' Errors are ignored, so this does nothing on an empty recordset, whereas Movenext and
        ' Moveprevious let errors through.
        On Error Resume Next
        mvarRecordset.MoveFirst()
    End Sub


    Public Sub MoveLast()
        On Error Resume Next
        mvarRecordset.MoveLast()
    End Sub


    Public Sub Movenext()
        mvarRecordset.MoveNext()
    End Sub


    Public Sub Moveprevious()
        mvarRecordset.MovePrevious()
    End Sub


    Public Sub FindFirst(ByVal SQL As String)
        On Error Resume Next
        With mvarRecordset
            ' Find searches forward from the current row, so moving first makes it cover the whole
            ' recordset.
            .MoveFirst()
            .Find(SQL)
        End With
        psLastFindSQL = SQL
    End Sub


    Public Sub Edit()
        On Error Resume Next

        ' Reloads the current row from the database, replacing its values before the caller
        ' changes them through Feld and Update.
        mvarRecordset.Resync(ADODB.AffectEnum.adAffectCurrent, ADODB.ResyncEnum.adResyncAllValues)
    End Sub


    Public Sub Update()
        Try
            mvarRecordset.Update()
        Catch ex As Exception
            ' Rethrows with the original number and description under this class's source name.
            Err.Raise(Err.Number, "sqlKernel.sqlRecordset", Err.Description)
        End Try

    End Sub


    Public Sub AddNew()
        mvarRecordset.AddNew()

    End Sub

    Public Sub Delete()
        mvarRecordset.Delete(ADODB.AffectEnum.adAffectCurrent)
    End Sub

End Class
