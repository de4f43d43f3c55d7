' Swaps the keys of two position rows in the MontAuftragPos table, and reads, inserts, updates and
' deletes rows of the MontAuftragPosLager table. Each data method opens its own Jet OLE DB
' connection to a file under Path2App_Data and picks that file from iMontageauftragsART and
' iHistoryDaten in the same way, so calls meant to work on the same data must pass the same pair.
' getPosKey builds a padded key from a number and a position, and the swap uses it as a temporary
' key. Errors are not thrown to callers: they are shown in a message box and reported as a False
' result, or as a list holding whatever was read before the failure.
Imports System.Data.OleDb

Partial Public Class clsFunctions

    ''' <summary>
    ''' Exchanges PosKey and PosNr between the rows of Pos1 and Pos2 in three writes. First Pos1's
    ''' row is parked under a temporary key, then Pos2's row takes Pos1's key and number, and
    ''' finally the parked row takes Pos2's key and number. CheckDate is set to now on each changed
    ''' row. Returns True only if all three writes happen; a stop part way leaves the earlier writes
    ''' in the database, e.g. after the first step alone Pos1's row stays under the temporary key
    ''' with PosNr "999".
    ''' </summary>
    Public Shared Function changeAuftragPositionen(ByVal Pos1 As cls_Position, ByVal Pos2 As cls_Position, _
                                                   ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim bSuccess As Boolean = False
        ' The history flag switches the default file first, but kinds 3 and 4 then overwrite it
        ' with their own file, e.g. kind 4 with iHistoryDaten 1 ends at
        ' FileNamebnMOBAufmasseHistory. Any other kind keeps the first choice, and only the value
        ' 1 counts as history.
        Dim strDBFileName As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strDBFileName = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            strDBFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strDBFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBAufmasseHistory
            End If
        End If

        ' msg both feeds the error text and gates the later blocks, which compare it by exact
        ' string; changing its wording in one place stops the following steps from running.
        Dim msg As String = "0 von 3 Updates durchgeführt"
        ' The temporary key is Pos1.PosProj padded to 15 characters plus "999", e.g. "4711"
        ' becomes "4711", 11 spaces and "999". This call sits outside any Try, so a Nothing
        ' PosProj makes getPosKey throw straight to the caller.
        Dim tempKey As String = getPosKey(Pos1.PosProj, 999)

        ' The three blocks run one after another even if an earlier block failed, but each block
        ' writes only when the step before it was written.
        Try
            ' Each of the three blocks opens a fresh connection to the same file, so every write
            ' is committed on its own before the next block starts.
            Dim OleDbConnection1 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
            ' Create a DataSet.
            Dim myDataSet As New DataSet
            Dim myOleDbDataAdapter As OleDbDataAdapter
            Dim strSQL As String = "SELECT MontAuftragPos.* FROM MontAuftragPos WHERE MontAuftragPos.PosKey = ?"
            ' The connection is opened before entering Using; the Using still disposes it when the
            ' block ends, and an Open failure is caught by the surrounding Try.
            OleDbConnection1.Open()
            Using OleDbConnection1
                myOleDbDataAdapter = New OleDbDataAdapter(strSQL, OleDbConnection1)
                ' A Nothing key is sent as an empty string, so the select then looks for rows with
                ' an empty PosKey instead of failing.
                myOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(Pos1.PosKey, String.Empty))
                myOleDbDataAdapter.Fill(myDataSet)
                ' The builder derives the UPDATE statement from the adapter's SELECT, which the
                ' Update call below relies on; it has to exist before Update runs.
                Dim customCmdBuilder As New OleDbCommandBuilder(myOleDbDataAdapter) ' Command builder handles the update of the table.
                ' The row is changed only when exactly one row matches; zero or several matches
                ' leave msg unchanged, which in turn keeps blocks two and three from writing.
                If myDataSet.Tables(0).Rows.Count = 1 Then
                    ' Lese Record-Daten aus DB:
                    myDataSet.Tables(0).Rows(0).Item("PosKey") = tempKey
                    myDataSet.Tables(0).Rows(0).Item("PosNr") = "999"
                    myDataSet.Tables(0).Rows(0).Item("CheckDate") = Date.Now()
                    ' Update writes only rows whose state changed, here the single modified row;
                    ' msg advances only after Update returns without an exception.
                    myOleDbDataAdapter.Update(myDataSet) ' Daten in Datenbank speichern:
                    msg = "1 von 3 Updates durchgeführt"
                End If
                myOleDbDataAdapter = Nothing
                OleDbConnection1.Close()
            End Using
        Catch exp As Exception
            ' After an error the method carries on with the next block; msg still names the last
            ' completed step, so that block's condition fails and no further write occurs.
            Windows.Forms.MessageBox.Show("Fehler beim Tauschen zweier Positionen (Info: " & msg & "). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
            bSuccess = False
        End Try

        Try
            Dim OleDbConnection1 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
            ' Create a DataSet.
            Dim myDataSet As New DataSet
            OleDbConnection1.Open()
            Dim myOleDbDataAdapter As OleDbDataAdapter
            Using OleDbConnection1
                Dim strSQL As String = "SELECT MontAuftragPos.* FROM MontAuftragPos WHERE MontAuftragPos.PosKey = ?"
                myOleDbDataAdapter = New OleDbDataAdapter(strSQL, OleDbConnection1)
                myOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(Pos2.PosKey, String.Empty))
                myOleDbDataAdapter.Fill(myDataSet)
                Dim customCmdBuilder As New OleDbCommandBuilder(myOleDbDataAdapter) ' Command builder handles the update of the table.
                ' Pos2's row now takes Pos1's key and number, which step one left unused by moving
                ' Pos1's row to the temporary key.
                If myDataSet.Tables(0).Rows.Count = 1 AndAlso msg = "1 von 3 Updates durchgeführt" Then
                    ' Lese Record-Daten aus DB:
                    myDataSet.Tables(0).Rows(0).Item("PosKey") = Pos1.PosKey
                    myDataSet.Tables(0).Rows(0).Item("PosNr") = Pos1.PosNr
                    myDataSet.Tables(0).Rows(0).Item("CheckDate") = Date.Now()
                    myOleDbDataAdapter.Update(myDataSet) ' Daten in Datenbank speichern:
                    msg = "2 von 3 Updates durchgeführt"
                End If
                myOleDbDataAdapter = Nothing
                OleDbConnection1.Close()
            End Using
        Catch exp As Exception
            Windows.Forms.MessageBox.Show("Fehler beim Tauschen zweier Positionen (Info: " & msg & "). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
            bSuccess = False
        End Try

        Try
            Dim OleDbConnection1 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
            ' Create a DataSet.
            Dim myDataSet As New DataSet
            OleDbConnection1.Open()
            Dim myOleDbDataAdapter As OleDbDataAdapter
            Using OleDbConnection1
                Dim strSQL As String = "SELECT MontAuftragPos.* FROM MontAuftragPos WHERE MontAuftragPos.PosKey = ?"
                myOleDbDataAdapter = New OleDbDataAdapter(strSQL, OleDbConnection1)
                ' tempKey comes from getPosKey and so is never Nothing here; the If only keeps the
                ' pattern of the other selects.
                myOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(tempKey, String.Empty))
                myOleDbDataAdapter.Fill(myDataSet)
                Dim customCmdBuilder As New OleDbCommandBuilder(myOleDbDataAdapter) ' Command builder handles the update of the table.
                ' The parked row is found by the temporary key, not by Pos1.PosKey, which now
                ' belongs to Pos2's row. If another row already carried the temporary key, two
                ' rows match and nothing is written.
                If myDataSet.Tables(0).Rows.Count = 1 AndAlso msg = "2 von 3 Updates durchgeführt" Then
                    ' Lese Record-Daten aus DB:
                    myDataSet.Tables(0).Rows(0).Item("PosKey") = Pos2.PosKey
                    myDataSet.Tables(0).Rows(0).Item("PosNr") = Pos2.PosNr
                    myDataSet.Tables(0).Rows(0).Item("CheckDate") = Date.Now()
                    myOleDbDataAdapter.Update(myDataSet) ' Daten in Datenbank speichern:
                    msg = "3 von 3 Updates durchgeführt"
                    ' bSuccess becomes True only here, so any earlier stop, with or without an
                    ' exception, returns False.
                    bSuccess = True
                End If
                myOleDbDataAdapter = Nothing
                OleDbConnection1.Close()
            End Using
            ' This message covers stops without an exception, e.g. a position key that matched no
            ' row; msg tells how many of the three writes were made.
            If Not bSuccess Then
                Windows.Forms.MessageBox.Show("Tauschen zweier Positionen war nicht erfolgreich (Info: " & msg & ").", "Fehler beim Schreiben in DB", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
            End If
        Catch exp As Exception
            Windows.Forms.MessageBox.Show("Fehler beim Tauschen zweier Positionen (Info: " & msg & "). Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
            bSuccess = False
        End Try

        Return bSuccess
    End Function


#Region "Datenzugriff für Lagerwirksamkeitsinfos der Auftrags-POSITIONEN"

    ''' <summary>
    ''' Pads sMontageauftragsnummer with spaces to at least 15 characters and appends sPos. For
    ''' example "12345" and "7" give "12345", 10 spaces and "7", 16 characters in all. A number that
    ''' is already 15 or more characters long gets no padding, and a Nothing number throws when its
    ''' Length is read.
    ''' </summary>
    Public Shared Function getPosKey(ByVal sMontageauftragsnummer As String, ByVal sPos As String) As String
        getPosKey = sMontageauftragsnummer
        ' One space is added per pass until the length reaches 15; longer input is never
        ' shortened.
        While getPosKey.Length < 15
            getPosKey = getPosKey & " "
        End While
        getPosKey = getPosKey & sPos
    End Function

    ''' <summary>
    ''' Holt sich die Lagerinfos für eine Position auf Grundlage des PosKey (= ProjekNr + PosNr)
    ''' </summary>
    Public Shared Function getAuftragPositionLagerinfos(ByVal sPosKey As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As List(Of cls_PositionLager)
        ' Returns every MontAuftragPosLager row whose fk_PosKey equals sPosKey, in ascending ID
        ' order, from the file chosen by kind and history flag. An empty list means either no rows
        ' or an error that has already been shown.
        Dim myPositionenLagerList As New List(Of cls_PositionLager)
        Dim strDBFileName As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strDBFileName = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            strDBFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strDBFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim ConnI As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
        Dim CmdI As New OleDbCommand("SELECT MontAuftragPosLager.* FROM MontAuftragPosLager WHERE MontAuftragPosLager.fk_PosKey = ? ORDER BY MontAuftragPosLager.ID ASC", ConnI)
        ' A Nothing key becomes an empty string, which matches rows with an empty fk_PosKey.
        CmdI.Parameters.AddWithValue("?", If(sPosKey, String.Empty))
        Dim iReaderI As OleDbDataReader
        Try
            ConnI.Open()
            Using ConnI
                iReaderI = CmdI.ExecuteReader()
                ' With no rows the loop is skipped and the empty list is returned.
                If iReaderI.HasRows Then
                    Do While iReaderI.Read()
                        Dim oPosLager As New cls_PositionLager
                        ' Null columns are skipped and keep the defaults of cls_PositionLager.
                        ' TryParse writes the parsed value into the field, or 0 when the text does
                        ' not parse under the current culture, e.g. a BuchungsMenge text in
                        ' another number format.
                        If iReaderI("ID") IsNot DBNull.Value Then Integer.TryParse(iReaderI("ID").ToString, oPosLager.ID)
                        If iReaderI("fk_PosKey") IsNot DBNull.Value Then oPosLager.fk_PosKey = iReaderI("fk_PosKey").ToString
                        If iReaderI("PosProj") IsNot DBNull.Value Then oPosLager.PosProj = iReaderI("PosProj").ToString
                        If iReaderI("BuchungsArt") IsNot DBNull.Value Then Integer.TryParse(iReaderI("BuchungsArt").ToString, oPosLager.BuchungsArt)
                        If iReaderI("BuchungsMenge") IsNot DBNull.Value Then Double.TryParse(iReaderI("BuchungsMenge").ToString, oPosLager.BuchungsMenge)
                        If iReaderI("BstLagerProjektBeleg") IsNot DBNull.Value Then oPosLager.BstLagerProjektBeleg = iReaderI("BstLagerProjektBeleg").ToString
                        If iReaderI("BstLagerBuchungID") IsNot DBNull.Value Then Integer.TryParse(iReaderI("BstLagerBuchungID").ToString, oPosLager.BstLagerBuchungID)
                        If iReaderI("BstLagerBuchungUebertragen") IsNot DBNull.Value Then Integer.TryParse(iReaderI("BstLagerBuchungUebertragen").ToString, oPosLager.BstLagerBuchungUebertragen)
                        If iReaderI("Bemerkung") IsNot DBNull.Value Then oPosLager.Bemerkung = iReaderI("Bemerkung").ToString
                        ' Each row becomes its own cls_PositionLager, so list order follows the
                        ' ORDER BY on ID.
                        myPositionenLagerList.Add(oPosLager)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' The list keeps the rows read before the failure and is still returned after this
            ' message.
            Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Positions-Lagerbuchungen des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try
        Return myPositionenLagerList
    End Function

    ''' <summary>
    ''' Uses the same mapping as getAuftragPositionLagerinfos but selects by PosProj, so it returns
    ''' the stock rows of every position of one order number at once.
    ''' </summary>
    Public Shared Function getAuftragPositionenLagerinfos(ByVal sAuftrNr As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As List(Of cls_PositionLager)
        Dim myPositionenLagerList As New List(Of cls_PositionLager)
        Dim strDBFileName As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strDBFileName = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            strDBFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strDBFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim ConnP As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
        ' A Nothing order number becomes an empty string, which matches rows with an empty
        ' PosProj.
        Dim CmdP As New OleDbCommand("SELECT MontAuftragPosLager.* FROM MontAuftragPosLager WHERE MontAuftragPosLager.PosProj = ? ORDER BY MontAuftragPosLager.ID ASC", ConnP)
        CmdP.Parameters.AddWithValue("?", If(sAuftrNr, String.Empty))
        Dim PReader As OleDbDataReader
        Try
            ConnP.Open()
            Using ConnP
                PReader = CmdP.ExecuteReader()
                If PReader.HasRows Then
                    Do While PReader.Read()
                        Dim oPosLager As New cls_PositionLager
                        If PReader("ID") IsNot DBNull.Value Then Integer.TryParse(PReader("ID").ToString, oPosLager.ID)
                        If PReader("fk_PosKey") IsNot DBNull.Value Then oPosLager.fk_PosKey = PReader("fk_PosKey").ToString
                        If PReader("PosProj") IsNot DBNull.Value Then oPosLager.PosProj = PReader("PosProj").ToString
                        If PReader("BuchungsArt") IsNot DBNull.Value Then Integer.TryParse(PReader("BuchungsArt").ToString, oPosLager.BuchungsArt)
                        If PReader("BuchungsMenge") IsNot DBNull.Value Then Double.TryParse(PReader("BuchungsMenge").ToString, oPosLager.BuchungsMenge)
                        If PReader("BstLagerProjektBeleg") IsNot DBNull.Value Then oPosLager.BstLagerProjektBeleg = PReader("BstLagerProjektBeleg").ToString
                        If PReader("BstLagerBuchungID") IsNot DBNull.Value Then Integer.TryParse(PReader("BstLagerBuchungID").ToString, oPosLager.BstLagerBuchungID)
                        If PReader("BstLagerBuchungUebertragen") IsNot DBNull.Value Then Integer.TryParse(PReader("BstLagerBuchungUebertragen").ToString, oPosLager.BstLagerBuchungUebertragen)
                        If PReader("Bemerkung") IsNot DBNull.Value Then oPosLager.Bemerkung = PReader("Bemerkung").ToString
                        myPositionenLagerList.Add(oPosLager)
                    Loop
                End If
            End Using
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Positions-Lagerbuchungen des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try
        ' As with the single-position read, an error still returns the rows read up to that point.
        Return myPositionenLagerList
    End Function


    ''' <summary>
    ''' Legt einen neuen Lagerinfo-Datensatz mit den übergebenen Daten an.
    ''' </summary>
    Public Shared Function insertAuftragPositionLagerinfo(ByVal newPosLager As cls_PositionLager, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        ' Inserts one MontAuftragPosLager row from the fields of newPosLager; its ID is not copied
        ' into the row. Returns True unless an exception was caught and shown.
        Dim bSuccess As Boolean = True

        Dim strDBFileName As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strDBFileName = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            strDBFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strDBFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim oleConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
        Dim ds As New DataSet
        Dim dbAdapter As OleDbDataAdapter
        ' TOP 1 only serves to give the DataSet the table's columns for NewRow and for the command
        ' builder; an empty table still yields the schema, so inserting into it works too.
        Dim strSQL As String = "SELECT TOP 1 MontAuftragPosLager.* FROM MontAuftragPosLager"
        Try
            oleConn.Open()
            Using oleConn
                dbAdapter = New OleDbDataAdapter(strSQL, oleConn)
                dbAdapter.Fill(ds)
                ' The builder derives the INSERT statement that Update uses for the added row.
                Dim ocb As New OleDbCommandBuilder(dbAdapter) ' Command builder handles the update of the table.
                Dim newRow As DataRow = ds.Tables(0).NewRow
                newRow("fk_PosKey") = newPosLager.fk_PosKey
                newRow("PosProj") = newPosLager.PosProj
                newRow("BuchungsArt") = newPosLager.BuchungsArt
                newRow("BuchungsMenge") = newPosLager.BuchungsMenge
                newRow("BstLagerProjektBeleg") = newPosLager.BstLagerProjektBeleg
                newRow("BstLagerBuchungID") = newPosLager.BstLagerBuchungID
                newRow("BstLagerBuchungUebertragen") = newPosLager.BstLagerBuchungUebertragen
                newRow("Bemerkung") = newPosLager.Bemerkung
                ds.Tables(0).Rows.Add(newRow)
                ' Only the new row is in the Added state, so Update inserts it and leaves any
                ' fetched row unchanged.
                dbAdapter.Update(ds) ' Daten in Datenbank speichern:
            End Using
        Catch exp As Exception
            ' A failed insert, e.g. a value the column type rejects, is shown here and makes the
            ' method return False.
            Windows.Forms.MessageBox.Show("Fehler beim Einfügen einer Positions-Lagerinfo. Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
            bSuccess = False
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' Overwrites every data column of the row whose ID equals updPosLager.ID, leaving ID itself
    ''' unchanged. Returns False when an exception occurs, including when no row has that ID,
    ''' because Rows(0) then throws.
    ''' </summary>
    Public Shared Function updateAuftragPositionLagerinfo(ByVal updPosLager As cls_PositionLager, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim bSuccess As Boolean = True

        Dim strDBFileName As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strDBFileName = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            strDBFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strDBFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim oleConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
        Dim ds As New DataSet
        Dim dbAdapter As OleDbDataAdapter
        ' ID is an Integer, so the concatenated SQL text holds only digits and an optional minus
        ' sign.
        Dim strSQL As String = "SELECT TOP 1 MontAuftragPosLager.* FROM MontAuftragPosLager WHERE MontAuftragPosLager.ID = " & updPosLager.ID.ToString
        Try
            oleConn.Open()
            Using oleConn
                dbAdapter = New OleDbDataAdapter(strSQL, oleConn)
                dbAdapter.Fill(ds)
                Dim ocb As New OleDbCommandBuilder(dbAdapter) ' Command builder handles the update of the table.
                ' Every column is assigned, so callers must pass a fully filled object; an empty
                ' field overwrites the stored value.
                ds.Tables(0).Rows(0).Item("fk_PosKey") = updPosLager.fk_PosKey
                ds.Tables(0).Rows(0).Item("PosProj") = updPosLager.PosProj
                ds.Tables(0).Rows(0).Item("BuchungsArt") = updPosLager.BuchungsArt
                ds.Tables(0).Rows(0).Item("BuchungsMenge") = updPosLager.BuchungsMenge
                ds.Tables(0).Rows(0).Item("BstLagerProjektBeleg") = updPosLager.BstLagerProjektBeleg
                ds.Tables(0).Rows(0).Item("BstLagerBuchungID") = updPosLager.BstLagerBuchungID
                ds.Tables(0).Rows(0).Item("BstLagerBuchungUebertragen") = updPosLager.BstLagerBuchungUebertragen
                ds.Tables(0).Rows(0).Item("Bemerkung") = updPosLager.Bemerkung
                ' The modified row is written through the UPDATE statement the builder derived.
                dbAdapter.Update(ds) ' Daten in Datenbank speichern:
            End Using
        Catch exp As Exception
            Windows.Forms.MessageBox.Show("Fehler beim Update einer Positions-Lagerbuchung. Systemmeldung: " & exp.ToString, "Fehler beim Schreiben in DB", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
            bSuccess = False
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' Deletes the row with the given ID. Returns True even when no row matched, because the
    ''' affected-row count from ExecuteNonQuery is ignored.
    ''' </summary>
    Public Shared Function deleteAuftragPositionLagerinfo(ByVal ID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim bSuccess As Boolean = True

        Dim strDBFileName As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strDBFileName = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            strDBFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strDBFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim oleConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
        Try
            ' ID is an Integer, so only its digit text goes into the statement.
            Dim sSQL As String = "DELETE FROM MontAuftragPosLager WHERE MontAuftragPosLager.ID=" & ID.ToString
            oleConn.Open()
            Using oleConn
                Dim oleComm As OleDbCommand = New OleDbCommand(sSQL, oleConn)
                oleComm.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Shows the full exception text and makes the method return False.
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            bSuccess = False
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' Deletes every stock row of one position, matched by fk_PosKey. Returns True even when zero
    ''' rows were deleted, and False only after an exception.
    ''' </summary>
    Public Shared Function deleteAuftragPositionLagerinfos(ByVal sPosKey As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim bSuccess As Boolean = True

        Dim strDBFileName As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strDBFileName = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            strDBFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strDBFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim oleConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
        Try
            Dim sSQL As String = "DELETE FROM MontAuftragPosLager WHERE MontAuftragPosLager.fk_PosKey=?"
            oleConn.Open()
            Using oleConn
                Dim oleComm As OleDbCommand = New OleDbCommand(sSQL, oleConn)
                ' A Nothing key becomes an empty string, so rows with an empty fk_PosKey would be
                ' deleted.
                oleComm.Parameters.AddWithValue("?", If(sPosKey, String.Empty))
                oleComm.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            bSuccess = False
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' Deletes every stock row of one order, matched by PosProj, the same set that
    ''' getAuftragPositionenLagerinfos reads. Returns True even when nothing matched.
    ''' </summary>
    Public Shared Function deleteAuftragPositionenLagerinfos(ByVal sProjNr As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim bSuccess As Boolean = True

        Dim strDBFileName As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            strDBFileName = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            strDBFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            strDBFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                strDBFileName = FileNamebnMOBAufmasseHistory
            End If
        End If

        Dim oleConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strDBFileName)
        Try
            Dim sSQL As String = "DELETE FROM MontAuftragPosLager WHERE MontAuftragPosLager.PosProj=?"
            oleConn.Open()
            Using oleConn
                Dim oleComm As OleDbCommand = New OleDbCommand(sSQL, oleConn)
                ' A Nothing order number becomes an empty string, so rows with an empty PosProj
                ' would be deleted.
                oleComm.Parameters.AddWithValue("?", If(sProjNr, String.Empty))
                oleComm.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            bSuccess = False
        End Try
        Return bSuccess
    End Function
#End Region

#Region "SystemInfo DATA"
#End Region
End Class
