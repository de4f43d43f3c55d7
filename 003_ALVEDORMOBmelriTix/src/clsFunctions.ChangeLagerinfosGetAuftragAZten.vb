' Reads and rewrites data in one of several Jet database files under Path2App_Data. Each method
' picks the file from an order type and a history flag, using the same branch. The swap method
' moves stock rows between two order items by rewriting fk_PosKey in MontAuftragPosLager, in three
' separate updates that must run in the given order. The two getAuftragAZten overloads read
' working-time rows from MontAuftragAZt, one by order number through a join on MontAuftrag and one
' by the order's ID, and map each row column by column into a cls_Arbeitszeit. Errors are shown to
' the user in a message box rather than thrown, so callers learn of a failure only through a False
' result or a shorter list.
Imports ALVEDOR.MOB.melriTix.clsErrorTexts
Imports ALVEDOR.MOB.melriTix.clsMOB
Imports System.Data.OleDb
Imports System.Text.Encoding

Partial Public Class clsFunctions

    ''' <summary>
    ''' Swaps the stock rows of two order items by rewriting fk_PosKey in MontAuftragPosLager in
    ''' three steps through a parking key. First, Pos1's rows move to the parking key. Next, Pos2's
    ''' rows move to Pos1's key. Last, the parked rows move to Pos2's key. The order is required:
    ''' moving Pos2 onto Pos1 first would put both sets of rows under one key, with nothing left to
    ''' tell them apart. Returns True only when all three statements ran without an exception;
    ''' a failed step ends the swap before the next one runs.
    ''' </summary>
    Public Shared Function changeAuftragPositionenLagerinfos(ByVal Pos1 As cls_Position, ByVal Pos2 As cls_Position, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        Dim blnTauschOK As Boolean = False
        ' Picks the database file. The default is the orders file, or its history file when
        ' iHistoryDaten is exactly 1; order types 3 and 4 then replace it with their own file.
        ' Example: type 4 with history 1 ends at FileNamebnMOBAufmasseHistory, while type 1, 2 or
        ' any other value with history 0 stays at FileNamebnMOBAuftraege.
        Dim sFile As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sFile = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            sFile = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sFile = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sFile = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sFile = FileNamebnMOBAufmasseHistory
        End If

        ' Progress text shown in every error message and updated after each finished step. A
        ' message reading 1 von 3 tells the user the first update ran and Pos1's rows sit under
        ' the parking key.
        Dim sInfo As String = "0 von 3 Updates durchgeführt"

        ' Parking key built from Pos1's project with the fixed argument 999. Step three moves
        ' every row carrying this key to Pos2, so no other rows in the table may already use it,
        ' or they would be moved along.
        Dim sPos2_PosKey_temp As String = getPosKey(Pos1.PosProj, 999) 'Dummy zum Zwischenspeichern

        'Zwischenspeichern
        Try
            Dim DBConn As OleDbConnection
            Dim DBCmd As OleDbCommand
            Dim sCmd As String

            ' Each step opens its own connection and has its own Catch, with no transaction around
            ' the three. A failed step returns False before the next one runs, and rows already
            ' moved stay moved.
            DBConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)

            ' OLE DB binds the ? placeholders by position, not by the @ names. The first value
            ' added is therefore the key written and the second the key matched, in all three
            ' steps.
            sCmd = "UPDATE MontAuftragPosLager SET MontAuftragPosLager.fk_PosKey = ? WHERE MontAuftragPosLager.fk_PosKey = ?"

            'Die Daten in die Verbindung abschicken
            DBConn.Open()
            Using DBConn
                DBCmd = New OleDbCommand(sCmd, DBConn)
                ' A Nothing key is sent as an empty string, which matches rows whose fk_PosKey is
                ' empty text but not rows where it is NULL.
                DBCmd.Parameters.AddWithValue("@PosKeyNeu", If(sPos2_PosKey_temp, String.Empty))
                DBCmd.Parameters.AddWithValue("@PosKeyAlt", If(Pos1.PosKey, String.Empty))
                ' The number of changed rows is not checked, so a key with no stock rows still
                ' counts as a successful step.
                DBCmd.ExecuteNonQuery()
                sInfo = "1 von 3 Updates durchgeführt"
            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Tauschen zweier Positionen-Lagerinfos (Info: " & sInfo & "). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            blnTauschOK = False
            ' Returning here skips steps two and three, so Pos2's rows are never touched.
            Return False
        End Try
        'Die Lagerinfos vom Lager2 ins Lager1 schreiben 
        Try
            Dim DBConn As OleDbConnection
            Dim DBCmd As OleDbCommand
            Dim sCmd As String

            DBConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)

            'Die Daten in die Verbindung abschicken
            DBConn.Open()
            Using DBConn
                sCmd = "UPDATE MontAuftragPosLager SET MontAuftragPosLager.fk_PosKey = ? WHERE MontAuftragPosLager.fk_PosKey = ?"
                DBCmd = New OleDbCommand(sCmd, DBConn)
                ' Worked example with Pos1 key A, Pos2 key B and parking key T: step one moved A
                ' rows to T, this step moves B rows to A, and step three moves T rows to B. If
                ' both positions share one key, step one parks all rows, this step finds none, and
                ' step three returns them all to that key, leaving the table as it was.
                DBCmd.Parameters.AddWithValue("@PosKeyNeu", If(Pos1.PosKey, String.Empty))
                DBCmd.Parameters.AddWithValue("@PosKeyAlt", If(Pos2.PosKey, String.Empty))
                DBCmd.ExecuteNonQuery()
                sInfo = "2 von 3 Updates durchgeführt"
            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim Tauschen zweier Positionen-Lagerinfos (Info: " & sInfo & "). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            blnTauschOK = False
            ' A failure here leaves Pos1's original rows under the parking key and Pos2's rows
            ' where they were, and the message reports 1 von 3.
            Return False
        End Try
        'Die Lagerinfos vom Lager1 ins Lager2 schreiben
        Try
            Dim DBConn As OleDbConnection
            Dim DBCmd As OleDbCommand
            Dim sCmd As String

            DBConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)

            'Die Daten in die Verbindung abschicken
            DBConn.Open()
            Using DBConn
                sCmd = "UPDATE MontAuftragPosLager SET MontAuftragPosLager.fk_PosKey = ? WHERE MontAuftragPosLager.fk_PosKey = ?"
                DBCmd = New OleDbCommand(sCmd, DBConn)
                ' The values follow the SQL order: Pos2's key is written and the parking key is
                ' matched.
                DBCmd.Parameters.AddWithValue("@PosKeyNeu", If(Pos2.PosKey, String.Empty))
                DBCmd.Parameters.AddWithValue("@PosKeyAlt", If(sPos2_PosKey_temp, String.Empty))
                DBCmd.ExecuteNonQuery()
                sInfo = "3 von 3 Updates durchgeführt"
                ' Set only after the third update returned, so reaching here means all three
                ' statements ran.
                blnTauschOK = True
            End Using
            If Not blnTauschOK Then MessageBox.Show("Tauschen zweier Positionen-Lagerinfos war nicht erfolgreich (Info: " & sInfo & ").", "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            MessageBox.Show("Fehler beim Tauschen zweier Positionen-Lagerinfos (Info: " & sInfo & "). Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' By this point the first two moves have run: Pos2's former rows carry Pos1's key and
            ' Pos1's former rows stay parked, yet the method reports False.
            blnTauschOK = False
        End Try

        ' True comes only from the third step's success path; every failure path sets or returns
        ' False.
        Return blnTauschOK
    End Function

    ''' <summary>
    ''' Entwurf: Lädt alle Arbeitszeiten eines Montageauftrages anhand eines Buchungskreises
    ''' </summary>
    ''' <param name="sMontageauftragNr">Die Montageauftragsnummer</param>
    ''' <param name="iMontageauftragsART">1=Montage, 2=Wartung, 3=Tagesbericht, 4=Aufmaß (Sonstige)</param>
    ''' <param name="iHistoryDaten">0=Normale Produktionstabelle, 1=Produktions-History-Tabelle</param>
    ''' <returns>List of Arbeitszeiten</returns>
    Public Shared Function getAuftragAZten(ByVal sMontageauftragNr As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As List(Of cls_Arbeitszeit)
        ' Filled row by row and returned in every case, including after an error.
        Dim oListOfRetourStd As New List(Of cls_Arbeitszeit)
        ' Same file selection as in the swap method, so the order type and history flag must point
        ' to the file that holds the order's rows.
        Dim sFile As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sFile = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            sFile = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sFile = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sFile = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sFile = FileNamebnMOBAufmasseHistory
        End If

        Dim DBConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)
        ' Finds the order by its Montageauftragsnummer through the join and returns only
        ' MontAuftragAzt columns, sorted by date with ID as the tie-break within one date. If
        ' several MontAuftrag rows share the number, their working times come back merged in one
        ' list.
        Dim DBCmd As New OleDbCommand("SELECT MontAuftragAzt.* FROM MontAuftrag INNER JOIN MontAuftragAzt ON MontAuftrag.ID = MontAuftragAzt.fk_MontAuftragID WHERE MontAuftrag.Montageauftragsnummer=? ORDER BY MontAuftragAZt.Datum, MontAuftragAZt.ID ASC", DBConn)
        ' A Nothing order number is matched as an empty string.
        DBCmd.Parameters.AddWithValue("@Montageauftragsnummer", If(sMontageauftragNr, String.Empty))
        Dim myreader As OleDbDataReader

        Try
            DBConn.Open()
            Using DBConn
                myreader = DBCmd.ExecuteReader

                'Prüfen ob Einträge vorhanden sind
                If myreader.HasRows Then
                    While myreader.Read

                        ' Each row gets its own object, and a NULL column leaves that property at
                        ' the value cls_Arbeitszeit starts with.
                        Dim oNewArbeitszeit As New cls_Arbeitszeit

                        ' Integer.Parse throws on text that is not a whole number, and Item throws
                        ' for a column name the table lacks. Either ends the loop and jumps to the
                        ' Catch, and rows mapped before stay in the list.
                        If Not myreader.Item("ID") Is DBNull.Value Then oNewArbeitszeit.ID = Integer.Parse(myreader.Item("ID").ToString)
                        If Not myreader.Item("fk_MontAuftragID") Is DBNull.Value Then oNewArbeitszeit.fk_MontAuftragID = Integer.Parse(myreader.Item("fk_MontAuftragID").ToString)
                        ' TryParse writes back through the property. Unreadable text yields
                        ' DateTime.MinValue instead of an error, unlike the Parse calls on the
                        ' integer and amount columns.
                        If Not myreader.Item("Datum") Is DBNull.Value Then DateTime.TryParse(myreader.Item("Datum").ToString, oNewArbeitszeit.Datum)
                        If Not myreader.Item("PersonalNr") Is DBNull.Value Then oNewArbeitszeit.PersonalNr = Integer.Parse(myreader.Item("PersonalNr").ToString)
                        If Not myreader.Item("Name") Is DBNull.Value Then oNewArbeitszeit.Name = myreader.Item("Name").ToString
                        If Not myreader.Item("StdBzwAnzahl") Is DBNull.Value Then Double.TryParse(myreader.Item("StdBzwAnzahl").ToString, oNewArbeitszeit.StdBzwAnzahl)
                        If Not myreader.Item("Lohnart") Is DBNull.Value Then oNewArbeitszeit.Lohnart = Integer.Parse(myreader.Item("Lohnart").ToString)
                        If Not myreader.Item("Bemerkung") Is DBNull.Value Then oNewArbeitszeit.Bemerkung = myreader.Item("Bemerkung").ToString
                        If Not myreader.Item("KTR") Is DBNull.Value Then oNewArbeitszeit.KTR = myreader.Item("KTR").ToString
                        If Not myreader.Item("KST") Is DBNull.Value Then oNewArbeitszeit.KST = myreader.Item("KST").ToString
                        If Not myreader.Item("KoArt") Is DBNull.Value Then oNewArbeitszeit.KoArt = Integer.Parse(myreader.Item("KoArt").ToString)
                        If Not myreader.Item("KoArtX") Is DBNull.Value Then oNewArbeitszeit.KoArtX = Integer.Parse(myreader.Item("KoArtX").ToString)
                        If Not myreader.Item("AutoLogIDVon") Is DBNull.Value Then oNewArbeitszeit.AutoLogIDVon = Integer.Parse(myreader.Item("AutoLogIDVon").ToString)
                        If Not myreader.Item("AutoLogIDBis") Is DBNull.Value Then oNewArbeitszeit.AutoLogIDBis = Integer.Parse(myreader.Item("AutoLogIDBis").ToString)
                        If Not myreader.Item("AutoLogDatumVon") Is DBNull.Value Then DateTime.TryParse(myreader.Item("AutoLogDatumVon").ToString, oNewArbeitszeit.AutoLogDatumVon)
                        If Not myreader.Item("AutoLogDatumBis") Is DBNull.Value Then DateTime.TryParse(myreader.Item("AutoLogDatumBis").ToString, oNewArbeitszeit.AutoLogDatumBis)
                        If Not myreader.Item("Createuser") Is DBNull.Value Then oNewArbeitszeit.Createuser = myreader.Item("Createuser").ToString
                        If Not myreader.Item("Createdate") Is DBNull.Value Then DateTime.TryParse(myreader.Item("Createdate").ToString, oNewArbeitszeit.Createdate)
                        If Not myreader.Item("Edituser") Is DBNull.Value Then oNewArbeitszeit.Edituser = myreader.Item("Edituser").ToString
                        If Not myreader.Item("Editdate") Is DBNull.Value Then DateTime.TryParse(myreader.Item("Editdate").ToString, oNewArbeitszeit.Editdate)
                        ' The value is turned into text and parsed back, both in the current
                        ' culture. Text that does not parse throws and ends the read in the same
                        ' way as the integer columns.
                        If Not myreader.Item("KM") Is DBNull.Value Then oNewArbeitszeit.KM = Double.Parse(myreader.Item("KM").ToString)
                        If Not myreader.Item("EntfWO") Is DBNull.Value Then oNewArbeitszeit.EntfWO = Double.Parse(myreader.Item("EntfWO").ToString)
                        If Not myreader.Item("AbwWO") Is DBNull.Value Then oNewArbeitszeit.AbwWO = Double.Parse(myreader.Item("AbwWO").ToString)
                        If Not myreader.Item("LohnMerker") Is DBNull.Value Then oNewArbeitszeit.LohnMerker = myreader.Item("LohnMerker").ToString
                        If Not myreader.Item("FixBetrag") Is DBNull.Value Then oNewArbeitszeit.FixBetrag = Double.Parse(myreader.Item("FixBetrag").ToString)
                        If Not myreader.Item("Lohn") Is DBNull.Value Then oNewArbeitszeit.Lohn = Double.Parse(myreader.Item("Lohn").ToString)
                        If Not myreader.Item("BewertLohn") Is DBNull.Value Then oNewArbeitszeit.BewertLohn = Double.Parse(myreader.Item("BewertLohn").ToString)
                        If Not myreader.Item("ErmBetrag") Is DBNull.Value Then oNewArbeitszeit.ErmBetrag = Double.Parse(myreader.Item("ErmBetrag").ToString)
                        If Not myreader.Item("PosKey") Is DBNull.Value Then oNewArbeitszeit.PosKey = myreader.Item("PosKey").ToString
                        If Not myreader.Item("StdUebergeben") Is DBNull.Value Then Double.TryParse(myreader.Item("StdUebergeben").ToString, oNewArbeitszeit.StdUebergeben)

                        ' Added only after every column has been mapped, so a row that fails
                        ' midway does not appear in the list.
                        oListOfRetourStd.Add(oNewArbeitszeit)

                    End While
                End If
            End Using
        Catch ex As Exception
            ' Only ex.Message is shown, not the full ex.ToString used in the swap. The caller
            ' still gets the rows read so far, with no sign that reading stopped early.
            MessageBox.Show("Fehler beim Zugriff auf die Arbeitszeiten des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return oListOfRetourStd

    End Function

    ''' <summary>
    ''' Entwurf: Gibt alle Arbeitszeiten eines Montageauftrages aus
    ''' </summary>
    ''' <param name="iMontAuftragID">ID des Montageauftrages</param>
    ''' <param name="iMontageauftragsART">1=Montage, 2=Wartung, 3=Tagesbericht, 4=Aufmaß (Sonstige)</param>
    ''' <param name="iHistoryDaten">0=Normale Produktionstabelle, 1=Produktions-History-Tabelle</param>
    ''' <returns>List of cls_Arbeitszeit</returns>
    Public Shared Function getAuftragAZten(ByVal iMontAuftragID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As List(Of cls_Arbeitszeit)
        ' Same mapping and error handling as the overload above, but the rows are selected
        ' directly by the order's ID.
        Dim oListOfRetourStd As New List(Of cls_Arbeitszeit)
        Dim sFile As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then sFile = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            sFile = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sFile = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sFile = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sFile = FileNamebnMOBAufmasseHistory
        End If

        Dim DBConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFile)
        ' There is no join with MontAuftrag, so rows come back for any fk_MontAuftragID value even
        ' when no order with that ID exists. The sort is by ID only, not by date as in the other
        ' overload, so the two overloads can return the same rows in a different order.
        Dim DBCmd As New OleDbCommand("SELECT MontAuftragAZt.* FROM MontAuftragAZt WHERE MontAuftragAZt.fk_MontAuftragID = " & iMontAuftragID.ToString & " ORDER BY MontAuftragAZt.ID ASC", DBConn)
        Dim myreader As OleDbDataReader

        Try
            DBConn.Open()
            Using DBConn
                myreader = DBCmd.ExecuteReader

                'Prüfen ob Einträge vorhanden sind
                If myreader.HasRows Then
                    While myreader.Read

                        Dim oNewArbeitszeit As New cls_Arbeitszeit

                        ' Every column named below must exist in MontAuftragAZt, because a missing
                        ' one makes Item throw and the Catch ends the read.
                        If Not myreader.Item("ID") Is DBNull.Value Then oNewArbeitszeit.ID = Integer.Parse(myreader.Item("ID").ToString)
                        If Not myreader.Item("fk_MontAuftragID") Is DBNull.Value Then oNewArbeitszeit.fk_MontAuftragID = Integer.Parse(myreader.Item("fk_MontAuftragID").ToString)
                        If Not myreader.Item("Datum") Is DBNull.Value Then DateTime.TryParse(myreader.Item("Datum").ToString, oNewArbeitszeit.Datum)
                        If Not myreader.Item("PersonalNr") Is DBNull.Value Then oNewArbeitszeit.PersonalNr = Integer.Parse(myreader.Item("PersonalNr").ToString)
                        If Not myreader.Item("Name") Is DBNull.Value Then oNewArbeitszeit.Name = myreader.Item("Name").ToString
                        If Not myreader.Item("StdBzwAnzahl") Is DBNull.Value Then Double.TryParse(myreader.Item("StdBzwAnzahl").ToString, oNewArbeitszeit.StdBzwAnzahl)
                        If Not myreader.Item("Lohnart") Is DBNull.Value Then oNewArbeitszeit.Lohnart = Integer.Parse(myreader.Item("Lohnart").ToString)
                        If Not myreader.Item("Bemerkung") Is DBNull.Value Then oNewArbeitszeit.Bemerkung = myreader.Item("Bemerkung").ToString
                        If Not myreader.Item("KTR") Is DBNull.Value Then oNewArbeitszeit.KTR = myreader.Item("KTR").ToString
                        If Not myreader.Item("KST") Is DBNull.Value Then oNewArbeitszeit.KST = myreader.Item("KST").ToString
                        If Not myreader.Item("KoArt") Is DBNull.Value Then oNewArbeitszeit.KoArt = Integer.Parse(myreader.Item("KoArt").ToString)
                        If Not myreader.Item("KoArtX") Is DBNull.Value Then oNewArbeitszeit.KoArtX = Integer.Parse(myreader.Item("KoArtX").ToString)
                        If Not myreader.Item("AutoLogIDVon") Is DBNull.Value Then oNewArbeitszeit.AutoLogIDVon = Integer.Parse(myreader.Item("AutoLogIDVon").ToString)
                        If Not myreader.Item("AutoLogIDBis") Is DBNull.Value Then oNewArbeitszeit.AutoLogIDBis = Integer.Parse(myreader.Item("AutoLogIDBis").ToString)
                        If Not myreader.Item("AutoLogDatumVon") Is DBNull.Value Then DateTime.TryParse(myreader.Item("AutoLogDatumVon").ToString, oNewArbeitszeit.AutoLogDatumVon)
                        If Not myreader.Item("AutoLogDatumBis") Is DBNull.Value Then DateTime.TryParse(myreader.Item("AutoLogDatumBis").ToString, oNewArbeitszeit.AutoLogDatumBis)
                        If Not myreader.Item("Createuser") Is DBNull.Value Then oNewArbeitszeit.Createuser = myreader.Item("Createuser").ToString
                        If Not myreader.Item("Createdate") Is DBNull.Value Then DateTime.TryParse(myreader.Item("Createdate").ToString, oNewArbeitszeit.Createdate)
                        If Not myreader.Item("Edituser") Is DBNull.Value Then oNewArbeitszeit.Edituser = myreader.Item("Edituser").ToString
                        If Not myreader.Item("Editdate") Is DBNull.Value Then DateTime.TryParse(myreader.Item("Editdate").ToString, oNewArbeitszeit.Editdate)
                        If Not myreader.Item("KM") Is DBNull.Value Then oNewArbeitszeit.KM = Double.Parse(myreader.Item("KM").ToString)
                        If Not myreader.Item("EntfWO") Is DBNull.Value Then oNewArbeitszeit.EntfWO = Double.Parse(myreader.Item("EntfWO").ToString)
                        If Not myreader.Item("AbwWO") Is DBNull.Value Then oNewArbeitszeit.AbwWO = Double.Parse(myreader.Item("AbwWO").ToString)
                        If Not myreader.Item("LohnMerker") Is DBNull.Value Then oNewArbeitszeit.LohnMerker = myreader.Item("LohnMerker").ToString
                        If Not myreader.Item("FixBetrag") Is DBNull.Value Then oNewArbeitszeit.FixBetrag = Double.Parse(myreader.Item("FixBetrag").ToString)
                        If Not myreader.Item("Lohn") Is DBNull.Value Then oNewArbeitszeit.Lohn = Double.Parse(myreader.Item("Lohn").ToString)
                        If Not myreader.Item("BewertLohn") Is DBNull.Value Then oNewArbeitszeit.BewertLohn = Double.Parse(myreader.Item("BewertLohn").ToString)
                        If Not myreader.Item("ErmBetrag") Is DBNull.Value Then oNewArbeitszeit.ErmBetrag = Double.Parse(myreader.Item("ErmBetrag").ToString)
                        If Not myreader.Item("PosKey") Is DBNull.Value Then oNewArbeitszeit.PosKey = myreader.Item("PosKey").ToString
                        If Not myreader.Item("StdUebergeben") Is DBNull.Value Then Double.TryParse(myreader.Item("StdUebergeben").ToString, oNewArbeitszeit.StdUebergeben)

                        oListOfRetourStd.Add(oNewArbeitszeit)

                    End While
                End If
            End Using
        Catch ex As Exception
            ' Errors are reported as in the other overload, and the returned list holds the rows
            ' mapped before the failure.
            MessageBox.Show("Fehler beim Zugriff auf die Arbeitszeiten des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return oListOfRetourStd

    End Function

End Class
