Namespace Global.ALVEDOR.Basics.bnNETDBConnect

    ''' <summary>
    ''' The databases a component asks DBConnect for.
    ''' </summary>
    Public Enum DBArten
        ''' <summary>
        ''' GetDBPfad maps each member to one clsFilePath.enuDB value. A member added here without a
        ''' case there makes GetDBPfad throw.
        ''' </summary>
        DBGrund
        DBMain
        DBRegie
        Personalstamm
    End Enum

    ''' <summary>
    ''' Finds the path of a database from the settings file of the environment (clsFilePath).
    ''' </summary>
    Public Class DBConnect

        ''' <summary>
        ''' Each DBConnect has its own clsFilePath. GetDBPfad reads paths from the one that Init
        ''' filled on this same instance.
        ''' </summary>
        Private m_oFilePath As New ALVEDOR.Datenbank.bnNETDbConn.clsFilePath

        Public Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean) As Boolean
            Return m_oFilePath.Init(sAppPath, sLoginInfo, bEigeneGrundDaten)
        End Function

        ''' <summary>
        ''' DBGrund maps to Grunddaten, DBMain to Projekt, DBRegie to Regie and Personalstamm to
        ''' Personal. A value outside the enum, such as CType(7, DBArten), throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function GetDBPfad(ByVal nArt As DBArten) As String
            Select Case nArt
                Case DBArten.DBGrund
                    Return m_oFilePath.FilePath(ALVEDOR.Datenbank.bnNETDbConn.clsFilePath.enuDB.Grunddaten)
                Case DBArten.DBMain
                    Return m_oFilePath.FilePath(ALVEDOR.Datenbank.bnNETDbConn.clsFilePath.enuDB.Projekt)
                Case DBArten.DBRegie
                    Return m_oFilePath.FilePath(ALVEDOR.Datenbank.bnNETDbConn.clsFilePath.enuDB.Regie)
                Case DBArten.Personalstamm
                    Return m_oFilePath.FilePath(ALVEDOR.Datenbank.bnNETDbConn.clsFilePath.enuDB.Personal)
                Case Else
                    Throw New ArgumentOutOfRangeException("nArt")
            End Select
        End Function

    End Class

End Namespace

Namespace Global.bnAXNETDbPath

    Public Enum enuFileName
        DatacVerw
        ''' <summary>
        ''' enuFileNameDAU has the same value as DatacVerw, so both names select the same case in
        ''' FilePath.
        ''' </summary>
        enuFileNameDAU = DatacVerw
    End Enum

    ''' <summary>
    ''' Database paths for the older components, from the same settings file as DBConnect.
    ''' </summary>
    Public Interface clsBnAxNETDbPath
        Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean) As Boolean
        Function FilePath(ByVal nDatei As enuFileName) As String
    End Interface

    Public Class clsBnAxNETDbPathClass
        Implements clsBnAxNETDbPath

        ''' <summary>
        ''' This is an independent clsFilePath per instance, filled by this instance's Init.
        ''' </summary>
        Private m_oFilePath As New ALVEDOR.Datenbank.bnNETDbConn.clsFilePath

        Public Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean) As Boolean Implements clsBnAxNETDbPath.Init
            Return m_oFilePath.Init(sAppPath, sLoginInfo, bEigeneGrundDaten)
        End Function

        ''' <summary>
        ''' Only DatacVerw and its alias map to a file, enuDB.Datacver. Any other value throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function FilePath(ByVal nDatei As enuFileName) As String Implements clsBnAxNETDbPath.FilePath
            Select Case nDatei
                Case enuFileName.DatacVerw
                    Return m_oFilePath.FilePath(ALVEDOR.Datenbank.bnNETDbConn.clsFilePath.enuDB.Datacver)
                Case Else
                    Throw New ArgumentOutOfRangeException("nDatei")
            End Select
        End Function

    End Class

End Namespace

Namespace Global.ALVEDOR.Basics.bnNETGrdSrv

    ''' <summary>
    ''' Reads the fields of the master data table GrdFelde (GrdNummer, GrdInhalt) of a database.
    ''' </summary>
    Public Class clsBnNETGrdSrv
        Implements IDisposable

        ''' <summary>
        ''' Nothing until init runs, and again after Dispose.
        ''' </summary>
        Private m_oDb As ALVEDOR.Basics.bnNETDbConn.clsConnDB

        ''' <summary>
        ''' Calling init again first closes the database opened before. A failed open comes back as
        ''' an exception from OpenDatabase, not as a False result.
        ''' </summary>
        Public Function init(ByVal sDbPfad As String, ByVal sLoginInfo As String, ByVal sEigeneGrundDaten As String) As Boolean
            If m_oDb IsNot Nothing Then m_oDb.CloseDatabase()
            m_oDb = New ALVEDOR.Basics.bnNETDbConn.clsConnDB
            ' The literal 0 fills the ByRef error code, so the code is discarded and errors
            ' surface only as exceptions. The last argument opens the database read-only.
            m_oDb.OpenDatabase(sDbPfad, 0, True)
            Return True
        End Function

        ''' <summary>
        ''' Content of the field sFeld, "" when it has no row. Keys are compared without case, as
        ''' they are stored upper-cased.
        ''' </summary>
        Public Function Lesen(ByVal sFeld As String) As String
            Using oRs As New ALVEDOR.Basics.bnNETDbConn.clsConnRS
                oRs.Database = m_oDb
                ' The whole table is read as a static, read-only snapshot and filtered in code, so
                ' each lookup walks the rows one by one.
                oRs.SQL("SELECT GrdFelde.GrdNummer, GrdFelde.GrdInhalt FROM GrdFelde", "GrdFelde", 0, ALVEDOR.Basics.bnNETDbConn.enuSqlModes.SNAPSHOT)
                Do While Not oRs.EOF
                    ' This is an ordinal, case-insensitive match: "firma" finds a row stored as
                    ' "FIRMA". If keys repeat, the first matching row wins.
                    If String.Equals(CStr(oRs.Field("GrdNummer")), sFeld, StringComparison.OrdinalIgnoreCase) Then
                        ' A NULL content returns "", the same as a missing row. Returning inside
                        ' Using still closes the recordset.
                        Return If(IsDBNull(oRs.Field("GrdInhalt")), "", CStr(oRs.Field("GrdInhalt")))
                    End If
                    oRs.MoveNext()
                Loop
            End Using
            Return ""
        End Function

        ''' <summary>
        ''' A second call finds m_oDb set to Nothing and does nothing.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If m_oDb IsNot Nothing Then m_oDb.CloseDatabase()
            m_oDb = Nothing
        End Sub

    End Class

End Namespace
