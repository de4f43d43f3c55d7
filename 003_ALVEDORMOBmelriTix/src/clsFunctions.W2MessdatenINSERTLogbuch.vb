' Writes maintenance measurement data into a Jet database file through OLE DB. One function
' updates an existing WartungsMessdatenINSERT row found by its WMGuid, two overloads delete such
' rows, and three functions append lists of objects to WartungsMessdatenArten, WartungsLogbuch and
' WartungsLogbuchArten. Every function opens its own connection built from Path2App_Data and
' FileNamebnMOBWartungV2, so they share no state and need no call order. The update and insert
' paths follow one pattern: fill a DataSet from a SELECT TOP 1, let an OleDbCommandBuilder derive
' the write command from that SELECT, change or add DataRows, then call the adapter's Update. An
' exception raised inside each Try is shown in a message box and turned into a False result
' instead of being rethrown.
Imports System.Data.OleDb
Imports System.Linq
Imports System.Windows.Forms

Partial Public Class clsFunctions

#Region "Update WartungsmessdatenINSERT (WV2)"

    ''' <summary>
    ''' Copies updMessdatum into the row whose WMGuid equals updMessdatum._INSERTGuid, in two
    ''' passes. The first pass writes the header fields, the audit fields and pairs 01 to 25, and
    ''' the second writes pairs 26 to 50. If no row carries that GUID, Fill returns an empty table
    ''' and Rows(0) throws, so the Catch reports it and the result is False.
    ''' </summary>
    Public Shared Function updateW2MessdatenINSERT(ByVal sAnlagenNr As String, ByRef updMessdatum As cls_W2Messdaten) As Boolean

        Dim bReturn As Boolean = True

        ' A fresh connection per call; the Using block below closes and disposes it after both
        ' passes, also when one of them throws.
        Dim dbConnEasyV2 As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Dim oDs_UpdMD As New DataSet
        Dim oDA_UpdMD As OleDbDataAdapter
        ' The aliases UpdID, UpdArt and UpdDatum are the names the DataRow is addressed by below,
        ' not the table's column names.
        Dim sSELECTUpdMD As String = "SELECT TOP 1 WMGuid, WMMontageauftragsnummer, ID As UpdID, FkAnlagenNr, Art As UpdArt, Datum As UpdDatum, Benutzer, Beschreibung, Herkunft, HerkunftId, ErfasstUser, ErfasstDatum, GeaendertUser, GeaendertDatum"
        sSELECTUpdMD &= ", MesswertTyp01, Messwert01, MesswertTyp02, Messwert02, MesswertTyp03, Messwert03, MesswertTyp04, Messwert04, MesswertTyp05, Messwert05, MesswertTyp06, Messwert06, MesswertTyp07, Messwert07, MesswertTyp08, Messwert08, MesswertTyp09, Messwert09, MesswertTyp10, Messwert10, MesswertTyp11, Messwert11, MesswertTyp12, Messwert12, MesswertTyp13, Messwert13, MesswertTyp14, Messwert14, MesswertTyp15, Messwert15, MesswertTyp16, Messwert16, MesswertTyp17, Messwert17, MesswertTyp18, Messwert18, MesswertTyp19, Messwert19, MesswertTyp20, Messwert20, MesswertTyp21, Messwert21, MesswertTyp22, Messwert22, MesswertTyp23, Messwert23, MesswertTyp24, Messwert24, MesswertTyp25, Messwert25"
        sSELECTUpdMD &= " FROM WartungsMessdatenINSERT"
        sSELECTUpdMD &= " WHERE WartungsMessdatenINSERT.WMGuid = ?"

        ' A separate DataSet and adapter for the second pass, so that its row is read only after
        ' the first pass has been written.
        Dim oDs_UpdMD2 As New DataSet
        Dim oDA_UpdMD2 As OleDbDataAdapter
        Dim sSELECTUpdMD2 As String = "SELECT TOP 1 WMGuid, WMMontageauftragsnummer, ID As UpdID, FkAnlagenNr, Art As UpdArt, Datum As UpdDatum, Benutzer, Beschreibung, Herkunft, HerkunftId"
        sSELECTUpdMD2 &= ", MesswertTyp26, Messwert26, MesswertTyp27, Messwert27, MesswertTyp28, Messwert28, MesswertTyp29, Messwert29, MesswertTyp30, Messwert30, MesswertTyp31, Messwert31, MesswertTyp32, Messwert32, MesswertTyp33, Messwert33, MesswertTyp34, Messwert34, MesswertTyp35, Messwert35, MesswertTyp36, Messwert36, MesswertTyp37, Messwert37, MesswertTyp38, Messwert38, MesswertTyp39, Messwert39, MesswertTyp40, Messwert40, MesswertTyp41, Messwert41, MesswertTyp42, Messwert42, MesswertTyp44, Messwert43, MesswertTyp43, Messwert44, MesswertTyp45, Messwert45, MesswertTyp46, Messwert46, MesswertTyp47, Messwert47, MesswertTyp48, Messwert48, MesswertTyp49, Messwert49, MesswertTyp50, Messwert50"
        sSELECTUpdMD2 &= " FROM WartungsMessdatenINSERT"
        sSELECTUpdMD2 &= " WHERE WartungsMessdatenINSERT.WMGuid = ?"

        Try

            dbConnEasyV2.Open()
            Using dbConnEasyV2

                oDA_UpdMD = New OleDbDataAdapter(sSELECTUpdMD, dbConnEasyV2)
                ' OLE DB binds ? placeholders by position, so the name @WMGuid is only a label;
                ' this single value fills the single ? in the WHERE clause.
                oDA_UpdMD.SelectCommand.Parameters.AddWithValue("@WMGuid", updMessdatum._INSERTGuid)
                ' Fill loads at most one row and keeps its values as the original values that the
                ' generated UPDATE later compares against.
                oDA_UpdMD.Fill(oDs_UpdMD)

                ' The builder derives the UPDATE from the select text when Update runs. It can
                ' only do so if the selected columns include a primary key or unique column of the
                ' table; otherwise Update throws InvalidOperationException.
                Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(oDA_UpdMD)

                ' These assignments change the row state to Modified, which is what makes Update
                ' issue an UPDATE instead of skipping the row.
                oDs_UpdMD.Tables(0).Rows(0)("WMGuid") = updMessdatum._INSERTGuid
                oDs_UpdMD.Tables(0).Rows(0)("WMMontageauftragsnummer") = updMessdatum._INSERTMontageauftragsnummer
                oDs_UpdMD.Tables(0).Rows(0)("UpdID") = updMessdatum.Id
                oDs_UpdMD.Tables(0).Rows(0)("FkAnlagenNr") = updMessdatum.fkAnlagenNr
                oDs_UpdMD.Tables(0).Rows(0)("UpdArt") = updMessdatum.Art
                oDs_UpdMD.Tables(0).Rows(0)("UpdDatum") = updMessdatum.Datum
                oDs_UpdMD.Tables(0).Rows(0)("Benutzer") = updMessdatum.Benutzer
                oDs_UpdMD.Tables(0).Rows(0)("Beschreibung") = updMessdatum.Beschreibung
                oDs_UpdMD.Tables(0).Rows(0)("Herkunft") = updMessdatum.Herkunft
                oDs_UpdMD.Tables(0).Rows(0)("HerkunftId") = updMessdatum.HerkunftId
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp01") = updMessdatum.MesswertTyp01
                oDs_UpdMD.Tables(0).Rows(0)("Messwert01") = updMessdatum.Messwert01
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp02") = updMessdatum.MesswertTyp02
                oDs_UpdMD.Tables(0).Rows(0)("Messwert02") = updMessdatum.Messwert02
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp03") = updMessdatum.MesswertTyp03
                oDs_UpdMD.Tables(0).Rows(0)("Messwert03") = updMessdatum.Messwert03
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp04") = updMessdatum.MesswertTyp04
                oDs_UpdMD.Tables(0).Rows(0)("Messwert04") = updMessdatum.Messwert04
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp05") = updMessdatum.MesswertTyp05
                oDs_UpdMD.Tables(0).Rows(0)("Messwert05") = updMessdatum.Messwert05
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp06") = updMessdatum.MesswertTyp06
                oDs_UpdMD.Tables(0).Rows(0)("Messwert06") = updMessdatum.Messwert06
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp07") = updMessdatum.MesswertTyp07
                oDs_UpdMD.Tables(0).Rows(0)("Messwert07") = updMessdatum.Messwert07
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp08") = updMessdatum.MesswertTyp08
                oDs_UpdMD.Tables(0).Rows(0)("Messwert08") = updMessdatum.Messwert08
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp09") = updMessdatum.MesswertTyp09
                oDs_UpdMD.Tables(0).Rows(0)("Messwert09") = updMessdatum.Messwert09
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp10") = updMessdatum.MesswertTyp10
                oDs_UpdMD.Tables(0).Rows(0)("Messwert10") = updMessdatum.Messwert10
                ' The four audit columns appear only in the first SELECT, so this is the only pass
                ' that can write them.
                oDs_UpdMD.Tables(0).Rows(0)("ErfasstUser") = updMessdatum.ErfasstUser
                oDs_UpdMD.Tables(0).Rows(0)("ErfasstDatum") = updMessdatum.ErfasstDatum
                oDs_UpdMD.Tables(0).Rows(0)("GeaendertUser") = updMessdatum.GeaendertUser
                oDs_UpdMD.Tables(0).Rows(0)("GeaendertDatum") = updMessdatum.GeaendertDatum
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp11") = updMessdatum.MesswertTyp11
                oDs_UpdMD.Tables(0).Rows(0)("Messwert11") = updMessdatum.Messwert11
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp12") = updMessdatum.MesswertTyp12
                oDs_UpdMD.Tables(0).Rows(0)("Messwert12") = updMessdatum.Messwert12
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp13") = updMessdatum.MesswertTyp13
                oDs_UpdMD.Tables(0).Rows(0)("Messwert13") = updMessdatum.Messwert13
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp14") = updMessdatum.MesswertTyp14
                oDs_UpdMD.Tables(0).Rows(0)("Messwert14") = updMessdatum.Messwert14
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp15") = updMessdatum.MesswertTyp15
                oDs_UpdMD.Tables(0).Rows(0)("Messwert15") = updMessdatum.Messwert15
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp16") = updMessdatum.MesswertTyp16
                oDs_UpdMD.Tables(0).Rows(0)("Messwert16") = updMessdatum.Messwert16
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp17") = updMessdatum.MesswertTyp17
                oDs_UpdMD.Tables(0).Rows(0)("Messwert17") = updMessdatum.Messwert17
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp18") = updMessdatum.MesswertTyp18
                oDs_UpdMD.Tables(0).Rows(0)("Messwert18") = updMessdatum.Messwert18
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp19") = updMessdatum.MesswertTyp19
                oDs_UpdMD.Tables(0).Rows(0)("Messwert19") = updMessdatum.Messwert19
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp20") = updMessdatum.MesswertTyp20
                oDs_UpdMD.Tables(0).Rows(0)("Messwert20") = updMessdatum.Messwert20
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp21") = updMessdatum.MesswertTyp21
                oDs_UpdMD.Tables(0).Rows(0)("Messwert21") = updMessdatum.Messwert21
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp22") = updMessdatum.MesswertTyp22
                oDs_UpdMD.Tables(0).Rows(0)("Messwert22") = updMessdatum.Messwert22
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp23") = updMessdatum.MesswertTyp23
                oDs_UpdMD.Tables(0).Rows(0)("Messwert23") = updMessdatum.Messwert23
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp24") = updMessdatum.MesswertTyp24
                oDs_UpdMD.Tables(0).Rows(0)("Messwert24") = updMessdatum.Messwert24
                oDs_UpdMD.Tables(0).Rows(0)("MesswertTyp25") = updMessdatum.MesswertTyp25
                oDs_UpdMD.Tables(0).Rows(0)("Messwert25") = updMessdatum.Messwert25

                ' Commits the first pass. With the builder's default concurrency check, the WHERE
                ' clause compares the values read by Fill. If the row changed in between, zero
                ' rows match and a DBConcurrencyException is thrown.
                oDA_UpdMD.Update(oDs_UpdMD)

                ' The second pass re-reads the row after the first Update, so its original header
                ' values already include the first pass's writes. A read taken before that Update
                ' would hold stale header values and fail the second concurrency check.
                oDA_UpdMD2 = New OleDbDataAdapter(sSELECTUpdMD2, dbConnEasyV2)
                oDA_UpdMD2.SelectCommand.Parameters.AddWithValue("@WMGuid", updMessdatum._INSERTGuid)
                ' The same positional GUID parameter selects the same row again.
                oDA_UpdMD2.Fill(oDs_UpdMD2)

                Dim builder2 As OleDbCommandBuilder = New OleDbCommandBuilder(oDA_UpdMD2)

                ' Only pairs 26 to 50 are assigned here; the header columns in this SELECT keep
                ' the values just written by the first pass.
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp26") = updMessdatum.MesswertTyp26
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert26") = updMessdatum.Messwert26
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp27") = updMessdatum.MesswertTyp27
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert27") = updMessdatum.Messwert27
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp28") = updMessdatum.MesswertTyp28
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert28") = updMessdatum.Messwert28
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp29") = updMessdatum.MesswertTyp29
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert29") = updMessdatum.Messwert29
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp30") = updMessdatum.MesswertTyp30
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert30") = updMessdatum.Messwert30
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp31") = updMessdatum.MesswertTyp31
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert31") = updMessdatum.Messwert31
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp32") = updMessdatum.MesswertTyp32
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert32") = updMessdatum.Messwert32
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp33") = updMessdatum.MesswertTyp33
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert33") = updMessdatum.Messwert33
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp34") = updMessdatum.MesswertTyp34
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert34") = updMessdatum.Messwert34
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp35") = updMessdatum.MesswertTyp35
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert35") = updMessdatum.Messwert35
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp36") = updMessdatum.MesswertTyp36
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert36") = updMessdatum.Messwert36
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp37") = updMessdatum.MesswertTyp37
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert37") = updMessdatum.Messwert37
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp38") = updMessdatum.MesswertTyp38
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert38") = updMessdatum.Messwert38
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp39") = updMessdatum.MesswertTyp39
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert39") = updMessdatum.Messwert39
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp40") = updMessdatum.MesswertTyp40
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert40") = updMessdatum.Messwert40
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp41") = updMessdatum.MesswertTyp41
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert41") = updMessdatum.Messwert41
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp42") = updMessdatum.MesswertTyp42
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert42") = updMessdatum.Messwert42
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp43") = updMessdatum.MesswertTyp43
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert43") = updMessdatum.Messwert43
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp44") = updMessdatum.MesswertTyp44
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert44") = updMessdatum.Messwert44
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp45") = updMessdatum.MesswertTyp45
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert45") = updMessdatum.Messwert45
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp46") = updMessdatum.MesswertTyp46
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert46") = updMessdatum.Messwert46
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp47") = updMessdatum.MesswertTyp47
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert47") = updMessdatum.Messwert47
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp48") = updMessdatum.MesswertTyp48
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert48") = updMessdatum.Messwert48
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp49") = updMessdatum.MesswertTyp49
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert49") = updMessdatum.Messwert49
                oDs_UpdMD2.Tables(0).Rows(0)("MesswertTyp50") = updMessdatum.MesswertTyp50
                oDs_UpdMD2.Tables(0).Rows(0)("Messwert50") = updMessdatum.Messwert50

                ' No transaction spans the two Update calls. If this one throws, the first pass
                ' stays written in the file and the function returns False.
                oDA_UpdMD2.Update(oDs_UpdMD2)

            End Using

        Catch ex As Exception
            ' ex.ToString adds the exception type and stack trace to the text. The box is modal,
            ' so False is returned only after the user closes it.
            MessageBox.Show("Fehler beim Update eines Wv2-Messdaten-INSERT Datensatzes. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bReturn = False
        End Try

        Return bReturn

    End Function

#End Region

#Region "Delete WartungsmessdatenINSERT (WV2)"

    ''' <summary>
    ''' Deletes every row whose WMGuid equals sWMGuid. ExecuteNonQuery's affected-row count is
    ''' ignored, so a GUID that matches nothing still returns True.
    ''' </summary>
    Public Shared Function deleteW2MessdatenINSERT(ByVal sWMGuid As String) As Boolean

        Dim bReturn As Boolean = True
        Dim sDELETECommand As String = ""

        Dim dbConnEasyV2 As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        sDELETECommand = "DELETE FROM WartungsMessdatenINSERT "
        sDELETECommand &= "WHERE WartungsMessdatenINSERT.WMGuid = ?"

        Dim dbCmdBNEmitEasyV2 As New OleDb.OleDbCommand(sDELETECommand, dbConnEasyV2)
        ' A Nothing GUID is sent as an empty string. SQL = never matches NULL, so rows whose
        ' WMGuid is NULL are not deleted by it.
        dbCmdBNEmitEasyV2.Parameters.AddWithValue("@WMGuid", If(sWMGuid, ""))
        Try
            dbConnEasyV2.Open()
            Using dbConnEasyV2
                ' The command was bound to the connection before Open; it only needs the
                ' connection to be open at this point.
                dbCmdBNEmitEasyV2.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturn = False
            MessageBox.Show("Fehler beim Löschen des W2-Messdaten-INSERT-Datensatzes: " & ex.ToString())
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Overload that removes all rows matching both FkAnlagenNr and WMMontageauftragsnummer; rows
    ''' that share only one of the two values are kept. As above, zero matches still yield True.
    ''' </summary>
    Public Shared Function deleteW2MessdatenINSERT(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As Boolean

        Dim bReturn As Boolean = True
        Dim sDELETECommand As String = ""

        Dim dbConnEasyV2 As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        sDELETECommand = "DELETE FROM WartungsMessdatenINSERT "
        sDELETECommand &= "WHERE WartungsMessdatenINSERT.FkAnlagenNr = ? AND WartungsMessdatenINSERT.WMMontageauftragsnummer = ?"

        Dim dbCmdBNEmitEasyV2 As New OleDb.OleDbCommand(sDELETECommand, dbConnEasyV2)
        ' Parameters are positional: this value fills the first ? (FkAnlagenNr) and the next one
        ' fills the second. Swapping the two AddWithValue calls would compare each value against
        ' the other column. Nothing becomes an empty string, as in the GUID overload.
        dbCmdBNEmitEasyV2.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
        dbCmdBNEmitEasyV2.Parameters.AddWithValue("@WMMontageauftragsnummer", If(sMontageauftragsnummer, ""))
        Try
            dbConnEasyV2.Open()
            Using dbConnEasyV2
                dbCmdBNEmitEasyV2.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturn = False
            MessageBox.Show("Fehler beim Löschen der Wartungs(v2)-Messdaten(INSERT) Datensätze: " & ex.ToString())
        End Try

        Return bReturn

    End Function

#End Region

#Region "Insert WartungsmessdatenArten (Wv2)"

    ''' <summary>
    ''' Appends one WartungsMessdatenArten row per list element, copying Id, Art and MesswertTyp01
    ''' to MesswertTyp50. The list is passed ByRef but only read. An empty list adds no rows, so
    ''' Update writes nothing and the result is True.
    ''' </summary>
    Public Shared Function insertW2MessdatenArten(ByRef oW2MAs As List(Of cls_W2MessdatenArten)) As Boolean

        Dim bReturn As Boolean = True

        Dim dbConnWv2 As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Dim oDs_MDA As New DataSet
        Dim oDA_MDA As OleDbDataAdapter
        ' The SELECT TOP 1 with * gives the DataSet the table's full column schema. Fill creates
        ' the columns even when the table is empty, and a fetched row stays Unchanged, so it is
        ' not written back.
        Dim sSELECTMDA As String = "SELECT TOP 1 WartungsMessdatenArten.* FROM WartungsMessdatenArten"

        Try

            dbConnWv2.Open()
            Using dbConnWv2

                oDA_MDA = New OleDbDataAdapter(sSELECTMDA, dbConnWv2)
                oDA_MDA.Fill(oDs_MDA)

                ' For inserts the builder needs no key column; it derives an INSERT covering the
                ' selected columns.
                Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(oDA_MDA)

                For Each MDA As cls_W2MessdatenArten In oW2MAs

                    ' NewRow only shapes a row after the table's schema; the row joins the table,
                    ' with state Added, when Rows.Add runs.
                    Dim oDR As DataRow = oDs_MDA.Tables(0).NewRow

                    ' Id comes from the object and is not generated, so the caller supplies the
                    ' key values. Fill adds no key constraint to the DataTable, so a duplicate Id
                    ' can only be rejected by the database during Update.
                    oDR("Id") = MDA.Id
                    oDR("Art") = MDA.Art
                    oDR("MesswertTyp01") = MDA.MesswertTyp01
                    oDR("MesswertTyp02") = MDA.MesswertTyp02
                    oDR("MesswertTyp03") = MDA.MesswertTyp03
                    oDR("MesswertTyp04") = MDA.MesswertTyp04
                    oDR("MesswertTyp05") = MDA.MesswertTyp05
                    oDR("MesswertTyp06") = MDA.MesswertTyp06
                    oDR("MesswertTyp07") = MDA.MesswertTyp07
                    oDR("MesswertTyp08") = MDA.MesswertTyp08
                    oDR("MesswertTyp09") = MDA.MesswertTyp09
                    oDR("MesswertTyp10") = MDA.MesswertTyp10
                    oDR("MesswertTyp11") = MDA.MesswertTyp11
                    oDR("MesswertTyp12") = MDA.MesswertTyp12
                    oDR("MesswertTyp13") = MDA.MesswertTyp13
                    oDR("MesswertTyp14") = MDA.MesswertTyp14
                    oDR("MesswertTyp15") = MDA.MesswertTyp15
                    oDR("MesswertTyp16") = MDA.MesswertTyp16
                    oDR("MesswertTyp17") = MDA.MesswertTyp17
                    oDR("MesswertTyp18") = MDA.MesswertTyp18
                    oDR("MesswertTyp19") = MDA.MesswertTyp19
                    oDR("MesswertTyp20") = MDA.MesswertTyp20
                    oDR("MesswertTyp21") = MDA.MesswertTyp21
                    oDR("MesswertTyp22") = MDA.MesswertTyp22
                    oDR("MesswertTyp23") = MDA.MesswertTyp23
                    oDR("MesswertTyp24") = MDA.MesswertTyp24
                    oDR("MesswertTyp25") = MDA.MesswertTyp25
                    oDR("MesswertTyp26") = MDA.MesswertTyp26
                    oDR("MesswertTyp27") = MDA.MesswertTyp27
                    oDR("MesswertTyp28") = MDA.MesswertTyp28
                    oDR("MesswertTyp29") = MDA.MesswertTyp29
                    oDR("MesswertTyp30") = MDA.MesswertTyp30
                    oDR("MesswertTyp31") = MDA.MesswertTyp31
                    oDR("MesswertTyp32") = MDA.MesswertTyp32
                    oDR("MesswertTyp33") = MDA.MesswertTyp33
                    oDR("MesswertTyp34") = MDA.MesswertTyp34
                    oDR("MesswertTyp35") = MDA.MesswertTyp35
                    oDR("MesswertTyp36") = MDA.MesswertTyp36
                    oDR("MesswertTyp37") = MDA.MesswertTyp37
                    oDR("MesswertTyp38") = MDA.MesswertTyp38
                    oDR("MesswertTyp39") = MDA.MesswertTyp39
                    oDR("MesswertTyp40") = MDA.MesswertTyp40
                    oDR("MesswertTyp41") = MDA.MesswertTyp41
                    oDR("MesswertTyp42") = MDA.MesswertTyp42
                    oDR("MesswertTyp43") = MDA.MesswertTyp43
                    oDR("MesswertTyp44") = MDA.MesswertTyp44
                    oDR("MesswertTyp45") = MDA.MesswertTyp45
                    oDR("MesswertTyp46") = MDA.MesswertTyp46
                    oDR("MesswertTyp47") = MDA.MesswertTyp47
                    oDR("MesswertTyp48") = MDA.MesswertTyp48
                    oDR("MesswertTyp49") = MDA.MesswertTyp49
                    oDR("MesswertTyp50") = MDA.MesswertTyp50

                    ' Only rows in state Added are turned into INSERTs by the Update below.
                    oDs_MDA.Tables(0).Rows.Add(oDR)
                Next

                ' Update sends one INSERT per Added row in list order and stops at the first
                ' failure. Rows inserted before that failure stay in the file, and the Catch
                ' returns False.
                oDA_MDA.Update(oDs_MDA)

            End Using

        Catch ex As Exception
            ' As in the other functions, the error is shown modally and not rethrown.
            MessageBox.Show("Fehler beim Einfügen von Wartungsmessdatenarten-Datensätzen (Wv2). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bReturn = False
        End Try

        Return bReturn

    End Function

#End Region

#Region "Insert Wartungslogbuch (Wv2)"

    ''' <summary>
    ''' Same insert pattern for WartungsLogbuch. Each cls_W2Logbuch becomes one Added row carrying
    ''' its FkAnlagenNr, Anlagenart, FkLogbuchArt, date, user, description, Herkunft fields and the
    ''' four audit fields, copied as given.
    ''' </summary>
    Public Shared Function insertW2Logbuch(ByRef oW2LBs As List(Of cls_W2Logbuch)) As Boolean

        Dim bReturn As Boolean = True

        Dim dbConnWv2 As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Dim oDs_LBA As New DataSet
        Dim oDA_LBA As OleDbDataAdapter
        ' Only the schema of WartungsLogbuch is needed; the fetched row, if any, is left
        ' unchanged.
        Dim sSELECTLBA As String = "SELECT TOP 1 WartungsLogbuch.* FROM WartungsLogbuch"

        Try

            dbConnWv2.Open()
            Using dbConnWv2

                oDA_LBA = New OleDbDataAdapter(sSELECTLBA, dbConnWv2)
                oDA_LBA.Fill(oDs_LBA)

                Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(oDA_LBA)

                For Each LBA As cls_W2Logbuch In oW2LBs

                    Dim oDR As DataRow = oDs_LBA.Tables(0).NewRow

                    ' Column names must match the table exactly. An unknown name throws
                    ' ArgumentException here, before Update runs, so nothing from the list is
                    ' written in that case.
                    oDR("Id") = LBA.Id
                    oDR("FkAnlagenNr") = LBA.fkAnlagenNr
                    oDR("Anlagenart") = LBA.Anlagenart
                    oDR("FkLogbuchArt") = LBA.fkLogbuchArt
                    oDR("Datum") = LBA.Datum
                    oDR("Benutzer") = LBA.Benutzer
                    oDR("Beschreibung") = LBA.Beschreibung
                    oDR("Herkunft") = LBA.Herkunft
                    oDR("HerkunftId") = LBA.HerkunftId
                    oDR("ErfasstUser") = LBA.ErfasstUser
                    oDR("ErfasstDatum") = LBA.ErfasstDatum
                    oDR("GeaendertUser") = LBA.GeaendertUser
                    oDR("GeaendertDatum") = LBA.GeaendertDatum

                    oDs_LBA.Tables(0).Rows.Add(oDR)
                Next

                ' Inserts the Added rows one by one; a failure midway leaves the earlier rows
                ' written and yields False.
                oDA_LBA.Update(oDs_LBA)

            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen von Wartungslogbuch-Datensätzen (Wv2). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bReturn = False
        End Try

        Return bReturn

    End Function

#End Region

#Region "Insert WartungslogbuchArt (Wv2)"

    ''' <summary>
    ''' Smallest form of the pattern: each cls_W2LogbuchArt becomes a WartungsLogbuchArten row with
    ''' only Id and Art set.
    ''' </summary>
    Public Shared Function insertW2LogbuchArten(ByRef oW2LBs As List(Of cls_W2LogbuchArt)) As Boolean

        Dim bReturn As Boolean = True

        Dim dbConnWv2 As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Dim oDs_LBAs As New DataSet
        Dim oDA_LBAs As OleDbDataAdapter
        ' Loads only the schema of WartungsLogbuchArten, which the new rows and the derived INSERT
        ' are built from.
        Dim sSELECTLBAs As String = "SELECT TOP 1 WartungsLogbuchArten.* FROM WartungsLogbuchArten"

        Try

            dbConnWv2.Open()
            Using dbConnWv2

                oDA_LBAs = New OleDbDataAdapter(sSELECTLBAs, dbConnWv2)
                oDA_LBAs.Fill(oDs_LBAs)

                Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(oDA_LBAs)

                For Each LBA As cls_W2LogbuchArt In oW2LBs

                    Dim oDR As DataRow = oDs_LBAs.Tables(0).NewRow

                    ' Columns of the table other than Id and Art keep DBNull in the new row, since
                    ' NewRow sets no values.
                    oDR("Id") = LBA.Id
                    oDR("Art") = LBA.Art

                    oDs_LBAs.Tables(0).Rows.Add(oDR)
                Next

                ' With an empty list no row is Added, so no command is sent and the function
                ' returns True.
                oDA_LBAs.Update(oDs_LBAs)

            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen von WartungslogbuchArten-Datensätzen (Wv2). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bReturn = False
        End Try

        Return bReturn

    End Function

#End Region

End Class
