Namespace Global.ALVEDOR.Basics.bnNETDbConn

    ''' <summary>
    ''' Result of an open or a query: OK, or the error that clsBnRecordset reports (-1).
    ''' </summary>
    Public Enum enuDbErrors As Short
        OK = 0
        SqlFehler = -1
        OeffnenFehler = -2
    End Enum

    ''' <summary>
    ''' How a query is opened: DYNASET can be changed, SNAPSHOT is read as it was at opening.
    ''' </summary>
    Public Enum enuSqlModes
        DYNASET = 0
        SNAPSHOT = 1
    End Enum

    ''' <summary>
    ''' One open database (ADODB connection). Access databases take their SQL as written; an SQL
    ''' server connection gets it rewritten by CheckSQL.
    ''' </summary>
    Public Class clsConnDB
        Implements IDisposable

        Public Enum enumOpenType
            OpenACCESS
            OpenSQL
        End Enum

        Private m_oConnection As ADODB.Connection
        Private m_nOpenType As enumOpenType = enumOpenType.OpenACCESS
        Private m_sDbPfad As String = ""

        Friend ReadOnly Property Connection() As ADODB.Connection
            Get
                Return m_oConnection
            End Get
        End Property

        Public ReadOnly Property OpenType() As enumOpenType
            Get
                Return m_nOpenType
            End Get
        End Property

        Public ReadOnly Property DbPfad() As String
            Get
                Return m_sDbPfad
            End Get
        End Property

        ''' <summary>
        ''' Opens the Access database sDbPfad, read-only when bNurLesen is set. nError is OK or
        ''' OeffnenFehler; on an error the exception is passed on as well.
        ''' </summary>
        Public Sub OpenDatabase(ByVal sDbPfad As String, Optional ByRef nError As Short = 0, Optional ByVal bNurLesen As Boolean = False, _
                                Optional ByVal sBenutzer As String = "", Optional ByVal sKennwort As String = "")
            Dim sVerbindung As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sDbPfad
            If bNurLesen Then sVerbindung &= ";Mode=Read"
            If sBenutzer <> "" Then sVerbindung &= ";User ID=" & sBenutzer & ";Password=" & sKennwort

            Try
                CloseDatabase()
                m_oConnection = New ADODB.Connection
                m_oConnection.Open(sVerbindung)
                m_sDbPfad = sDbPfad
                m_nOpenType = enumOpenType.OpenACCESS
                nError = enuDbErrors.OK
            Catch ex As Exception
                m_oConnection = Nothing
                nError = enuDbErrors.OeffnenFehler
                Throw
            End Try
        End Sub

        Public Sub CloseDatabase()
            If m_oConnection IsNot Nothing Then
                If m_oConnection.State <> 0 Then m_oConnection.Close()
                m_oConnection = Nothing
            End If
            m_sDbPfad = ""
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            CloseDatabase()
        End Sub

    End Class

    ''' <summary>
    ''' One query on a clsConnDB. SQL opens it through clsBnRecordset (after CheckSQL); the rows are
    ''' then read with EOF, Field and the Move methods.
    ''' </summary>
    Public Class clsConnRS
        Implements IDisposable

        Private m_oDatabase As clsConnDB
        Private m_oRecordset As ALVEDOR.Datenbank.bnNETDbConn.clsBnRecordset

        Public Property Database() As clsConnDB
            Get
                Return m_oDatabase
            End Get
            Set(ByVal value As clsConnDB)
                m_oDatabase = value
            End Set
        End Property

        ''' <summary>
        ''' Runs sSql under the name sKey. A select gives the rows; an action query (UPDATE ...) is
        ''' carried out. nError is OK, or SqlFehler with the exception passed on.
        ''' </summary>
        Public Sub SQL(ByVal sSql As String, ByVal sKey As String, Optional ByRef nError As Short = 0, Optional ByVal nModus As enuSqlModes = enuSqlModes.DYNASET)
            nError = enuDbErrors.OK
            CloseRecordset()
            If Not sSql.TrimStart.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then
                ' action queries (UPDATE, INSERT, DELETE) are carried out on the connection
                Try
                    m_oDatabase.Connection.Execute(ALVEDOR.Datenbank.bnNETDbConn.CheckSQL(sSql, m_oDatabase.OpenType))
                Catch
                    nError = enuDbErrors.SqlFehler
                    Throw
                End Try
                Return
            End If
            m_oRecordset = New ALVEDOR.Datenbank.bnNETDbConn.clsBnRecordset
            If nModus = enuSqlModes.SNAPSHOT Then
                m_oRecordset.OpenRecordset(sKey, ALVEDOR.Datenbank.bnNETDbConn.CheckSQL(sSql, m_oDatabase.OpenType), ADODB.CursorTypeEnum.adOpenStatic, m_oDatabase.Connection, _
                                           ADODB.LockTypeEnum.adLockReadOnly, nError, m_oDatabase.OpenType)
            Else
                m_oRecordset.OpenRecordset(sKey, ALVEDOR.Datenbank.bnNETDbConn.CheckSQL(sSql, m_oDatabase.OpenType), ADODB.CursorTypeEnum.adOpenDynamic, m_oDatabase.Connection, _
                                           ADODB.LockTypeEnum.adLockOptimistic, nError, m_oDatabase.OpenType)
            End If
        End Sub

        Public ReadOnly Property EOF() As Boolean
            Get
                Return m_oRecordset Is Nothing OrElse m_oRecordset.EOF
            End Get
        End Property

        Public ReadOnly Property RecordCount() As Integer
            Get
                If m_oRecordset Is Nothing Then Return 0
                Return m_oRecordset.RecordCount
            End Get
        End Property

        Public ReadOnly Property Field(ByVal sFeldName As String) As Object
            Get
                Return m_oRecordset.Feld(sFeldName)
            End Get
        End Property

        Public Sub MoveFirst()
            m_oRecordset.MoveFirst()
        End Sub

        ''' <summary>
        ''' Moves nAnzahl rows on (one by default).
        ''' </summary>
        Public Sub MoveNext(Optional ByVal nAnzahl As Integer = 1)
            For i As Integer = 1 To nAnzahl
                m_oRecordset.Movenext()
            Next
        End Sub

        Private Sub CloseRecordset()
            If m_oRecordset IsNot Nothing Then
                m_oRecordset.CloseRecordset()
                m_oRecordset = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            CloseRecordset()
        End Sub

    End Class

End Namespace
