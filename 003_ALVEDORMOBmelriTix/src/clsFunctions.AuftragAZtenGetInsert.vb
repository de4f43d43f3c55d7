' Loads, creates and closes work-time rows in the MontAuftragAZt table through OleDb against Jet
' database files. Every entry point picks the file the same way: the history flag and the order
' kind choose between the order, daily-report and measurement databases under Path2App_Data. The
' read methods build SQL text and pass it to one of two row readers, which map columns onto
' cls_Arbeitszeit objects. The auto-log pair works as open and close: insertAuftragAZtAutoLog
' writes rows marked AutoLogIDBis = -2 with zero hours. updateAuftragAZtAutoLog later finds every
' such row of the order, sets its end and computes its hours.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class clsFunctions

    ''' <summary>
    ''' Runs a query that joins MontAuftragAZt with MontAuftrag and turns each row into a
    ''' cls_Arbeitszeit. The query must return every column read below, including KM, Lohn and the
    ''' four MontAuftrag columns. A missing column makes the reader indexer throw, and that ends the
    ''' read. On any exception a message box is shown and the rows read so far are still returned,
    ''' so callers get a partial or empty list rather than an error.
    ''' </summary>
    Private Shared Function getAuftragAZtenByQuery(sQuery As String, iMontageauftragsART As Integer, iHistoryDaten As Integer) As List(Of cls_Arbeitszeit)
        Dim myAZten As New List(Of cls_Arbeitszeit)
        Dim ConnString As String = FileNamebnMOBAuftraege

        ' The database is picked in two steps. The history flag first swaps the order database for
        ' its history file. Then order kinds 3 and 4 override that choice with their own file and
        ' its history variant. For example, kind 3 with history 0 gives
        ' FileNamebnMOBTagesberichte. Any other kind keeps the order file. The same block appears
        ' in getAuftragAZt and insertAuftragAZt and must stay in step with them.
        If iHistoryDaten = 1 Then ConnString = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            ConnString = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then ConnString = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            ConnString = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then ConnString = FileNamebnMOBAufmasseHistory
        End If
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ConnString)
        Dim comm As New OleDbCommand(sQuery, conn)
        Dim reader As OleDbDataReader
        Try
            conn.Open()
            ' The connection is opened before the Using block, so a failed Open is caught below
            ' without ever entering the block. Leaving the block disposes the connection, which
            ' also ends the reader.
            Using conn
                reader = comm.ExecuteReader()
                If reader.HasRows Then
                    While reader.Read()
                        Dim myAZt As New cls_Arbeitszeit
                        ' Integer and Double columns use Parse, which throws on text that is not
                        ' numeric and stops the whole read. The Date and some Double columns use
                        ' TryParse instead. TryParse writes the type's default (Date.MinValue or
                        ' 0) on failure rather than throwing.
                        If reader("ID") IsNot DBNull.Value Then myAZt.ID = Integer.Parse(reader("ID").ToString)
                        If reader("fk_MontAuftragID") IsNot DBNull.Value Then myAZt.fk_MontAuftragID = Integer.Parse(reader("fk_MontAuftragID").ToString)
                        If reader("Datum") IsNot DBNull.Value Then Date.TryParse(reader("Datum").ToString, myAZt.Datum)
                        If reader("PersonalNr") IsNot DBNull.Value Then myAZt.PersonalNr = Integer.Parse(reader("PersonalNr").ToString)
                        If reader("Name") IsNot DBNull.Value Then myAZt.Name = reader("Name").ToString
                        If reader("StdBzwAnzahl") IsNot DBNull.Value Then Double.TryParse(reader("StdBzwAnzahl").ToString, myAZt.StdBzwAnzahl)
                        If reader("Lohnart") IsNot DBNull.Value Then myAZt.Lohnart = Integer.Parse(reader("Lohnart").ToString)
                        If reader("Bemerkung") IsNot DBNull.Value Then myAZt.Bemerkung = reader("Bemerkung").ToString
                        If reader("KTR") IsNot DBNull.Value Then myAZt.KTR = reader("KTR").ToString
                        If reader("KST") IsNot DBNull.Value Then myAZt.KST = reader("KST").ToString
                        If reader("KoArt") IsNot DBNull.Value Then myAZt.KoArt = Integer.Parse(reader("KoArt").ToString)
                        If reader("KoArtX") IsNot DBNull.Value Then myAZt.KoArtX = Integer.Parse(reader("KoArtX").ToString)
                        If reader("AutoLogIDVon") IsNot DBNull.Value Then myAZt.AutoLogIDVon = Integer.Parse(reader("AutoLogIDVon").ToString)
                        If reader("AutoLogIDBis") IsNot DBNull.Value Then myAZt.AutoLogIDBis = Integer.Parse(reader("AutoLogIDBis").ToString)
                        If reader("AutoLogDatumVon") IsNot DBNull.Value Then Date.TryParse(reader("AutoLogDatumVon").ToString, myAZt.AutoLogDatumVon)
                        If reader("AutoLogDatumBis") IsNot DBNull.Value Then Date.TryParse(reader("AutoLogDatumBis").ToString, myAZt.AutoLogDatumBis)
                        If reader("Createuser") IsNot DBNull.Value Then myAZt.Createuser = reader("Createuser").ToString
                        If reader("Createdate") IsNot DBNull.Value Then Date.TryParse(reader("Createdate").ToString, myAZt.Createdate)
                        If reader("Edituser") IsNot DBNull.Value Then myAZt.Edituser = reader("Edituser").ToString
                        If reader("Editdate") IsNot DBNull.Value Then Date.TryParse(reader("Editdate").ToString, myAZt.Editdate)
                        If reader("KM") IsNot DBNull.Value Then myAZt.KM = Double.Parse(reader("KM").ToString)
                        If reader("EntfWO") IsNot DBNull.Value Then myAZt.EntfWO = Double.Parse(reader("EntfWO").ToString)
                        If reader("AbwWO") IsNot DBNull.Value Then myAZt.AbwWO = Double.Parse(reader("AbwWO").ToString)
                        If reader("LohnMerker") IsNot DBNull.Value Then myAZt.LohnMerker = reader("LohnMerker").ToString
                        If reader("FixBetrag") IsNot DBNull.Value Then myAZt.FixBetrag = Double.Parse(reader("FixBetrag").ToString)
                        If reader("Lohn") IsNot DBNull.Value Then myAZt.Lohn = Double.Parse(reader("Lohn").ToString)
                        If reader("BewertLohn") IsNot DBNull.Value Then myAZt.BewertLohn = Double.Parse(reader("BewertLohn").ToString)
                        If reader("ErmBetrag") IsNot DBNull.Value Then myAZt.ErmBetrag = Double.Parse(reader("ErmBetrag").ToString)
                        If reader("PosKey") IsNot DBNull.Value Then myAZt.PosKey = reader("PosKey").ToString
                        If reader("StdUebergeben") IsNot DBNull.Value Then Double.TryParse(reader("StdUebergeben").ToString, myAZt.StdUebergeben)

                        ' These four values come from the joined MontAuftrag row, not from
                        ' MontAuftragAZt. They are kept in the temp fields.
                        If reader("Montageauftragsnummer") IsNot DBNull.Value Then myAZt.tempMontageauftragsNr = reader("Montageauftragsnummer").ToString
                        If reader("VorgangsArt") IsNot DBNull.Value Then myAZt.tempVorgangsArt = Integer.Parse(reader("VorgangsArt").ToString)
                        If reader("VorgangsNr") IsNot DBNull.Value Then myAZt.tempVorgangsNr = reader("VorgangsNr").ToString
                        If reader("WAnlagenNr") IsNot DBNull.Value Then myAZt.tempWAnlagenNr = reader("WAnlagenNr").ToString

                        myAZten.Add(myAZt)
                    End While
                End If
            End Using
        Catch E As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Arbeitszeiten des Auftrages. Systemmeldung: " & E.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return myAZten
    End Function

    ''' <summary>
    ''' Returns one person's work times whose Datum falls within DatumVon to DatumBis, counting both
    ''' days in full. Rows are ordered by date, then by ID.
    ''' </summary>
    Public Shared Function getAuftragAZten(iPersonalNr As Integer, DatumVon As Date, DatumBis As Date, iMontageauftragsART As Integer, iHistoryDaten As Integer) As List(Of cls_Arbeitszeit)
        ' Jet date literals are read month first, so the # literal is built as MM/dd/yyyy whatever
        ' the current culture. For example, the 5th of March becomes #03/05/ followed by the year
        ' and 00:00:00#. The end literal uses 23:59:59, so BETWEEN includes the whole last day.
        Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
        Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
        Dim Query As String = "SELECT MontAuftragAZt.*, MontAuftrag.Montageauftragsnummer, MontAuftrag.VorgangsArt, MontAuftrag.VorgangsNr, MontAuftrag.WAnlagenNr " _
            & "FROM MontAuftrag " _
            & "INNER JOIN MontAuftragAzt ON MontAuftrag.ID = MontAuftragAzt.fk_MontAuftragID " _
            & "WHERE MontAuftragAZt.PersonalNr=" & iPersonalNr.ToString _
            & " AND MontAuftragAZt.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis _
            & " ORDER BY MontAuftragAZt.Datum, MontAuftragAZt.ID ASC"

        Return getAuftragAZtenByQuery(Query, iMontageauftragsART, iHistoryDaten)
    End Function

    ''' <summary>
    ''' Returns the work times of every order row with the given VorgangsArt and VorgangsNr in the
    ''' date range. It uses the same inclusive date literals and the same ordering as the personnel
    ''' overload.
    ''' </summary>
    Public Shared Function getAuftragAZten(iVorgangsArt As Integer, sVorgangsNr As String, DatumVon As Date, DatumBis As Date, iMontageauftragsART As Integer, iHistoryDaten As Integer) As List(Of cls_Arbeitszeit)
        Dim sDatumVon As String = "#" & Format(DatumVon, "MM") & "/" & Format(DatumVon, "dd") & "/" & Format(DatumVon, "yyyy") & " 00:00:00#"
        Dim sDatumBis As String = "#" & Format(DatumBis, "MM") & "/" & Format(DatumBis, "dd") & "/" & Format(DatumBis, "yyyy") & " 23:59:59#"
        Dim Query As String = "SELECT MontAuftragAZt.*, MontAuftrag.Montageauftragsnummer, MontAuftrag.VorgangsArt, MontAuftrag.VorgangsNr, MontAuftrag.WAnlagenNr " _
            & " FROM MontAuftrag " _
            & "INNER JOIN MontAuftragAzt ON MontAuftrag.ID = MontAuftragAzt.fk_MontAuftragID " _
            & "WHERE MontAuftrag.VorgangsArt=" & iVorgangsArt.ToString _
            & " AND MontAuftrag.VorgangsNr='" & Replace(sVorgangsNr, "'", "''") & "'" _
            & " AND MontAuftragAZt.Datum BETWEEN " & sDatumVon & " AND " & sDatumBis _
            & " ORDER BY MontAuftragAZt.Datum, MontAuftragAZt.ID ASC"

        Return getAuftragAZtenByQuery(Query, iMontageauftragsART, iHistoryDaten)
    End Function

    ''' <summary>
    ''' Returns the single row with the given ID. Indexing (0) throws when the list is empty, which
    ''' happens when the ID does not exist or when the read failed and showed its message. Callers
    ''' must pass an existing ID.
    ''' </summary>
    Public Shared Function getAuftragAZt(iAZtID As Integer, iMontageauftragsART As Integer, iHistoryDaten As Integer) As cls_Arbeitszeit
        Dim Query As String = "SELECT TOP 1 MontAuftragAZt.* FROM MontAuftragAZt WHERE MontAuftragAZt.ID = " & iAZtID.ToString()

        Return getAuftragAZt(Query, iMontageauftragsART, iHistoryDaten)(0)
    End Function

    ''' <summary>
    ''' Returns the rows of one order, ordered by ID. With AusAutoLog set, it returns the rows still
    ''' open from the auto log, which insertAuftragAZtAutoLog marks with AutoLogIDBis = -2.
    ''' Otherwise it returns the rows whose AutoLogIDVon is -1.
    ''' </summary>
    Public Shared Function getAuftragAZt(iMontAuftragID As Integer, AusAutoLog As Boolean, iMontageauftragsART As Integer, iHistoryDaten As Integer) As List(Of cls_Arbeitszeit)

        Dim Query As String = "SELECT MontAuftragAZt.* FROM MontAuftragAZt WHERE MontAuftragAZt.fk_MontAuftragID = " & iMontAuftragID.ToString() & " "
        If AusAutoLog Then
            Query &= "AND MontAuftragAZt.AutoLogIDBis = -2 "
        Else
            Query &= "AND MontAuftragAZt.AutoLogIDVon = -1 "
        End If
        Query &= "ORDER By MontAuftragAZt.ID ASC"

        Return getAuftragAZt(Query, iMontageauftragsART, iHistoryDaten)
    End Function

    ''' <summary>
    ''' Reads plain MontAuftragAZt rows with only the columns below. Fields such as KM, Lohn, PosKey
    ''' and the temp order fields stay at their defaults, unlike in getAuftragAZtenByQuery. The
    ''' query must select at least these columns. Errors are handled the same way there: a message
    ''' box is shown and the partial list is returned.
    ''' </summary>
    Public Shared Function getAuftragAZt(query As String, iMontageauftragsART As Integer, iHistoryDaten As Integer) As List(Of cls_Arbeitszeit)
        Dim myAZten As New List(Of cls_Arbeitszeit)
        Dim ConnString As String = FileNamebnMOBAuftraege

        If iHistoryDaten = 1 Then ConnString = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            ConnString = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then ConnString = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            ConnString = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then ConnString = FileNamebnMOBAufmasseHistory
        End If
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ConnString)
        Dim comm As New OleDbCommand(query, conn)
        Dim reader As OleDbDataReader
        Try
            conn.Open()
            Using conn
                reader = comm.ExecuteReader()
                If reader.HasRows Then
                    While reader.Read()
                        Dim myAZt As New cls_Arbeitszeit
                        If reader("ID") IsNot DBNull.Value Then myAZt.ID = Integer.Parse(reader("ID").ToString)
                        If reader("fk_MontAuftragID") IsNot DBNull.Value Then myAZt.fk_MontAuftragID = Integer.Parse(reader("fk_MontAuftragID").ToString)
                        If reader("Datum") IsNot DBNull.Value Then Date.TryParse(reader("Datum").ToString, myAZt.Datum)
                        If reader("PersonalNr") IsNot DBNull.Value Then myAZt.PersonalNr = Integer.Parse(reader("PersonalNr").ToString)
                        If reader("Name") IsNot DBNull.Value Then myAZt.Name = reader("Name").ToString
                        If reader("StdBzwAnzahl") IsNot DBNull.Value Then Double.TryParse(reader("StdBzwAnzahl").ToString, myAZt.StdBzwAnzahl)
                        If reader("Lohnart") IsNot DBNull.Value Then myAZt.Lohnart = Integer.Parse(reader("Lohnart").ToString)
                        If reader("Bemerkung") IsNot DBNull.Value Then myAZt.Bemerkung = reader("Bemerkung").ToString
                        If reader("KTR") IsNot DBNull.Value Then myAZt.KTR = reader("KTR").ToString
                        If reader("KST") IsNot DBNull.Value Then myAZt.KST = reader("KST").ToString
                        If reader("KoArt") IsNot DBNull.Value Then myAZt.KoArt = Integer.Parse(reader("KoArt").ToString)
                        If reader("KoArtX") IsNot DBNull.Value Then myAZt.KoArtX = Integer.Parse(reader("KoArtX").ToString)
                        If reader("AutoLogIDVon") IsNot DBNull.Value Then myAZt.AutoLogIDVon = Integer.Parse(reader("AutoLogIDVon").ToString)
                        If reader("AutoLogIDBis") IsNot DBNull.Value Then myAZt.AutoLogIDBis = Integer.Parse(reader("AutoLogIDBis").ToString)
                        If reader("AutoLogDatumVon") IsNot DBNull.Value Then Date.TryParse(reader("AutoLogDatumVon").ToString, myAZt.AutoLogDatumVon)
                        If reader("AutoLogDatumBis") IsNot DBNull.Value Then Date.TryParse(reader("AutoLogDatumBis").ToString, myAZt.AutoLogDatumBis)
                        If reader("Createuser") IsNot DBNull.Value Then myAZt.Createuser = reader("Createuser").ToString
                        If reader("Createdate") IsNot DBNull.Value Then Date.TryParse(reader("Createdate").ToString, myAZt.Createdate)
                        If reader("Edituser") IsNot DBNull.Value Then myAZt.Edituser = reader("Edituser").ToString
                        If reader("Editdate") IsNot DBNull.Value Then Date.TryParse(reader("Editdate").ToString, myAZt.Editdate)
                        If reader("StdUebergeben") IsNot DBNull.Value Then Double.TryParse(reader("StdUebergeben").ToString, myAZt.StdUebergeben)

                        myAZten.Add(myAZt)
                    End While
                End If
            End Using
        Catch E As Exception
            MessageBox.Show("Fehler beim Zugriff auf eine bestimmte Arbeitszeit des Auftrages. Systemmeldung: " & E.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return myAZten
    End Function

    ''' <summary>
    ''' Returns the row with the highest ID in the selected database. Like the ID lookup, indexing
    ''' (0) throws when the table is empty or the read fails.
    ''' </summary>
    Public Shared Function getAuftragAZtMAXID(iMontageauftragsART As Integer, iHistoryDaten As Integer) As cls_Arbeitszeit
        Dim Query As String = "SELECT TOP 1 MontAuftragAZt.* FROM MontAuftragAZt ORDER BY MontAuftragAZt.ID DESC"

        Return getAuftragAZt(Query, iMontageauftragsART, iHistoryDaten)(0)
    End Function

    ''' <summary>
    ''' Opens an auto-log work time at AuftragLog.Zeitpunkt for the given person, and optionally for
    ''' each extra person in objSettings.PersonalZusätzlich. Each row is written with zero hours and
    ''' AutoLogIDBis = -2. updateAuftragAZtAutoLog finds these rows by that marker and closes them.
    ''' It returns False if any insert failed.
    ''' </summary>
    Public Shared Function insertAuftragAZtAutoLog(ByVal AuftragLog As cls_AuftragLog, ByVal iPersonalNr As Integer, ByVal sName As String, ByVal iLohnart As Integer,
                                        ByVal sCreateUser As String, ByRef objSettings As clsSettings, ByVal iAuchZusatzPersonal As Integer, ByVal sZeitArtBemerkung As String,
                                        iOverrideStundenUebergeben As Integer, iOverrideKoArt As Integer, iOverrideKoArtX As Integer, iMontageauftragsART As Integer, iHistoryDaten As Integer) As Boolean
        'ACHTUNG: Diese Funktion darf nicht als Einzelfunktion ausgeführt werden. Dazu ist der Code zu umfangreich. Sie wird aus anderen Funktionen heraus aufgerufen.
        'Sonst kann die Datenkonsistenz zwischen den beteiligten Tabellen nicht gewährleistet werden.
        Dim ret As Boolean = True

        ' The seconds are dropped, so 14:37:52 becomes 14:37:00. The start then lines up with the
        ' truncated end in updateAuftragAZtAutoLog, and the minute difference counts whole
        ' minutes.
        AuftragLog.Zeitpunkt = New Date(AuftragLog.Zeitpunkt.Year, AuftragLog.Zeitpunkt.Month, AuftragLog.Zeitpunkt.Day, AuftragLog.Zeitpunkt.Hour, AuftragLog.Zeitpunkt.Minute, 0)
        Dim MAZt As New cls_Arbeitszeit
        MAZt.fk_MontAuftragID = AuftragLog.fk_MontAuftragID
        MAZt.Datum = AuftragLog.Zeitpunkt
        MAZt.PersonalNr = iPersonalNr
        MAZt.Name = sName
        ' The hours stay 0 until the row is closed. Then updateAuftragAZtAutoLog computes them
        ' from the start and end times.
        MAZt.StdBzwAnzahl = 0
        MAZt.Lohnart = iLohnart
        MAZt.Bemerkung = sZeitArtBemerkung & "Von: " & AuftragLog.Zeitpunkt.ToString("dd.MM.yy HH:mm")
        MAZt.KTR = ""
        MAZt.KST = ""
        MAZt.KoArt = iOverrideKoArt
        MAZt.KoArtX = iOverrideKoArtX
        MAZt.AutoLogIDVon = AuftragLog.ID
        ' This -2 is the open marker that getAuftragAZt(…, True, …) filters on. The value must
        ' match that query, or the row is never closed.
        MAZt.AutoLogIDBis = -2
        MAZt.AutoLogDatumVon = AuftragLog.Zeitpunkt
        ' Nothing for a Date is Date.MinValue. insertAuftragAZt tests for exactly that value and
        ' writes NULL to the database.
        MAZt.AutoLogDatumBis = Nothing
        MAZt.Createuser = sCreateUser
        MAZt.Createdate = Date.Now
        MAZt.StdUebergeben = iOverrideStundenUebergeben

        ret = insertAuftragAZt(MAZt, iMontageauftragsART, iHistoryDaten)

        ' Extra personnel get rows only when the main insert succeeded, the list is not empty and
        ' iAuchZusatzPersonal is 1. The VB And here does not short-circuit, so all three parts are
        ' always evaluated.
        If ret And objSettings.PersonalZusätzlich.Count > 0 And iAuchZusatzPersonal = 1 Then
            For Each PersonalNr As Integer In objSettings.PersonalZusätzlich

                'Auch für zusätzliches Personal eine Arbeitszeit erzeugen.
                Dim ZusMAZt As New cls_Arbeitszeit
                ZusMAZt.fk_MontAuftragID = AuftragLog.fk_MontAuftragID
                ZusMAZt.Datum = AuftragLog.Zeitpunkt
                ZusMAZt.PersonalNr = PersonalNr
                ' The name comes from getMonteur for each personnel number. The other values copy
                ' the main row, apart from the remark, which carries an extra-personnel tag.
                ZusMAZt.Name = getMonteur(PersonalNr).Name
                ZusMAZt.StdBzwAnzahl = 0
                ZusMAZt.Lohnart = iLohnart
                ZusMAZt.Bemerkung = sZeitArtBemerkung & "Zusätzliches Personal; Von: " & AuftragLog.Zeitpunkt.ToString("dd.MM.yy HH:mm")
                ZusMAZt.KTR = ""
                ZusMAZt.KST = ""
                ZusMAZt.KoArt = iOverrideKoArt
                ZusMAZt.KoArtX = iOverrideKoArtX
                ZusMAZt.AutoLogIDVon = AuftragLog.ID
                ZusMAZt.AutoLogIDBis = -2
                ZusMAZt.AutoLogDatumVon = AuftragLog.Zeitpunkt
                ZusMAZt.AutoLogDatumBis = Nothing
                ZusMAZt.Createuser = sCreateUser
                ZusMAZt.Createdate = Date.Now
                ZusMAZt.StdUebergeben = iOverrideStundenUebergeben

                ' The insert comes before And, and And does not short-circuit, so every extra
                ' person's row is attempted even after an earlier failure. ret stays False once
                ' any insert has failed.
                ret = insertAuftragAZt(ZusMAZt, iMontageauftragsART, iHistoryDaten) And ret
            Next
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Inserts one row built as SQL text. The ID is left out and assigned by the database. Text
    ''' fields have their single quotes doubled. Date values are written with the current culture's
    ''' ToString inside quotes. On failure the full exception text is shown and False is returned.
    ''' The column list and the value order must match one for one.
    ''' </summary>
    Public Shared Function insertAuftragAZt(insAZt As cls_Arbeitszeit, iMontageauftragsART As Integer, iHistoryDaten As Integer) As Boolean
        Dim ret As Boolean = True

        'Insert speichern
        Dim ConnString As String = FileNamebnMOBAuftraege

        ' The database is chosen in the same way as in the readers, so inserted rows land in the
        ' file that the same kind and history flag later read from.
        If iHistoryDaten = 1 Then ConnString = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            ConnString = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then ConnString = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            ConnString = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then ConnString = FileNamebnMOBAufmasseHistory
        End If
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & ConnString)

        Dim query As String = "INSERT INTO MontAuftragAZt (fk_MontAuftragID, Datum, PersonalNr, Name, StdBzwAnzahl, Lohnart, Bemerkung, KTR, KST, KoArt, KoArtX, AutoLogIDVon, AutoLogIDBis, AutoLogDatumVon, AutoLogDatumBis, Createuser, Createdate, StdUebergeben) " _
                    & "VALUES (" & insAZt.fk_MontAuftragID.ToString _
                    & ", '" & insAZt.Datum.ToString _
                    & "', " & insAZt.PersonalNr.ToString _
                    & ", '" & Replace(insAZt.Name, "'", "''") _
                    & "', " & insAZt.StdBzwAnzahl.ToString.Replace(",", ".") _
                    & ", " & insAZt.Lohnart.ToString _
                    & ", '" & Replace(insAZt.Bemerkung, "'", "''") _
                    & "', '" & Replace(insAZt.KTR, "'", "''") _
                    & "', '" & Replace(insAZt.KST, "'", "''") _
                    & "', " & insAZt.KoArt.ToString _
                    & ", " & insAZt.KoArtX.ToString _
                    & ", " & insAZt.AutoLogIDVon.ToString _
                    & ", " & insAZt.AutoLogIDBis.ToString _
                    & ", "
        ' An unset Date equals Date.MinValue. Writing NULL keeps that placeholder value out of the
        ' table, and the open auto-log row relies on this for its end.
        If insAZt.AutoLogDatumVon = Nothing Then
            query &= "NULL, "
        Else
            query &= "'" & insAZt.AutoLogDatumVon.ToString & "', "
        End If
        If insAZt.AutoLogDatumBis = Nothing Then
            query &= "NULL, "
        Else
            query &= "'" & insAZt.AutoLogDatumBis.ToString & "', "
        End If
        query &= "'" & Replace(insAZt.Createuser, "'", "''") & "', "
        If insAZt.Createdate = Nothing Then
            query &= "NULL, "
        Else
            query &= "'" & insAZt.Createdate.ToString & "', "
        End If
        ' StdUebergeben is the last value and takes the same comma-to-dot conversion as
        ' StdBzwAnzahl.
        query &= insAZt.StdUebergeben.ToString.Replace(",", ".")
        query &= ")"
        Dim comm As New OleDbCommand(query, conn)
        Try
            conn.Open()
            Using conn
                comm.ExecuteNonQuery()
            End Using
        Catch E As Exception
            MessageBox.Show(E.ToString)
            ret = False
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Closes every open auto-log row of the order with this log entry. That covers the main row
    ''' and the extra-personnel rows created by insertAuftragAZtAutoLog. It sets each row's end,
    ''' appends the end time to the remark, computes the hours and saves the row through
    ''' updateAuftragAZt. It returns False if any row was missing, had no positive ID, or failed to
    ''' save.
    ''' </summary>
    Public Shared Function updateAuftragAZtAutoLog(AuftragLog As cls_AuftragLog, iMontageauftragsART As Integer, iHistoryDaten As Integer) As Boolean
        'ACHTUNG: Diese Funktion darf nicht als Einzelfunktion ausgeführt werden. Dazu ist der Code zu umfangreich. Sie wird aus anderen Funktionen heraus aufgerufen.
        'Sonst kann die Datenkonsistenz zwischen den beteiligten Tabellen nicht gewährleistet werden.

        Dim ret As Boolean = True

        AuftragLog.Zeitpunkt = New Date(AuftragLog.Zeitpunkt.Year, AuftragLog.Zeitpunkt.Month, AuftragLog.Zeitpunkt.Day, AuftragLog.Zeitpunkt.Hour, AuftragLog.Zeitpunkt.Minute, 0)
        ' Loads only the rows marked AutoLogIDBis = -2 for this order. Rows closed earlier are no
        ' longer found, so a second call for the same order does not touch them.
        Dim lMAZten As List(Of cls_Arbeitszeit) = getAuftragAZt(AuftragLog.fk_MontAuftragID, True, iMontageauftragsART, iHistoryDaten)
        For Each MAZt As cls_Arbeitszeit In lMAZten
            If MAZt IsNot Nothing Then
                If MAZt.ID > 0 Then
                    ' The seconds are dropped from the stored start again, so that DateDiff below
                    ' counts whole minutes between two truncated times.
                    MAZt.AutoLogDatumVon = New Date(MAZt.AutoLogDatumVon.Year, MAZt.AutoLogDatumVon.Month, MAZt.AutoLogDatumVon.Day, MAZt.AutoLogDatumVon.Hour, MAZt.AutoLogDatumVon.Minute, 0)
                    MAZt.AutoLogIDBis = AuftragLog.ID
                    MAZt.AutoLogDatumBis = AuftragLog.Zeitpunkt

                    Dim dZeit As Double
                    ' When the end falls on a later calendar day, a warning is shown. The end is
                    ' then clamped to 23:59 of the start day: midnight of the start day, plus one
                    ' day, minus one minute. For example, a start of 22:10 closed at 01:05 the
                    ' next day ends at 23:59, which gives 109 minutes.
                    If MAZt.AutoLogDatumBis.Date > MAZt.AutoLogDatumVon.Date Then
                        MessageBox.Show("Achtung: Zeit lief über den Tageswechsel durch - muss korrigiert werden.", "Zeit durchgelaufen?", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                        Dim temp As Date = New Date(MAZt.AutoLogDatumVon.Year, MAZt.AutoLogDatumVon.Month, MAZt.AutoLogDatumVon.Day, 0, 0, 0)
                        temp = temp.AddDays(1)
                        temp = temp.AddMinutes(-1)
                        MAZt.AutoLogDatumBis = temp
                    End If
                    ' The remark records the end after any clamping, so it shows 23:59 for a run
                    ' past midnight.
                    MAZt.Bemerkung &= " / Bis: " & MAZt.AutoLogDatumBis.ToString("dd.MM.yy HH:mm") & " "
                    dZeit = 0
                    MAZt.AutoLogDatumBis = New Date(MAZt.AutoLogDatumBis.Year, MAZt.AutoLogDatumBis.Month, MAZt.AutoLogDatumBis.Day, MAZt.AutoLogDatumBis.Hour, MAZt.AutoLogDatumBis.Minute, 0)
                    ' The whole minutes between start and end are divided by 60 and passed through
                    ' CommercialRound with 2 digits. For example, 08:15 to 10:45 is 150 minutes,
                    ' or 2.5. The clamped example gives 109/60 ≈ 1.8167 before rounding.
                    dZeit = DateDiff(DateInterval.Minute, MAZt.AutoLogDatumVon, MAZt.AutoLogDatumBis)
                    MAZt.StdBzwAnzahl = CommercialRound(CDec(dZeit / 60), 2)

                    ' The update comes first and And does not short-circuit, so every open row is
                    ' saved even after an earlier failure.
                    ret = updateAuftragAZt(MAZt, iMontageauftragsART, iHistoryDaten) And ret
                Else
                    ' Rows without a positive ID are skipped but count as a failure, and the loop
                    ' carries on with the remaining rows.
                    ret = False
                End If
            Else
                ret = False
            End If
        Next

        Return ret
    End Function


End Class
