' Writes maintenance device data into a Jet database file whose path is built from Path2App_Data
' and FileNamebnMOBWartungV2. It works on the tables WartungsGeraeteINSERT, WartungsGeraeteUPDATE,
' WartungsGeraeteEbenen and WartungsGeraeteGruppen. Every method opens its own connection and does
' one piece of work: a parameterised DELETE, or an adapter round trip that fills a DataSet, lets
' an OleDbCommandBuilder generate the write commands and then calls Update. The methods share no
' state apart from the database path. On any exception each method shows a MessageBox with the
' full exception text and returns False; otherwise it returns True.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class clsFunctions

#Region "module internal vars (Database Files, etc.)"
#End Region


#Region "Properties"

#End Region
    ''' <summary>
    ''' Deletes the WartungsGeraeteINSERT rows whose WGGuid matches. A Nothing guid is replaced by
    ''' an empty string, so it can only match rows with an empty WGGuid. The result is True even
    ''' when no row matched, because the count from ExecuteNonQuery is never checked.
    ''' </summary>
    Public Shared Function deleteW2GeräteINSERT(sWGGuid As String) As Boolean
        Dim bReturn As Boolean = True
        ' Jet 4.0 provider. The data source is the concatenation of the folder and file name
        ' fields, so Path2App_Data must end with a path separator for the file to be found.
        Dim DBConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim DBCommand As OleDbCommand


        Dim strSQL As String = "DELETE FROM WartungsGeraeteINSERT "
        strSQL &= "WHERE WartungsGeraeteINSERT.WGGuid = ?"
        DBCommand = New OleDbCommand(strSQL, DBConnection)
        ' OLE DB binds parameters by position, not by name, so the "?" name has no effect; only
        ' the order in which parameters are added matters.
        DBCommand.Parameters.AddWithValue("?", If(sWGGuid, String.Empty))
        Try
            ' Open is called before the Using block starts, so a failure to open goes straight to
            ' the Catch. After that, Using closes and disposes the connection whether or not the
            ' command throws.
            DBConnection.Open()
            Using (DBConnection)
                DBCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturn = False
            MessageBox.Show("Fehler beim Löschen des W2-Gerätedaten-INSERT-Datensatzes: " & ex.ToString)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Deletes INSERT rows by installation number and assembly order number. A value of -1 for
    ''' iEbeneId or iGruppeId means that column is not filtered. For example, iEbeneId = 3 and
    ''' iGruppeId = -1 produce "... WGMontageauftragsnummer = ? AND WartungsGeraeteINSERT.FkEbeneId
    ''' = 3". When both are -1, every row for that installation and order is deleted.
    ''' </summary>
    Public Shared Function deleteW2GeräteINSERT(sAnlagenNr As String, sMontageauftragsnummer As String, iEbeneId As Integer, iGruppeId As Integer) As Boolean
        Dim bReturn As Boolean = True
        Dim DBConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim DBCommand As OleDbCommand

        Dim strSQL As String = "DELETE FROM WartungsGeraeteINSERT "
        strSQL &= "WHERE WartungsGeraeteINSERT.FkAnlagenNr = ? AND WartungsGeraeteINSERT.WGMontageauftragsnummer = ?"
        ' The integer is written straight into the SQL as a literal, which keeps the two "?"
        ' placeholders as the only parameters, in their fixed order. Only -1 switches the filter
        ' off; any other value, including other negatives such as -2, is applied as a filter.
        If iEbeneId <> -1 Then strSQL &= " AND WartungsGeraeteINSERT.FkEbeneId = " & iEbeneId.ToString
        If iGruppeId <> -1 Then strSQL &= " AND WartungsGeraeteINSERT.FkGruppeId = " & iGruppeId.ToString

        DBCommand = New OleDbCommand(strSQL, DBConnection)
        ' The order must match the WHERE clause: installation number first, then assembly order
        ' number. Nothing values become empty strings.
        DBCommand.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
        DBCommand.Parameters.AddWithValue("?", If(sMontageauftragsnummer, String.Empty))
        Try
            DBConnection.Open()
            Using (DBConnection)
                DBCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturn = False
            MessageBox.Show("Fehler beim Löschen der Wartungs(v2)-Gerätedaten(INSERT) Datensätze: " & ex.ToString)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Adds one row to WartungsGeraeteUPDATE built from the device object and the installation
    ''' number passed in. The row's WGGuid is taken from oW2G._INSERTGuid. updateW2GeräteUPDATE and
    ''' deleteW2GeräteUPDATE later find the row by that same value. The object is passed ByRef, but
    ''' it is only read here.
    ''' </summary>
    Public Shared Function insertW2GeräteUPDATE(sAnlagenNr As String, ByRef oW2G As cls_W2Geraet) As Boolean
        Dim bReturn As Boolean = True
        Dim DBConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim myDBDataSet As New DataSet
        Dim DBDataAdapter As OleDbDataAdapter
        ' TOP 1 with no WHERE clause serves only to give the DataTable the table's column schema.
        ' The one existing row it may load stays Unchanged and is therefore never written back.
        Dim sSql As String = "SELECT TOP 1 WartungsGeraeteUPDATE.* FROM WartungsGeraeteUPDATE"
        Try
            DBConnection.Open()
            Using (DBConnection)
                DBDataAdapter = New OleDbDataAdapter(sSql, DBConnection)
                DBDataAdapter.Fill(myDBDataSet)
                ' The builder registers itself with the adapter and generates the INSERT command
                ' from the SELECT. It must exist before Update is called, otherwise the adapter
                ' has no command for the added row.
                Dim objComandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(DBDataAdapter)
                Dim newDBRow As DataRow = myDBDataSet.Tables(0).NewRow()
                ' Column names must match the database columns exactly, or the indexer throws and
                ' the method returns False. Each value is assigned as the object holds it, without
                ' any conversion.
                newDBRow("WGGuid") = oW2G._INSERTGuid
                newDBRow("WGMontageauftragsnummer") = oW2G._INSERTMontageauftragsnummer
                newDBRow("GeraeteId") = oW2G.GeraeteId
                newDBRow("Bauteil") = oW2G.Bauteil
                newDBRow("FkGruppeId") = oW2G.fkGruppeId
                newDBRow("FkEbeneId") = oW2G.fkEbeneId
                newDBRow("Hersteller") = oW2G.Hersteller
                newDBRow("Typ") = oW2G.Typ
                newDBRow("Leistung") = oW2G.Leistung
                newDBRow("Baujahr") = oW2G.Baujahr
                newDBRow("Seriennummer") = oW2G.Seriennummer
                newDBRow("Wartungsminuten") = oW2G.Wartungsminuten
                newDBRow("Raumzuordnung") = oW2G.Raumzuordnung
                newDBRow("HerkunftPoskey") = oW2G.HerkunftPosKey
                newDBRow("Drucken") = oW2G.Drucken
                newDBRow("FuehrungsArtikel") = oW2G.FuehrungsArtikel
                newDBRow("Info") = oW2G.Info
                newDBRow("Benutzer1") = oW2G.Benutzer1
                newDBRow("Benutzer2") = oW2G.Benutzer2
                newDBRow("Benutzer3") = oW2G.Benutzer3
                newDBRow("Benutzer4") = oW2G.Benutzer4
                newDBRow("Benutzer5") = oW2G.Benutzer5
                newDBRow("Benutzer6") = oW2G.Benutzer6
                newDBRow("Benutzer7") = oW2G.Benutzer7
                newDBRow("Benutzer8") = oW2G.Benutzer8
                newDBRow("Benutzer9") = oW2G.Benutzer9
                newDBRow("Benutzer10") = oW2G.Benutzer10
                newDBRow("Benutzer11") = oW2G.Benutzer11
                newDBRow("Benutzer12") = oW2G.Benutzer12
                newDBRow("Benutzer13") = oW2G.Benutzer13
                newDBRow("Benutzer14") = oW2G.Benutzer14
                newDBRow("Benutzer15") = oW2G.Benutzer15
                newDBRow("Benutzer16") = oW2G.Benutzer16
                newDBRow("Benutzer17") = oW2G.Benutzer17
                newDBRow("Benutzer18") = oW2G.Benutzer18
                newDBRow("Benutzer19") = oW2G.Benutzer19
                newDBRow("Benutzer20") = oW2G.Benutzer20
                newDBRow("Benutzer21") = oW2G.Benutzer21
                newDBRow("Benutzer22") = oW2G.Benutzer22
                newDBRow("Benutzer23") = oW2G.Benutzer23
                newDBRow("Benutzer24") = oW2G.Benutzer24
                newDBRow("Benutzer25") = oW2G.Benutzer25
                newDBRow("Benutzer26") = oW2G.Benutzer26
                newDBRow("Benutzer27") = oW2G.Benutzer27
                newDBRow("Benutzer28") = oW2G.Benutzer28
                newDBRow("Benutzer29") = oW2G.Benutzer29
                newDBRow("Benutzer30") = oW2G.Benutzer30
                newDBRow("Benutzer31") = oW2G.Benutzer31
                newDBRow("Benutzer32") = oW2G.Benutzer32
                newDBRow("Benutzer33") = oW2G.Benutzer33
                newDBRow("Benutzer34") = oW2G.Benutzer34
                newDBRow("Benutzer35") = oW2G.Benutzer35
                newDBRow("Benutzer36") = oW2G.Benutzer36
                newDBRow("Benutzer37") = oW2G.Benutzer37
                newDBRow("Benutzer38") = oW2G.Benutzer38
                newDBRow("Benutzer39") = oW2G.Benutzer39
                newDBRow("Benutzer40") = oW2G.Benutzer40
                newDBRow("Benutzer41") = oW2G.Benutzer41
                newDBRow("Benutzer42") = oW2G.Benutzer42
                newDBRow("Benutzer43") = oW2G.Benutzer43
                newDBRow("Benutzer44") = oW2G.Benutzer44
                newDBRow("Benutzer45") = oW2G.Benutzer45
                newDBRow("Benutzer46") = oW2G.Benutzer46
                newDBRow("Benutzer47") = oW2G.Benutzer47
                newDBRow("Benutzer48") = oW2G.Benutzer48
                newDBRow("Benutzer49") = oW2G.Benutzer49
                newDBRow("Benutzer50") = oW2G.Benutzer50
                newDBRow("ErfasstUser") = oW2G.ErfasstUser
                newDBRow("ErfasstDatum") = oW2G.ErfasstDatum
                newDBRow("GeaendertUser") = oW2G.GeaendertUser
                newDBRow("GeaendertDatum") = oW2G.GeaendertDatum
                newDBRow("Menge") = oW2G.Menge

                ' NichtKonvertierbar is copied like every other property; this method adds no
                ' special handling for it.
                newDBRow("NichtKonvertierbar") = oW2G.NichtKonvertierbar

                ' The installation number comes from the parameter, not from the device object, so
                ' the caller decides which installation the row belongs to.
                newDBRow("FkAnlagenNr") = sAnlagenNr

                ' The new row enters the table in the Added state, so Update issues exactly one
                ' INSERT, for this row only.
                myDBDataSet.Tables(0).Rows.Add(newDBRow)
                DBDataAdapter.Update(myDBDataSet)
            End Using
        Catch ex As Exception
            ' The user sees the full exception text, including the stack trace. The caller only
            ' gets False.
            MessageBox.Show("Fehler beim Einfügen von WartungsgerätedatenUPDATE-Datensätzen (Wv2). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bReturn = False
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Overwrites every mapped column of the WartungsGeraeteUPDATE row whose WGGuid equals
    ''' updGerät._INSERTGuid. If no row matches, Rows(0) throws IndexOutOfRangeException, which the
    ''' Catch turns into an error message and a False result, so nothing is inserted in that case.
    ''' </summary>
    Public Shared Function updateW2GeräteUPDATE(sAnlagenNr As String, ByRef updGerät As cls_W2Geraet) As Boolean
        Dim bReturn As Boolean = True
        Dim DBConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim myDBDataSet As New DataSet
        Dim DBDataAdapter As OleDbDataAdapter
        Dim sSql As String = "SELECT TOP 1 WartungsGeraeteUPDATE.* FROM WartungsGeraeteUPDATE"
        ' TOP 1 limits the fill to a single row even if several rows share the guid. Only the
        ' first row returned is changed.
        sSql &= " WHERE WartungsGeraeteUPDATE.WGGuid = ?"
        Try
            DBConnection.Open()
            Using (DBConnection)
                DBDataAdapter = New OleDbDataAdapter(sSql, DBConnection)
                ' The guid parameter must be attached to the SelectCommand before Fill runs,
                ' because Fill executes that command.
                DBDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(updGerät._INSERTGuid, String.Empty))
                DBDataAdapter.Fill(myDBDataSet)
                ' The builder generates the UPDATE command for the modified row from the SELECT
                ' statement, so the table needs key information that the builder can use for its
                ' WHERE clause.
                Dim objComandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(DBDataAdapter)
                ' WGGuid is written back with the value the row was just found by, so the row
                ' keeps its identity. The columns after it, including FkAnlagenNr from the
                ' parameter, may change.
                myDBDataSet.Tables(0).Rows(0)("WGGuid") = updGerät._INSERTGuid
                myDBDataSet.Tables(0).Rows(0)("WGMontageauftragsnummer") = updGerät._INSERTMontageauftragsnummer
                myDBDataSet.Tables(0).Rows(0)("GeraeteId") = updGerät.GeraeteId
                myDBDataSet.Tables(0).Rows(0)("FkAnlagenNr") = sAnlagenNr
                myDBDataSet.Tables(0).Rows(0)("Bauteil") = updGerät.Bauteil
                myDBDataSet.Tables(0).Rows(0)("FkGruppeId") = updGerät.fkGruppeId
                myDBDataSet.Tables(0).Rows(0)("FkEbeneId") = updGerät.fkEbeneId
                myDBDataSet.Tables(0).Rows(0)("Hersteller") = updGerät.Hersteller
                myDBDataSet.Tables(0).Rows(0)("Typ") = updGerät.Typ
                myDBDataSet.Tables(0).Rows(0)("Leistung") = updGerät.Leistung
                myDBDataSet.Tables(0).Rows(0)("Baujahr") = updGerät.Baujahr
                myDBDataSet.Tables(0).Rows(0)("Seriennummer") = updGerät.Seriennummer
                myDBDataSet.Tables(0).Rows(0)("Wartungsminuten") = updGerät.Wartungsminuten
                myDBDataSet.Tables(0).Rows(0)("Raumzuordnung") = updGerät.Raumzuordnung
                myDBDataSet.Tables(0).Rows(0)("HerkunftPoskey") = updGerät.HerkunftPosKey
                myDBDataSet.Tables(0).Rows(0)("Drucken") = updGerät.Drucken
                myDBDataSet.Tables(0).Rows(0)("FuehrungsArtikel") = updGerät.FuehrungsArtikel
                myDBDataSet.Tables(0).Rows(0)("Info") = updGerät.Info
                myDBDataSet.Tables(0).Rows(0)("Benutzer1") = updGerät.Benutzer1
                myDBDataSet.Tables(0).Rows(0)("Benutzer2") = updGerät.Benutzer2
                myDBDataSet.Tables(0).Rows(0)("Benutzer3") = updGerät.Benutzer3
                myDBDataSet.Tables(0).Rows(0)("Benutzer4") = updGerät.Benutzer4
                myDBDataSet.Tables(0).Rows(0)("Benutzer5") = updGerät.Benutzer5
                myDBDataSet.Tables(0).Rows(0)("Benutzer6") = updGerät.Benutzer6
                myDBDataSet.Tables(0).Rows(0)("Benutzer7") = updGerät.Benutzer7
                myDBDataSet.Tables(0).Rows(0)("Benutzer8") = updGerät.Benutzer8
                myDBDataSet.Tables(0).Rows(0)("Benutzer9") = updGerät.Benutzer9
                myDBDataSet.Tables(0).Rows(0)("Benutzer10") = updGerät.Benutzer10
                myDBDataSet.Tables(0).Rows(0)("Benutzer11") = updGerät.Benutzer11
                myDBDataSet.Tables(0).Rows(0)("Benutzer12") = updGerät.Benutzer12
                myDBDataSet.Tables(0).Rows(0)("Benutzer13") = updGerät.Benutzer13
                myDBDataSet.Tables(0).Rows(0)("Benutzer14") = updGerät.Benutzer14
                myDBDataSet.Tables(0).Rows(0)("Benutzer15") = updGerät.Benutzer15
                myDBDataSet.Tables(0).Rows(0)("Benutzer16") = updGerät.Benutzer16
                myDBDataSet.Tables(0).Rows(0)("Benutzer17") = updGerät.Benutzer17
                myDBDataSet.Tables(0).Rows(0)("Benutzer18") = updGerät.Benutzer18
                myDBDataSet.Tables(0).Rows(0)("Benutzer19") = updGerät.Benutzer19
                myDBDataSet.Tables(0).Rows(0)("Benutzer20") = updGerät.Benutzer20
                myDBDataSet.Tables(0).Rows(0)("Benutzer21") = updGerät.Benutzer21
                myDBDataSet.Tables(0).Rows(0)("Benutzer22") = updGerät.Benutzer22
                myDBDataSet.Tables(0).Rows(0)("Benutzer23") = updGerät.Benutzer23
                myDBDataSet.Tables(0).Rows(0)("Benutzer24") = updGerät.Benutzer24
                myDBDataSet.Tables(0).Rows(0)("Benutzer25") = updGerät.Benutzer25
                myDBDataSet.Tables(0).Rows(0)("Benutzer26") = updGerät.Benutzer26
                myDBDataSet.Tables(0).Rows(0)("Benutzer27") = updGerät.Benutzer27
                myDBDataSet.Tables(0).Rows(0)("Benutzer28") = updGerät.Benutzer28
                myDBDataSet.Tables(0).Rows(0)("Benutzer29") = updGerät.Benutzer29
                myDBDataSet.Tables(0).Rows(0)("Benutzer30") = updGerät.Benutzer30
                myDBDataSet.Tables(0).Rows(0)("Benutzer31") = updGerät.Benutzer31
                myDBDataSet.Tables(0).Rows(0)("Benutzer32") = updGerät.Benutzer32
                myDBDataSet.Tables(0).Rows(0)("Benutzer33") = updGerät.Benutzer33
                myDBDataSet.Tables(0).Rows(0)("Benutzer34") = updGerät.Benutzer34
                myDBDataSet.Tables(0).Rows(0)("Benutzer35") = updGerät.Benutzer35
                myDBDataSet.Tables(0).Rows(0)("Benutzer36") = updGerät.Benutzer36
                myDBDataSet.Tables(0).Rows(0)("Benutzer37") = updGerät.Benutzer37
                myDBDataSet.Tables(0).Rows(0)("Benutzer38") = updGerät.Benutzer38
                myDBDataSet.Tables(0).Rows(0)("Benutzer39") = updGerät.Benutzer39
                myDBDataSet.Tables(0).Rows(0)("Benutzer40") = updGerät.Benutzer40
                myDBDataSet.Tables(0).Rows(0)("Benutzer41") = updGerät.Benutzer41
                myDBDataSet.Tables(0).Rows(0)("Benutzer42") = updGerät.Benutzer42
                myDBDataSet.Tables(0).Rows(0)("Benutzer43") = updGerät.Benutzer43
                myDBDataSet.Tables(0).Rows(0)("Benutzer44") = updGerät.Benutzer44
                myDBDataSet.Tables(0).Rows(0)("Benutzer45") = updGerät.Benutzer45
                myDBDataSet.Tables(0).Rows(0)("Benutzer46") = updGerät.Benutzer46
                myDBDataSet.Tables(0).Rows(0)("Benutzer47") = updGerät.Benutzer47
                myDBDataSet.Tables(0).Rows(0)("Benutzer48") = updGerät.Benutzer48
                myDBDataSet.Tables(0).Rows(0)("Benutzer49") = updGerät.Benutzer49
                myDBDataSet.Tables(0).Rows(0)("Benutzer50") = updGerät.Benutzer50
                myDBDataSet.Tables(0).Rows(0)("ErfasstUser") = updGerät.ErfasstUser
                myDBDataSet.Tables(0).Rows(0)("ErfasstDatum") = updGerät.ErfasstDatum
                myDBDataSet.Tables(0).Rows(0)("GeaendertUser") = updGerät.GeaendertUser
                myDBDataSet.Tables(0).Rows(0)("GeaendertDatum") = updGerät.GeaendertDatum
                myDBDataSet.Tables(0).Rows(0)("Menge") = updGerät.Menge
                myDBDataSet.Tables(0).Rows(0)("NichtKonvertierbar") = updGerät.NichtKonvertierbar
                ' Only rows whose state changed are sent, so this issues an UPDATE for the one
                ' filled row.
                DBDataAdapter.Update(myDBDataSet)
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Update eines Wv2-Geräte-UPDATE Datensatzes. Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bReturn = False
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Deletes the WartungsGeraeteUPDATE rows whose WGGuid matches. This is the counterpart of the
    ''' first deleteW2GeräteINSERT overload, with the same Nothing-to-empty handling, and it returns
    ''' True even when no row matched.
    ''' </summary>
    Public Shared Function deleteW2GeräteUPDATE(sWGGuid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim DBConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim DBCommand As OleDbCommand

        Dim strSQL As String = "DELETE FROM WartungsGeraeteUPDATE "
        strSQL &= "WHERE WartungsGeraeteUPDATE.WGGuid = ?"
        DBCommand = New OleDbCommand(strSQL, DBConnection)
        DBCommand.Parameters.AddWithValue("?", If(sWGGuid, String.Empty))
        Try
            DBConnection.Open()
            Using (DBConnection)
                DBCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturn = False
            MessageBox.Show("Fehler beim Löschen des W2-Gerätedaten-UPDATE-Datensatzes: " & ex.ToString)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Same filter rules as the INSERT overload: installation and order number are always applied,
    ''' and Ebene or Gruppe only when the value is not -1. For example, (A, M, -1, 7) deletes only
    ''' group 7 rows across all levels of that installation and order.
    ''' </summary>
    Public Shared Function deleteW2GeräteUPDATE(sAnlagenNr As String, sMontageauftragsnummer As String, iEbeneId As Integer, iGruppeId As Integer) As Boolean
        Dim bReturn As Boolean = True
        Dim DBConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim DBCommand As OleDbCommand
        Dim strSQL As String = "DELETE FROM WartungsGeraeteUPDATE "
        strSQL &= "WHERE WartungsGeraeteUPDATE.FkAnlagenNr = ? AND WartungsGeraeteUPDATE.WGMontageauftragsnummer = ?"
        ' The literal is appended after the two placeholders, so parameter order is unaffected.
        If iEbeneId <> -1 Then strSQL &= " AND WartungsGeraeteUPDATE.FkEbeneId = " & iEbeneId.ToString
        If iGruppeId <> -1 Then strSQL &= " AND WartungsGeraeteUPDATE.FkGruppeId = " & iGruppeId.ToString
        DBCommand = New OleDbCommand(strSQL, DBConnection)
        DBCommand.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
        DBCommand.Parameters.AddWithValue("?", If(sMontageauftragsnummer, String.Empty))
        Try
            DBConnection.Open()
            Using (DBConnection)
                DBCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturn = False
            MessageBox.Show("Fehler beim Löschen der Wartungs(v2)-Gerätedaten(UPDATE) Datensätze: " & ex.ToString)
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Inserts every level in the list with one Update call. Id is set explicitly from the object,
    ''' so the caller supplies it. An empty list adds no rows, writes nothing and returns True. No
    ''' transaction is opened, so rows sent before a failing row stay written even though the method
    ''' returns False.
    ''' </summary>
    Public Shared Function insertW2GeräteEbenen(ByRef oW2GEs As List(Of cls_W2GeraeteEbene)) As Boolean
        Dim bReturn As Boolean = True
        Dim DBConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim objDataSet As New DataSet
        Dim objDataAdapter As OleDbDataAdapter
        ' The TOP 1 fill is used only for the schema, as in insertW2GeräteUPDATE.
        Dim sSql As String = "SELECT TOP 1 WartungsGeraeteEbenen.* FROM WartungsGeraeteEbenen"
        Try
            DBConnection.Open()
            Using (DBConnection)
                objDataAdapter = New OleDbDataAdapter(sSql, DBConnection)
                objDataAdapter.Fill(objDataSet)
                Dim objComandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(objDataAdapter)
                For Each oW2Ge As cls_W2GeraeteEbene In oW2GEs
                    ' NewRow creates a row with this table's columns. It becomes part of the table
                    ' only through Rows.Add.
                    Dim newDBRow As DataRow = objDataSet.Tables(0).NewRow()
                    newDBRow("Id") = oW2Ge.Id
                    newDBRow("FkAnlagenNr") = oW2Ge.fkAnlagenNr
                    newDBRow("Bezeichnung") = oW2Ge.Bezeichnung
                    objDataSet.Tables(0).Rows.Add(newDBRow)
                Next
                ' One INSERT is issued per added row, in list order.
                objDataAdapter.Update(objDataSet)
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen von Wartungsgeräteebenen-Datensätzen (Wv2). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bReturn = False
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Inserts every group in the list with one Update call. Each row carries FkEbeneId, which ties
    ''' it to a level, and Id is supplied by the caller. An empty list writes nothing and returns
    ''' True. Without a transaction, rows inserted before a failure remain in the table.
    ''' </summary>
    Public Shared Function insertW2GeräteGruppen(ByRef oW2GGs As List(Of cls_W2GeraeteGruppe)) As Boolean
        Dim bReturn As Boolean = True
        Dim DBConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim objDataSet As New DataSet
        Dim objDataAdapter As OleDbDataAdapter
        Dim sSql As String = "SELECT TOP 1 WartungsGeraeteGruppen.* FROM WartungsGeraeteGruppen"
        Try
            DBConnection.Open()
            Using (DBConnection)
                objDataAdapter = New OleDbDataAdapter(sSql, DBConnection)
                objDataAdapter.Fill(objDataSet)
                Dim objComandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(objDataAdapter)
                For Each oW2G As cls_W2GeraeteGruppe In oW2GGs
                    Dim newDBRow As DataRow = objDataSet.Tables(0).NewRow()
                    newDBRow("Id") = oW2G.Id
                    newDBRow("FkAnlagenNr") = oW2G.fkAnlagenNr
                    ' The level reference is copied as given. This method does not check that the
                    ' level exists in WartungsGeraeteEbenen.
                    newDBRow("FkEbeneId") = oW2G.fkEbeneId
                    newDBRow("Bezeichnung") = oW2G.Bezeichnung
                    objDataSet.Tables(0).Rows.Add(newDBRow)
                Next
                ' All added group rows are written here. An exception on any row ends the loop
                ' inside Update and leads to the Catch.
                objDataAdapter.Update(objDataSet)
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen von Wartungsgerätegruppen-Datensätzen (Wv2). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            bReturn = False
        End Try
        Return bReturn
    End Function


End Class
