' Copies in-memory maintenance measurement objects (cls_W2Messdaten) into a Jet/Access database
' file: one function writes a whole list into WartungsMessdaten, the other writes a single object
' into WartungsMessdatenINSERT. Both follow the same path. They open an OleDb connection, fill a
' DataSet with at most one row just to learn the table's columns, and let an OleDbCommandBuilder
' derive the INSERT command. They then add one new DataRow per object by copying properties column
' by column and send the rows with DataAdapter.Update. Any exception is shown to the user in a
' message box and turned into a False return value instead of being rethrown.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Data.SqlClient


Partial Public Class clsFunctions

    '####################
    '## Wartungsapp V2 ##
    '####################


#Region "Funktionen für Wartung Messdaten (täglich Wartung) (Import) - Insert"

    ''' <summary>
    ''' Inserts every element of oW2Ms as a new row in WartungsMessdaten and returns True on success
    ''' or False after showing an error dialog. An empty list adds no rows, so Update has nothing to
    ''' send and the result is True. Rows are sent one by one without a transaction, so if a later
    ''' row fails, rows sent before it stay in the database even though the function returns False.
    ''' </summary>
    Public Shared Function insertW2Messdaten(ByRef oW2Ms As List(Of cls_W2Messdaten)) As Boolean
        'Schreibt Wartungsmessdatensätze
        Dim rB As Boolean
        ' The result starts as True and is only cleared in the Catch block, so any path without an
        ' exception reports success.
        rB = True

        Dim oCONO As OleDbConnection

        ' The database path is built by plain concatenation, so Path2App_Data must end with a path
        ' separator (or the file name must start with one) for the Data Source to be valid. The
        ' Jet 4.0 OLE DB provider is only available to 32-bit processes.
        oCONO = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim oDSM As DataSet = New DataSet
        Dim oDAM As OleDbDataAdapter
        Dim sSELECT As String
        ' TOP 1 keeps the read small: the query only serves to give the DataSet the table's column
        ' layout and to give the command builder a SELECT to derive the INSERT from. Any row it
        ' loads stays unchanged, so Update never writes it back.
        sSELECT = "SELECT TOP 1 WartungsMessdaten.* FROM WartungsMessdaten"

        Try
            ' If Open throws, control goes straight to the outer Catch, so the user sees the error
            ' dialog and the function returns False.
            oCONO.Open()
            ' cnm is an alias for the open connection, so the Finally block below disposes the
            ' same connection that the adapter uses.
            Dim cnm As OleDbConnection = oCONO
            Try
                oDAM = New OleDbDataAdapter(sSELECT, oCONO)
                ' Fill creates Tables(0) with one DataColumn per table column; the column names
                ' used below must exist there, or Item(...) throws and the whole insert fails.
                oDAM.Fill(oDSM)

                ' The builder is never referenced again, but creating it attaches it to oDAM,
                ' which lets Update generate the INSERT statement from the SELECT. Without it,
                ' Update would fail because the adapter has no InsertCommand for the added rows.
                Dim oCMDM As New OleDbCommandBuilder(oDAM)
                'Kein Update, nur Insert

                'Einfügen von Datensätzen
                For Each oWMD As cls_W2Messdaten In oW2Ms
                    ' NewRow only creates a row with the table's schema; it is not part of the
                    ' table until Rows.Add below, and only added rows are inserted by Update.
                    Dim nRowM As DataRow
                    'Datensatzobjekt erzeugen:
                    nRowM = oDSM.Tables(0).NewRow
                    '#Kopieren der Werte: -------------------------------------------------
                    nRowM.Item("Id") = oWMD.Id
                    ' Id is copied from the object instead of being generated here, so the caller
                    ' decides the key value. A value the database rejects makes Update throw for
                    ' that row.
                    nRowM.Item("FkAnlagenNr") = oWMD.fkAnlagenNr
                    nRowM.Item("Art") = oWMD.Art
                    nRowM.Item("Datum") = oWMD.Datum
                    nRowM.Item("Benutzer") = oWMD.Benutzer
                    nRowM.Item("Beschreibung") = oWMD.Beschreibung
                    nRowM.Item("Herkunft") = oWMD.Herkunft
                    nRowM.Item("HerkunftId") = oWMD.HerkunftId
                    ' Measurement slots 01 to 10 each have a type, a value and a previous value
                    ' (MesswertZuvor). From slot 11 on, only type and value are copied, matching
                    ' the columns the table is expected to have.
                    nRowM.Item("MesswertTyp01") = oWMD.MesswertTyp01
                    nRowM.Item("Messwert01") = oWMD.Messwert01
                    nRowM.Item("MesswertZuvor01") = oWMD.MesswertZuvor01
                    nRowM.Item("MesswertTyp02") = oWMD.MesswertTyp02
                    nRowM.Item("Messwert02") = oWMD.Messwert02
                    nRowM.Item("MesswertZuvor02") = oWMD.MesswertZuvor02
                    nRowM.Item("MesswertTyp03") = oWMD.MesswertTyp03
                    nRowM.Item("Messwert03") = oWMD.Messwert03
                    nRowM.Item("MesswertZuvor03") = oWMD.MesswertZuvor03
                    nRowM.Item("MesswertTyp04") = oWMD.MesswertTyp04
                    nRowM.Item("Messwert04") = oWMD.Messwert04
                    nRowM.Item("MesswertZuvor04") = oWMD.MesswertZuvor04
                    nRowM.Item("MesswertTyp05") = oWMD.MesswertTyp05
                    nRowM.Item("Messwert05") = oWMD.Messwert05
                    nRowM.Item("MesswertZuvor05") = oWMD.MesswertZuvor05
                    nRowM.Item("MesswertTyp06") = oWMD.MesswertTyp06
                    nRowM.Item("Messwert06") = oWMD.Messwert06
                    nRowM.Item("MesswertZuvor06") = oWMD.MesswertZuvor06
                    nRowM.Item("MesswertTyp07") = oWMD.MesswertTyp07
                    nRowM.Item("Messwert07") = oWMD.Messwert07
                    nRowM.Item("MesswertZuvor07") = oWMD.MesswertZuvor07
                    nRowM.Item("MesswertTyp08") = oWMD.MesswertTyp08
                    nRowM.Item("Messwert08") = oWMD.Messwert08
                    nRowM.Item("MesswertZuvor08") = oWMD.MesswertZuvor08
                    nRowM.Item("MesswertTyp09") = oWMD.MesswertTyp09
                    nRowM.Item("Messwert09") = oWMD.Messwert09
                    nRowM.Item("MesswertZuvor09") = oWMD.MesswertZuvor09
                    nRowM.Item("MesswertTyp10") = oWMD.MesswertTyp10
                    nRowM.Item("Messwert10") = oWMD.Messwert10
                    nRowM.Item("MesswertZuvor10") = oWMD.MesswertZuvor10
                    ' The audit columns (ErfasstUser/Datum, GeaendertUser/Datum) are copied as
                    ' they stand in the object; nothing here stamps the current user or time.
                    nRowM.Item("ErfasstUser") = oWMD.ErfasstUser
                    nRowM.Item("ErfasstDatum") = oWMD.ErfasstDatum
                    nRowM.Item("GeaendertUser") = oWMD.GeaendertUser
                    nRowM.Item("GeaendertDatum") = oWMD.GeaendertDatum
                    ' Slots 11 to 50 follow the audit columns and have no MesswertZuvor column. A
                    ' new slot would need a matching column in the table and a matching property
                    ' in cls_W2Messdaten.
                    nRowM.Item("MesswertTyp11") = oWMD.MesswertTyp11
                    nRowM.Item("Messwert11") = oWMD.Messwert11
                    nRowM.Item("MesswertTyp12") = oWMD.MesswertTyp12
                    nRowM.Item("Messwert12") = oWMD.Messwert12
                    nRowM.Item("MesswertTyp13") = oWMD.MesswertTyp13
                    nRowM.Item("Messwert13") = oWMD.Messwert13
                    nRowM.Item("MesswertTyp14") = oWMD.MesswertTyp14
                    nRowM.Item("Messwert14") = oWMD.Messwert14
                    nRowM.Item("MesswertTyp15") = oWMD.MesswertTyp15
                    nRowM.Item("Messwert15") = oWMD.Messwert15
                    nRowM.Item("MesswertTyp16") = oWMD.MesswertTyp16
                    nRowM.Item("Messwert16") = oWMD.Messwert16
                    nRowM.Item("MesswertTyp17") = oWMD.MesswertTyp17
                    nRowM.Item("Messwert17") = oWMD.Messwert17
                    nRowM.Item("MesswertTyp18") = oWMD.MesswertTyp18
                    nRowM.Item("Messwert18") = oWMD.Messwert18
                    nRowM.Item("MesswertTyp19") = oWMD.MesswertTyp19
                    nRowM.Item("Messwert19") = oWMD.Messwert19
                    nRowM.Item("MesswertTyp20") = oWMD.MesswertTyp20
                    nRowM.Item("Messwert20") = oWMD.Messwert20
                    nRowM.Item("MesswertTyp21") = oWMD.MesswertTyp21
                    nRowM.Item("Messwert21") = oWMD.Messwert21
                    nRowM.Item("MesswertTyp22") = oWMD.MesswertTyp22
                    nRowM.Item("Messwert22") = oWMD.Messwert22
                    nRowM.Item("MesswertTyp23") = oWMD.MesswertTyp23
                    nRowM.Item("Messwert23") = oWMD.Messwert23
                    nRowM.Item("MesswertTyp24") = oWMD.MesswertTyp24
                    nRowM.Item("Messwert24") = oWMD.Messwert24
                    nRowM.Item("MesswertTyp25") = oWMD.MesswertTyp25
                    nRowM.Item("Messwert25") = oWMD.Messwert25
                    nRowM.Item("MesswertTyp26") = oWMD.MesswertTyp26
                    nRowM.Item("Messwert26") = oWMD.Messwert26
                    nRowM.Item("MesswertTyp27") = oWMD.MesswertTyp27
                    nRowM.Item("Messwert27") = oWMD.Messwert27
                    nRowM.Item("MesswertTyp28") = oWMD.MesswertTyp28
                    nRowM.Item("Messwert28") = oWMD.Messwert28
                    nRowM.Item("MesswertTyp29") = oWMD.MesswertTyp29
                    nRowM.Item("Messwert29") = oWMD.Messwert29
                    nRowM.Item("MesswertTyp30") = oWMD.MesswertTyp30
                    nRowM.Item("Messwert30") = oWMD.Messwert30
                    nRowM.Item("MesswertTyp31") = oWMD.MesswertTyp31
                    nRowM.Item("Messwert31") = oWMD.Messwert31
                    nRowM.Item("MesswertTyp32") = oWMD.MesswertTyp32
                    nRowM.Item("Messwert32") = oWMD.Messwert32
                    nRowM.Item("MesswertTyp33") = oWMD.MesswertTyp33
                    nRowM.Item("Messwert33") = oWMD.Messwert33
                    nRowM.Item("MesswertTyp34") = oWMD.MesswertTyp34
                    nRowM.Item("Messwert34") = oWMD.Messwert34
                    nRowM.Item("MesswertTyp35") = oWMD.MesswertTyp35
                    nRowM.Item("Messwert35") = oWMD.Messwert35
                    nRowM.Item("MesswertTyp36") = oWMD.MesswertTyp36
                    nRowM.Item("Messwert36") = oWMD.Messwert36
                    nRowM.Item("MesswertTyp37") = oWMD.MesswertTyp37
                    nRowM.Item("Messwert37") = oWMD.Messwert37
                    nRowM.Item("MesswertTyp38") = oWMD.MesswertTyp38
                    nRowM.Item("Messwert38") = oWMD.Messwert38
                    nRowM.Item("MesswertTyp39") = oWMD.MesswertTyp39
                    nRowM.Item("Messwert39") = oWMD.Messwert39
                    nRowM.Item("MesswertTyp40") = oWMD.MesswertTyp40
                    nRowM.Item("Messwert40") = oWMD.Messwert40
                    nRowM.Item("MesswertTyp41") = oWMD.MesswertTyp41
                    nRowM.Item("Messwert41") = oWMD.Messwert41
                    nRowM.Item("MesswertTyp42") = oWMD.MesswertTyp42
                    nRowM.Item("Messwert42") = oWMD.Messwert42
                    nRowM.Item("MesswertTyp43") = oWMD.MesswertTyp43
                    nRowM.Item("Messwert43") = oWMD.Messwert43
                    nRowM.Item("MesswertTyp44") = oWMD.MesswertTyp44
                    nRowM.Item("Messwert44") = oWMD.Messwert44
                    nRowM.Item("MesswertTyp45") = oWMD.MesswertTyp45
                    nRowM.Item("Messwert45") = oWMD.Messwert45
                    nRowM.Item("MesswertTyp46") = oWMD.MesswertTyp46
                    nRowM.Item("Messwert46") = oWMD.Messwert46
                    nRowM.Item("MesswertTyp47") = oWMD.MesswertTyp47
                    nRowM.Item("Messwert47") = oWMD.Messwert47
                    nRowM.Item("MesswertTyp48") = oWMD.MesswertTyp48
                    nRowM.Item("Messwert48") = oWMD.Messwert48
                    nRowM.Item("MesswertTyp49") = oWMD.MesswertTyp49
                    nRowM.Item("Messwert49") = oWMD.Messwert49
                    nRowM.Item("MesswertTyp50") = oWMD.MesswertTyp50
                    nRowM.Item("Messwert50") = oWMD.Messwert50

                    '  -------------------------------------------------------------------
                    'Satz hinzufügen:
                    oDSM.Tables(0).Rows.Add(nRowM)
                Next

                ' Update runs the generated INSERT once for each row in the Added state, in the
                ' order they were added; the TOP 1 row loaded by Fill is Unchanged and is skipped.
                oDAM.Update(oDSM)
            Finally
                ' Runs whether Update succeeded or threw, so the file connection is closed before
                ' the outer Catch shows its dialog.
                If Not cnm Is Nothing Then CType(cnm, IDisposable).Dispose()
            End Try
        Catch exMPG As Exception
            ' exMPG.ToString includes the exception type and stack trace, not just the message, so
            ' the dialog shows the full system report.
            MessageBox.Show("Fehler beim Einfügen von Wartungsmessdaten-Datensätzen (Wv2). Systemmeldung: " & exMPG.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' The error is swallowed here; callers only learn of the failure through the False
            ' result.
            rB = False
        End Try

        ' True if no exception occurred anywhere above, otherwise False.
        Return rB
    End Function

    ''' <summary>
    ''' Writes one measurement object as a single new row into WartungsMessdatenINSERT, with the
    ''' same connection, schema-loading and error handling as insertW2Messdaten. Only one row is
    ''' added, so on failure nothing from this call is in the table. Returns True on success and
    ''' False after showing the error dialog.
    ''' </summary>
    Public Shared Function insertW2MessdatenINSERT(ByVal sAnlagenNr As String, ByRef oW2M As cls_W2Messdaten) As Boolean
        'Schreibt Wartungsmessdatensätze (INSERT) (Master)
        Dim rB As Boolean
        ' Same rule as above: only the Catch block sets the result to False.
        rB = True

        Dim oCONO As OleDbConnection
        oCONO = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim oDSM As DataSet = New DataSet
        Dim oDAM As OleDbDataAdapter
        Dim sSELECT As String
        ' As above, TOP 1 only supplies the column layout of WartungsMessdatenINSERT and the
        ' SELECT the command builder needs.
        sSELECT = "SELECT TOP 1 WartungsMessdatenINSERT.* FROM WartungsMessdatenINSERT"

        Try
            oCONO.Open()
            ' Alias of the open connection, disposed in the Finally block after the insert.
            Dim cnm As OleDbConnection = oCONO
            Try
                oDAM = New OleDbDataAdapter(sSELECT, oCONO)
                oDAM.Fill(oDSM)

                ' Needed so that Update can build the INSERT for the new row; without it Update
                ' has no command to run.
                Dim oCMDM As New OleDbCommandBuilder(oDAM)
                'Kein Update, sondern bei Bedarf mit Delete dann Insert

                'Einfügen von Datensatz: ---------------------------------------
                Dim nRowM As DataRow
                'Datensatzobjekt erzeugen:
                nRowM = oDSM.Tables(0).NewRow
                '#Kopieren der Werte: ---------------------------------------------------
                nRowM.Item("WMGuid") = oW2M._INSERTGuid
                ' These two columns exist only in the INSERT table; they take the _INSERTGuid and
                ' _INSERTMontageauftragsnummer values the caller put on the object. The remaining
                ' columns are the same as in WartungsMessdaten.
                nRowM.Item("WMMontageauftragsnummer") = oW2M._INSERTMontageauftragsnummer

                ' From here on, the column mapping is the same as in insertW2Messdaten, so a
                ' change to one list usually needs the same change in the other.
                nRowM.Item("Id") = oW2M.Id
                nRowM.Item("FkAnlagenNr") = oW2M.fkAnlagenNr
                nRowM.Item("Art") = oW2M.Art
                nRowM.Item("Datum") = oW2M.Datum
                nRowM.Item("Benutzer") = oW2M.Benutzer
                nRowM.Item("Beschreibung") = oW2M.Beschreibung
                nRowM.Item("Herkunft") = oW2M.Herkunft
                nRowM.Item("HerkunftId") = oW2M.HerkunftId
                ' Slots 01 to 10 carry a previous value (MesswertZuvor) as well as type and value.
                nRowM.Item("MesswertTyp01") = oW2M.MesswertTyp01
                nRowM.Item("Messwert01") = oW2M.Messwert01
                nRowM.Item("MesswertZuvor01") = oW2M.MesswertZuvor01
                nRowM.Item("MesswertTyp02") = oW2M.MesswertTyp02
                nRowM.Item("Messwert02") = oW2M.Messwert02
                nRowM.Item("MesswertZuvor02") = oW2M.MesswertZuvor02
                nRowM.Item("MesswertTyp03") = oW2M.MesswertTyp03
                nRowM.Item("Messwert03") = oW2M.Messwert03
                nRowM.Item("MesswertZuvor03") = oW2M.MesswertZuvor03
                nRowM.Item("MesswertTyp04") = oW2M.MesswertTyp04
                nRowM.Item("Messwert04") = oW2M.Messwert04
                nRowM.Item("MesswertZuvor04") = oW2M.MesswertZuvor04
                nRowM.Item("MesswertTyp05") = oW2M.MesswertTyp05
                nRowM.Item("Messwert05") = oW2M.Messwert05
                nRowM.Item("MesswertZuvor05") = oW2M.MesswertZuvor05
                nRowM.Item("MesswertTyp06") = oW2M.MesswertTyp06
                nRowM.Item("Messwert06") = oW2M.Messwert06
                nRowM.Item("MesswertZuvor06") = oW2M.MesswertZuvor06
                nRowM.Item("MesswertTyp07") = oW2M.MesswertTyp07
                nRowM.Item("Messwert07") = oW2M.Messwert07
                nRowM.Item("MesswertZuvor07") = oW2M.MesswertZuvor07
                nRowM.Item("MesswertTyp08") = oW2M.MesswertTyp08
                nRowM.Item("Messwert08") = oW2M.Messwert08
                nRowM.Item("MesswertZuvor08") = oW2M.MesswertZuvor08
                nRowM.Item("MesswertTyp09") = oW2M.MesswertTyp09
                nRowM.Item("Messwert09") = oW2M.Messwert09
                nRowM.Item("MesswertZuvor09") = oW2M.MesswertZuvor09
                nRowM.Item("MesswertTyp10") = oW2M.MesswertTyp10
                nRowM.Item("Messwert10") = oW2M.Messwert10
                nRowM.Item("MesswertZuvor10") = oW2M.MesswertZuvor10
                nRowM.Item("ErfasstUser") = oW2M.ErfasstUser
                nRowM.Item("ErfasstDatum") = oW2M.ErfasstDatum
                nRowM.Item("GeaendertUser") = oW2M.GeaendertUser
                nRowM.Item("GeaendertDatum") = oW2M.GeaendertDatum
                ' Slots 11 to 50 carry only type and value, after the audit columns, as in the
                ' list version.
                nRowM.Item("MesswertTyp11") = oW2M.MesswertTyp11
                nRowM.Item("Messwert11") = oW2M.Messwert11
                nRowM.Item("MesswertTyp12") = oW2M.MesswertTyp12
                nRowM.Item("Messwert12") = oW2M.Messwert12
                nRowM.Item("MesswertTyp13") = oW2M.MesswertTyp13
                nRowM.Item("Messwert13") = oW2M.Messwert13
                nRowM.Item("MesswertTyp14") = oW2M.MesswertTyp14
                nRowM.Item("Messwert14") = oW2M.Messwert14
                nRowM.Item("MesswertTyp15") = oW2M.MesswertTyp15
                nRowM.Item("Messwert15") = oW2M.Messwert15
                nRowM.Item("MesswertTyp16") = oW2M.MesswertTyp16
                nRowM.Item("Messwert16") = oW2M.Messwert16
                nRowM.Item("MesswertTyp17") = oW2M.MesswertTyp17
                nRowM.Item("Messwert17") = oW2M.Messwert17
                nRowM.Item("MesswertTyp18") = oW2M.MesswertTyp18
                nRowM.Item("Messwert18") = oW2M.Messwert18
                nRowM.Item("MesswertTyp19") = oW2M.MesswertTyp19
                nRowM.Item("Messwert19") = oW2M.Messwert19
                nRowM.Item("MesswertTyp20") = oW2M.MesswertTyp20
                nRowM.Item("Messwert20") = oW2M.Messwert20
                nRowM.Item("MesswertTyp21") = oW2M.MesswertTyp21
                nRowM.Item("Messwert21") = oW2M.Messwert21
                nRowM.Item("MesswertTyp22") = oW2M.MesswertTyp22
                nRowM.Item("Messwert22") = oW2M.Messwert22
                nRowM.Item("MesswertTyp23") = oW2M.MesswertTyp23
                nRowM.Item("Messwert23") = oW2M.Messwert23
                nRowM.Item("MesswertTyp24") = oW2M.MesswertTyp24
                nRowM.Item("Messwert24") = oW2M.Messwert24
                nRowM.Item("MesswertTyp25") = oW2M.MesswertTyp25
                nRowM.Item("Messwert25") = oW2M.Messwert25
                nRowM.Item("MesswertTyp26") = oW2M.MesswertTyp26
                nRowM.Item("Messwert26") = oW2M.Messwert26
                nRowM.Item("MesswertTyp27") = oW2M.MesswertTyp27
                nRowM.Item("Messwert27") = oW2M.Messwert27
                nRowM.Item("MesswertTyp28") = oW2M.MesswertTyp28
                nRowM.Item("Messwert28") = oW2M.Messwert28
                nRowM.Item("MesswertTyp29") = oW2M.MesswertTyp29
                nRowM.Item("Messwert29") = oW2M.Messwert29
                nRowM.Item("MesswertTyp30") = oW2M.MesswertTyp30
                nRowM.Item("Messwert30") = oW2M.Messwert30
                nRowM.Item("MesswertTyp31") = oW2M.MesswertTyp31
                nRowM.Item("Messwert31") = oW2M.Messwert31
                nRowM.Item("MesswertTyp32") = oW2M.MesswertTyp32
                nRowM.Item("Messwert32") = oW2M.Messwert32
                nRowM.Item("MesswertTyp33") = oW2M.MesswertTyp33
                nRowM.Item("Messwert33") = oW2M.Messwert33
                nRowM.Item("MesswertTyp34") = oW2M.MesswertTyp34
                nRowM.Item("Messwert34") = oW2M.Messwert34
                nRowM.Item("MesswertTyp35") = oW2M.MesswertTyp35
                nRowM.Item("Messwert35") = oW2M.Messwert35
                nRowM.Item("MesswertTyp36") = oW2M.MesswertTyp36
                nRowM.Item("Messwert36") = oW2M.Messwert36
                nRowM.Item("MesswertTyp37") = oW2M.MesswertTyp37
                nRowM.Item("Messwert37") = oW2M.Messwert37
                nRowM.Item("MesswertTyp38") = oW2M.MesswertTyp38
                nRowM.Item("Messwert38") = oW2M.Messwert38
                nRowM.Item("MesswertTyp39") = oW2M.MesswertTyp39
                nRowM.Item("Messwert39") = oW2M.Messwert39
                nRowM.Item("MesswertTyp40") = oW2M.MesswertTyp40
                nRowM.Item("Messwert40") = oW2M.Messwert40
                nRowM.Item("MesswertTyp41") = oW2M.MesswertTyp41
                nRowM.Item("Messwert41") = oW2M.Messwert41
                nRowM.Item("MesswertTyp42") = oW2M.MesswertTyp42
                nRowM.Item("Messwert42") = oW2M.Messwert42
                nRowM.Item("MesswertTyp43") = oW2M.MesswertTyp43
                nRowM.Item("Messwert43") = oW2M.Messwert43
                nRowM.Item("MesswertTyp44") = oW2M.MesswertTyp44
                nRowM.Item("Messwert44") = oW2M.Messwert44
                nRowM.Item("MesswertTyp45") = oW2M.MesswertTyp45
                nRowM.Item("Messwert45") = oW2M.Messwert45
                nRowM.Item("MesswertTyp46") = oW2M.MesswertTyp46
                nRowM.Item("Messwert46") = oW2M.Messwert46
                nRowM.Item("MesswertTyp47") = oW2M.MesswertTyp47
                nRowM.Item("Messwert47") = oW2M.Messwert47
                nRowM.Item("MesswertTyp48") = oW2M.MesswertTyp48
                nRowM.Item("Messwert48") = oW2M.Messwert48
                nRowM.Item("MesswertTyp49") = oW2M.MesswertTyp49
                nRowM.Item("Messwert49") = oW2M.Messwert49
                nRowM.Item("MesswertTyp50") = oW2M.MesswertTyp50
                nRowM.Item("Messwert50") = oW2M.Messwert50
                '  -------------------------------------------------------------------
                'Satz hinzufügen:
                oDSM.Tables(0).Rows.Add(nRowM)

                ' Sends exactly one INSERT, for the row added above; the possibly loaded TOP 1 row
                ' is Unchanged and not written.
                oDAM.Update(oDSM)
            Finally
                ' Closes the connection before control leaves this block, whether the insert
                ' succeeded or failed.
                If Not cnm Is Nothing Then CType(cnm, IDisposable).Dispose()
            End Try
        Catch exMPG As Exception
            ' The full exception text goes to the dialog, and the table name in the message tells
            ' the two insert paths apart.
            MessageBox.Show("Fehler beim Einfügen von WartungsmessdatenINSERT-Datensätzen (Wv2). Systemmeldung: " & exMPG.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            rB = False
        End Try

        ' False only when an exception was caught and shown; otherwise True.
        Return rB
    End Function

#End Region

End Class
