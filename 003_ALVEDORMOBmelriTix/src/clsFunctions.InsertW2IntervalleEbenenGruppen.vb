' Writes records into the Jet database file at Path2App_Data & FileNamebnMOBWartungV2, and removes
' rows from its INSERT and UPDATE staging tables. Each insert method opens its own connection and
' reads at most one row with SELECT TOP 1, only to get the table's schema. An OleDbCommandBuilder
' then derives the INSERT statement, and DataAdapter.Update sends the new DataRows. The two NextID
' methods return one less than the current minimum ID of their staging table, and the delete
' methods run parameterized DELETE statements keyed by GUID or by AnlagenNr plus
' Montageauftragsnummer. Errors inside the Try blocks are shown in a message box and turned into a
' False result.
Imports bnMOBWartungV2.bnMOBWartungV2.clsProtocol
Imports System.IO.Path

Partial Public Class clsFunctions

    'Der Rückgabewert false wird anzeigen, dass ein Aufruf von nächster Ebene
    'aus sinnvoll sein könnte, da der Benutzer ggf. andere unberücksichtigte Datensätze anwählen möchte.
    Public Shared Function insertW2AntrittsPrioritaeten(ByRef oW2APs As List(Of cls_W2AntrittsPrioritaet)) As Boolean
        ' Assigning the function name makes True the result of every path that skips the Catch
        ' block, including an empty list, for which Update finds no added rows to send.
        insertW2AntrittsPrioritaeten = True
        ' Each call builds its own connection, and the Using block below closes it even when an
        ' exception is thrown.
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        ' TOP 1 keeps the fetch small: the row, if any, only lets Fill create a table with the
        ' real column names and types, and because it stays Unchanged, Update never writes it
        ' back.
        Dim sql As String = "SELECT TOP 1 WartungsAntrittsPrioritaeten.* FROM WartungsAntrittsPrioritaeten"
        Dim cb As OleDb.OleDbCommandBuilder
        Dim row As System.Data.DataRow

        Try
            ' Open sits inside the Try, so a missing or locked database file ends in the message
            ' box and a False result instead of an unhandled exception.
            cn.Open()
            Using cn
                da = New OleDb.OleDbDataAdapter(sql, cn)
                da.Fill(ds)
                ' The command builder attaches itself to the adapter and derives the INSERT from
                ' the SELECT; without it, Update would throw on the added rows because the adapter
                ' has no InsertCommand.
                cb = New OleDb.OleDbCommandBuilder(da)
                For Each oW2AP As cls_W2AntrittsPrioritaet In oW2APs
                    ' Each entry becomes a row in Added state; a column name that the table lacks
                    ' throws here, which aborts the batch before anything is written.
                    row = ds.Tables(0).NewRow
                    row.Item("Kennziffer") = oW2AP.Kennziffer
                    row.Item("Beschreibung") = oW2AP.Beschreibung
                    row.Item("Farbe") = oW2AP.Farbe
                    ds.Tables(0).Rows.Add(row)
                Next

                ' Update sends one INSERT per added row without an explicit transaction, so if a
                ' later row fails, the rows already sent remain in the table while the method
                ' returns False.
                da.Update(ds)
            End Using
        Catch exp As Exception
            ' exp.ToString includes the exception type and stack trace, not just the message text.
            MessageBox.Show("Fehler beim Einfügen von Wartungs-Antrittsprioritäten-Datensätzen (Wv2). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    'Der Rückgabewert false wird anzeigen, dass ein Aufruf von nächster Ebene
    'aus sinnvoll sein könnte, da der Benutzer ggf. andere unberücksichtigte Datensätze anwählen möchte.
    Public Shared Function insertW2Intervalle(ByRef oW2Ints As List(Of cls_W2Intervall)) As Boolean
        ' Same schema-fetch and Update pattern as insertW2AntrittsPrioritaeten, but with the full
        ' set of interval columns copied from each object.
        insertW2Intervalle = True
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sql As String = "SELECT TOP 1 WartungsIntervalle.* FROM WartungsIntervalle"
        Dim cb As OleDb.OleDbCommandBuilder
        Dim row As System.Data.DataRow

        Try
            cn.Open()
            Using cn
                da = New OleDb.OleDbDataAdapter(sql, cn)
                da.Fill(ds)
                cb = New OleDb.OleDbCommandBuilder(da)
                For Each oW2Int As cls_W2Intervall In oW2Ints
                    row = ds.Tables(0).NewRow
                    ' Id is taken from the object, not generated here, so the INSERT built by the
                    ' command builder writes the caller's value.
                    row.Item("Id") = oW2Int.Id
                    row.Item("fkAnlagenNr") = oW2Int.fkAnlagenNr
                    row.Item("fkVertragsId") = oW2Int.fkVertragsId
                    row.Item("MonatKW") = oW2Int.MonatKW
                    row.Item("WartungsJahr") = oW2Int.WartungsJahr
                    ' The table column is spelled Intervall while the property is Interval; the
                    ' mapping relies on both names exactly as they stand.
                    row.Item("Intervall") = oW2Int.Interval
                    row.Item("IntervallArt") = oW2Int.IntervallArt
                    row.Item("InfoText") = oW2Int.InfoText
                    row.Item("Selekt") = oW2Int.Selekt
                    row.Item("FkGruppeId") = oW2Int.fkGruppeId
                    row.Item("FkEbeneId") = oW2Int.fkEbeneId
                    row.Item("ErfasstUser") = oW2Int.ErfasstUser
                    row.Item("ErfasstDatum") = oW2Int.ErfasstDatum
                    row.Item("GeaendertUser") = oW2Int.GeaendertUser
                    row.Item("GeaendertDatum") = oW2Int.GeaendertDatum
                    row.Item("Kategorie") = oW2Int.Kategorie
                    row.Item("fkMontStrgTermine") = oW2Int.fkMontStrgTermine
                    row.Item("HauptMonteur") = oW2Int.HauptMonteur
                    row.Item("PlanStunden") = oW2Int.PlanStunden
                    row.Item("Qualifikation") = oW2Int.Qualifikation
                    row.Item("BenutzerFeld1") = oW2Int.Benutzerfeld1
                    row.Item("BenutzerFeld2") = oW2Int.Benutzerfeld2
                    row.Item("BenutzerFeld3") = oW2Int.Benutzerfeld3
                    row.Item("BenutzerFeld4") = oW2Int.Benutzerfeld4
                    row.Item("BenutzerFeld5") = oW2Int.Benutzerfeld5
                    row.Item("BenutzerFeld6") = oW2Int.Benutzerfeld6
                    row.Item("BenutzerFeld7") = oW2Int.Benutzerfeld7
                    row.Item("BenutzerFeld8") = oW2Int.Benutzerfeld8
                    row.Item("BenutzerFeld9") = oW2Int.Benutzerfeld9
                    row.Item("BenutzerFeld10") = oW2Int.Benutzerfeld10
                    row.Item("BenutzerFeld11") = oW2Int.Benutzerfeld11
                    row.Item("BenutzerFeld12") = oW2Int.Benutzerfeld12
                    row.Item("BenutzerFeld13") = oW2Int.Benutzerfeld13
                    row.Item("BenutzerFeld14") = oW2Int.Benutzerfeld14
                    row.Item("BenutzerFeld15") = oW2Int.Benutzerfeld15
                    row.Item("BenutzerFeld16") = oW2Int.Benutzerfeld16
                    row.Item("BenutzerFeld17") = oW2Int.Benutzerfeld17
                    row.Item("BenutzerFeld18") = oW2Int.Benutzerfeld18
                    row.Item("BenutzerFeld19") = oW2Int.Benutzerfeld19
                    row.Item("BenutzerFeld20") = oW2Int.Benutzerfeld20
                    row.Item("NachunternehmerAdrKuerzel") = oW2Int.NachunternehmerAdrKuerzel
                    row.Item("NachUnternehmerLeistungstext") = oW2Int.NachunternehmerLeistungstext
                    row.Item("NachUnternehmerKonditionstext") = oW2Int.NachunternehmerKonditionstext
                    row.Item("NaechsteWartungFaelligAm") = oW2Int.NaechsteWartungFaelligAm
                    row.Item("InfoFuerMonteur") = oW2Int.InfoFuerMonteur
                    row.Item("Detailbeschreibung") = oW2Int.Detailbeschreibung
                    row.Item("DruckeVertrPausch") = oW2Int.DruckeVertrPausch
                    row.Item("LinkId") = oW2Int.LinkId
                    ds.Tables(0).Rows.Add(row)
                Next

                ' All rows of the list go out in this single Update call, one INSERT per row, in
                ' list order.
                da.Update(ds)
            End Using
        Catch exp As Exception
            MessageBox.Show("Fehler beim Einfügen von Wartungsintervall-Datensätzen (Wv2). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    'Der Rückgabewert false wird anzeigen, dass ein Aufruf von nächster Ebene
    'aus sinnvoll sein könnte, da der Benutzer ggf. andere unberücksichtigte Datensätze anwählen möchte.
    Public Shared Function insertW2IntervalleGeraete(ByRef oW2Ints As List(Of cls_W2IntervalleGeraete)) As Boolean
        ' Same pattern again for a three-column table that pairs fkIntervallId with fkGeraeteId
        ' under its own Id.
        insertW2IntervalleGeraete = True
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sql As String = "SELECT TOP 1 WartungsIntervalleGeraete.* FROM WartungsIntervalleGeraete"
        Dim cb As OleDb.OleDbCommandBuilder
        Dim row As System.Data.DataRow

        Try
            cn.Open()
            Using cn
                da = New OleDb.OleDbDataAdapter(sql, cn)
                da.Fill(ds)
                cb = New OleDb.OleDbCommandBuilder(da)
                For Each oW2Int As cls_W2IntervalleGeraete In oW2Ints
                    row = ds.Tables(0).NewRow
                    row.Item("Id") = oW2Int.Id
                    row.Item("FkIntervallID") = oW2Int.fkIntervallId
                    row.Item("FkGeraeteID") = oW2Int.fkGeraeteId
                    ds.Tables(0).Rows.Add(row)
                Next

                da.Update(ds)
            End Using
        Catch exp As Exception
            MessageBox.Show("Fehler beim Einfügen von WartungsintervallGeräte-Datensätzen (Wv2). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns one less than the smallest ID in WartungsGeraeteEbenenINSERT, so the value lies
    ''' below every ID now in the table. Example: IDs -2 and -3 give MIN -3 and a result of -4; an
    ''' empty table gives a NULL MIN and the preset -2. With no Try block, connection or query
    ''' errors reach the caller.
    ''' </summary>
    Public Shared Function getW2GeräteEbenenINSERTNextID() As Integer
        Dim bOk As Boolean = False
        ' -2 is the result for an empty table; it is only overwritten in the Else branch below.
        Dim iNext As Integer = -2
        Dim myConnection As New OleDb.OleDbConnection _
                                    ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim myCommand As New OleDb.OleDbCommand("SELECT MIN(WartungsGeraeteEbenenINSERT.ID) As MINId FROM WartungsGeraeteEbenenINSERT", myConnection)
        Dim myReader As System.Data.OleDb.OleDbDataReader
        myConnection.Open()
        Using myConnection
            myReader = myCommand.ExecuteReader()
            ' An aggregate query without GROUP BY returns one row even for an empty table, so the
            ' NULL check below, not HasRows, is what detects the empty case.
            If myReader.HasRows Then
                myReader.Read()
                If myReader.Item("MINId") Is DBNull.Value Then
                    ' wird in var iNext zurückgebeben
                Else
                    ' On failure TryParse sets iNext to 0, which is then returned without the
                    ' decrement, for example when MIN holds a fractional value or one outside the
                    ' Integer range.
                    If Integer.TryParse(myReader.Item("MINId").ToString, iNext) Then
                        iNext = iNext - 1
                    End If
                End If
            End If
        End Using
        Return iNext
    End Function

    ''' <summary>
    ''' Same calculation for WartungsGeraeteGruppenINSERT: MIN(ID) minus one, -2 for an empty table,
    ''' 0 if MIN cannot be parsed as an Integer.
    ''' </summary>
    Public Shared Function getW2GeräteGruppenINSERTNextID() As Integer
        Dim bOk As Boolean = False
        Dim iNext As Integer = -2
        Dim myConnection As New OleDb.OleDbConnection _
                                    ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim myCommand As New OleDb.OleDbCommand("SELECT MIN(WartungsGeraeteGruppenINSERT.ID) As MINId FROM WartungsGeraeteGruppenINSERT", myConnection)
        Dim myReader As System.Data.OleDb.OleDbDataReader
        myConnection.Open()
        Using myConnection
            myReader = myCommand.ExecuteReader()
            If myReader.HasRows Then
                myReader.Read()
                If myReader.Item("MINId") Is DBNull.Value Then
                    ' wird in var iNext zurückgebeben
                Else
                    If Integer.TryParse(myReader.Item("MINId").ToString, iNext) Then
                        iNext = iNext - 1
                    End If
                End If
            End If
        End Using
        Return iNext
    End Function

    ''' <summary>
    ''' Writes a single staging row whose WGEGuid and WGEMontageauftragsnummer are the keys that the
    ''' two deleteW2GeräteEbeneINSERT overloads later match on; FkAnlagenNr is taken from the
    ''' object, not from sAnlagenNr.
    ''' </summary>
    Public Shared Function insertW2GeräteEbeneINSERT(ByVal sAnlagenNr As String, ByRef oW2GE As cls_W2GeraeteEbene) As Boolean
        insertW2GeräteEbeneINSERT = True
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sql As String = "SELECT TOP 1 WartungsGeraeteEbenenINSERT.* FROM WartungsGeraeteEbenenINSERT"
        Dim cb As OleDb.OleDbCommandBuilder
        Dim row As System.Data.DataRow

        Try
            cn.Open()
            Using cn
                da = New OleDb.OleDbDataAdapter(sql, cn)
                da.Fill(ds)
                cb = New OleDb.OleDbCommandBuilder(da)
                row = ds.Tables(0).NewRow
                ' The underscore-prefixed members of the object feed the WGE-prefixed columns.
                row.Item("WGEGuid") = oW2GE._INSERTGuid
                row.Item("WGEMontageauftragsnummer") = oW2GE._INSERTMontageauftragsnummer
                ' Id is stored as given; getW2GeräteEbenenINSERTNextID yields a value below all
                ' IDs currently in this table.
                row.Item("Id") = oW2GE.Id
                row.Item("FkAnlagenNr") = oW2GE.fkAnlagenNr
                row.Item("Bezeichnung") = oW2GE.Bezeichnung
                ds.Tables(0).Rows.Add(row)

                da.Update(ds)
            End Using
        Catch exp As Exception
            MessageBox.Show("Fehler beim Einfügen von WartungsgerätedatenebenenINSERT-Datensätzen (Wv2). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Group counterpart of insertW2GeräteEbeneINSERT, writing the WGG-prefixed keys that
    ''' deleteW2GeräteGruppeINSERT matches on.
    ''' </summary>
    Public Shared Function insertW2GeräteGruppeINSERT(ByVal sAnlagenNr As String, ByRef oW2GG As cls_W2GeraeteGruppe) As Boolean
        insertW2GeräteGruppeINSERT = True
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sql As String = "SELECT TOP 1 WartungsGeraeteGruppenINSERT.* FROM WartungsGeraeteGruppenINSERT"
        Dim cb As OleDb.OleDbCommandBuilder
        Dim row As System.Data.DataRow

        Try
            cn.Open()
            Using cn
                da = New OleDb.OleDbDataAdapter(sql, cn)
                da.Fill(ds)
                cb = New OleDb.OleDbCommandBuilder(da)
                row = ds.Tables(0).NewRow
                row.Item("WGGGuid") = oW2GG._INSERTGuid
                row.Item("WGGMontageauftragsnummer") = oW2GG._INSERTMontageauftragsnummer
                row.Item("Id") = oW2GG.Id
                row.Item("FkAnlagenNr") = oW2GG.fkAnlagenNr
                ' FkEbeneId is the one column this row has beyond the column set of the Ebene
                ' staging row.
                row.Item("FkEbeneId") = oW2GG.fkEbeneId
                row.Item("Bezeichnung") = oW2GG.Bezeichnung
                ds.Tables(0).Rows.Add(row)

                da.Update(ds)
            End Using
        Catch exp As Exception
            MessageBox.Show("Fehler beim Einfügen von WartungsgerätedatengruppenINSERT-Datensätzen (Wv2). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores one field-change record; AnlagenNr, WAUMontageauftragsnummer and FieldId are the
    ''' columns that deleteW2AnlagenUPDATE filters on.
    ''' </summary>
    Public Shared Function insertW2AnlagenUPDATE(ByVal sAnlagenNr As String, ByRef oW2AU As cls_W2AnlagenUpdate) As Boolean
        insertW2AnlagenUPDATE = True
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sql As String = "SELECT TOP 1 WartungsAnlagenUPDATE.* FROM WartungsAnlagenUPDATE"
        Dim cb As OleDb.OleDbCommandBuilder
        Dim row As System.Data.DataRow

        Try
            cn.Open()
            Using cn
                da = New OleDb.OleDbDataAdapter(sql, cn)
                da.Fill(ds)
                cb = New OleDb.OleDbCommandBuilder(da)
                row = ds.Tables(0).NewRow
                ' The GUID and Montageauftragsnummer go into WAU-prefixed columns, just as the
                ' staging tables above use WGE and WGG prefixes.
                row.Item("WAUGUID") = oW2AU.GUID
                row.Item("WAUMontageauftragsnummer") = oW2AU.Montageauftragsnummer
                row.Item("AnlagenNr") = oW2AU.AnlagenNr
                row.Item("FieldId") = oW2AU.FieldId
                row.Item("FieldName") = oW2AU.FieldName
                row.Item("FieldVal") = oW2AU.FieldVal
                row.Item("FieldParam1") = oW2AU.FieldParam1
                row.Item("FieldParam2") = oW2AU.FieldParam2
                row.Item("FieldParam3") = oW2AU.FieldParam3
                row.Item("FieldParam4") = oW2AU.FieldParam4
                row.Item("FieldParam5") = oW2AU.FieldParam5
                row.Item("GeaendertVon") = oW2AU.GeaendertVon
                row.Item("GeaendertAm") = oW2AU.GeaendertAm
                ds.Tables(0).Rows.Add(row)

                da.Update(ds)
            End Using
        Catch exp As Exception
            MessageBox.Show("Fehler beim Einfügen von WartungsanlagedatenUPDATE-Datensätzen (Wv2). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the Ebene staging rows whose WGEGuid equals the argument; the result is True
    ''' whenever the statement runs, even if no row matched, because the affected-row count is not
    ''' checked.
    ''' </summary>
    Public Shared Function deleteW2GeräteEbeneINSERT(ByVal sWGEGuid As String) As Boolean
        deleteW2GeräteEbeneINSERT = True

        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim cmd As OleDb.OleDbCommand

        Dim sql As String = "DELETE FROM WartungsGeraeteEbenenINSERT "
        sql &= "WHERE WartungsGeraeteEbenenINSERT.WGEGuid = ?"
        cmd = New OleDb.OleDbCommand(sql, cn)
        ' OleDb binds ? marks by position, not by the parameter name; a Nothing argument becomes
        ' an empty string, so it deletes only rows whose WGEGuid is exactly empty.
        cmd.Parameters.AddWithValue("@WGEGuid", If(sWGEGuid, ""))

        Try
            cn.Open()
            Using cn
                cmd.ExecuteNonQuery()
            End Using
        Catch exp As Exception
            deleteW2GeräteEbeneINSERT = False
            MessageBox.Show("Fehler beim Löschen des W2-Gerätedatenebenen-INSERT-Datensatzes: " & exp.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Overload that removes every Ebene staging row matching both FkAnlagenNr and
    ''' WGEMontageauftragsnummer.
    ''' </summary>
    Public Shared Function deleteW2GeräteEbeneINSERT(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As Boolean
        deleteW2GeräteEbeneINSERT = True

        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim cmd As OleDb.OleDbCommand

        Dim sql As String = "DELETE FROM WartungsGeraeteEbenenINSERT "
        sql &= "WHERE WartungsGeraeteEbenenINSERT.FkAnlagenNr = ? AND WartungsGeraeteEbenenINSERT.WGEMontageauftragsnummer = ?"
        cmd = New OleDb.OleDbCommand(sql, cn)
        ' Parameters must be added in the order of the ? marks; swapping these two lines would
        ' compare sAnlagenNr against WGEMontageauftragsnummer.
        cmd.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
        cmd.Parameters.AddWithValue("@WGEMontageauftragsnummer", If(sMontageauftragsnummer, ""))

        Try
            cn.Open()
            Using cn
                cmd.ExecuteNonQuery()
            End Using
        Catch exp As Exception
            deleteW2GeräteEbeneINSERT = False
            MessageBox.Show("Fehler beim Löschen des W2-Gerätedatenebenen-INSERT-Datensatzes: " & exp.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Deletes the group staging rows whose WGGGuid equals the argument; zero matched rows still
    ''' yields True.
    ''' </summary>
    Public Shared Function deleteW2GeräteGruppeINSERT(ByVal sWGGGuid As String) As Boolean
        deleteW2GeräteGruppeINSERT = True

        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim cmd As OleDb.OleDbCommand

        Dim sql As String = "DELETE FROM WartungsGeraeteGruppenINSERT "
        sql &= "WHERE WartungsGeraeteGruppenINSERT.WGGGuid = ?"
        cmd = New OleDb.OleDbCommand(sql, cn)
        ' A Nothing GUID is sent as an empty string, matching only rows with an empty WGGGuid.
        cmd.Parameters.AddWithValue("@WGGGuid", If(sWGGGuid, ""))

        Try
            cn.Open()
            Using cn
                cmd.ExecuteNonQuery()
            End Using
        Catch exp As Exception
            deleteW2GeräteGruppeINSERT = False
            MessageBox.Show("Fehler beim Löschen des W2-Gerätedatengruppen-INSERT-Datensatzes: " & exp.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Overload that removes every group staging row matching both FkAnlagenNr and
    ''' WGGMontageauftragsnummer.
    ''' </summary>
    Public Shared Function deleteW2GeräteGruppeINSERT(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As Boolean
        deleteW2GeräteGruppeINSERT = True

        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim cmd As OleDb.OleDbCommand

        Dim sql As String = "DELETE FROM WartungsGeraeteGruppenINSERT "
        sql &= "WHERE WartungsGeraeteGruppenINSERT.FkAnlagenNr = ? AND WartungsGeraeteGruppenINSERT.WGGMontageauftragsnummer = ?"
        cmd = New OleDb.OleDbCommand(sql, cn)
        ' Added in the same order as the two ? marks in the WHERE clause, as positional binding
        ' requires.
        cmd.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
        cmd.Parameters.AddWithValue("@WGGMontageauftragsnummer", If(sMontageauftragsnummer, ""))

        Try
            cn.Open()
            Using cn
                cmd.ExecuteNonQuery()
            End Using
        Catch exp As Exception
            deleteW2GeräteGruppeINSERT = False
            MessageBox.Show("Fehler beim Löschen des W2-Gerätedatengruppen-INSERT-Datensatzes: " & exp.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Deletes change records for one AnlagenNr and WAUMontageauftragsnummer pair; an iArt above
    ''' zero narrows this to one FieldId, while 0 or a negative value removes every field of that
    ''' pair.
    ''' </summary>
    Public Shared Function deleteW2AnlagenUPDATE(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String, ByVal iArt As Integer) As Boolean
        deleteW2AnlagenUPDATE = True

        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim cmd As OleDb.OleDbCommand

        Dim sql As String = "DELETE FROM WartungsAnlagenUPDATE "
        sql &= "WHERE WartungsAnlagenUPDATE.AnlagenNr = ? AND WartungsAnlagenUPDATE.WAUMontageauftragsnummer = ?"
        ' The FieldId is appended as literal text after both ? marks, so the parameter positions
        ' stay unchanged. Example: iArt = 4 appends " AND WartungsAnlagenUPDATE.FieldId = 4".
        If iArt > 0 Then sql &= " AND WartungsAnlagenUPDATE.FieldId = " & iArt.ToString
        cmd = New OleDb.OleDbCommand(sql, cn)
        ' Positional order matches the WHERE clause: AnlagenNr first, then
        ' WAUMontageauftragsnummer; Nothing becomes an empty string.
        cmd.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        cmd.Parameters.AddWithValue("@WAUMontageauftragsnummer", If(sMontageauftragsnummer, ""))

        Try
            cn.Open()
            Using cn
                cmd.ExecuteNonQuery()
            End Using
        Catch exp As Exception
            deleteW2AnlagenUPDATE = False
            MessageBox.Show("Fehler beim Löschen des W2-Gerätedatenebenen-INSERT-Datensatzes: " & exp.ToString)
        End Try
    End Function

End Class
