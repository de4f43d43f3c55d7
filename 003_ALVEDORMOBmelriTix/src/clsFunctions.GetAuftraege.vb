Imports System.Data.OleDb
Imports System.Web.UI


Partial Public Class clsFunctions
#Region "Deklarationen"
#End Region
#Region "Öffentliche Function: getAuftraege"
    ''' <summary>
    ''' Returns the orders of type iMontageauftragsART from the current or archived file for that
    ''' type, sorted by ID. When nothing matches, the result is an empty list, never Nothing.
    ''' </summary>
    Public Shared Function getAuftraege(ByVal iMontageauftragsART As Integer, ByVal iMobStatus As Integer, Optional ByVal iVorgangsArt As Integer = -1, Optional ByVal sVorgangsNr As String = vbNullString, Optional iHistoryDaten As Integer = 0) As System.Collections.Generic.List(Of cls_Auftrag)
        ' Stays empty when the query returns no rows.
        getAuftraege = New System.Collections.Generic.List(Of cls_Auftrag)

        ' The value of FileNamebnMOBAuftraege at the time of the call names the current-data file
        ' for every type other than 3 and 4. The archived name comes from
        ' FileNamebnMOBAuftraegeHistoryConst() instead.
        Dim sFileName As String = FileNamebnMOBAuftraege
        ' Only the value 1 selects archived data; every other value reads current data.
        If iHistoryDaten = 1 Then sFileName = FileNamebnMOBAuftraegeHistoryConst()
        ' Types 3 and 4 have their own files. This check runs after the history check and
        ' overrides its choice. Example: type 3 with iHistoryDaten = 1 reads
        ' bnMOBTagesberichteHistory.mdb. Any other type keeps the order file chosen above.
        If iMontageauftragsART = 3 Then
            ' Type 3 replaces whatever the lines above picked, including the archived order file.
            ' The history flag therefore has to be tested again inside this branch.
            sFileName = FileNamebnMOBTagesberichte
            ' Example: type 3 with iHistoryDaten = 0 stays on FileNamebnMOBTagesberichte. With
            ' iHistoryDaten = 1 it moves to FileNamebnMOBTagesberichteHistory.
            If iHistoryDaten = 1 Then sFileName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            ' Type 4 follows the same pattern as type 3, with its own pair of files. A type such
            ' as 2 matches neither branch and keeps the order file chosen above.
            sFileName = FileNamebnMOBAufmasse
            ' Here too only the flag value 1 switches to the archive, matching the test at the top
            ' of the method.
            If iHistoryDaten = 1 Then sFileName = FileNamebnMOBAufmasseHistory
        End If

        ' Path2App_Data is joined to the file name without a separator, so it must end with one.
        ' The Jet 4.0 provider exists only for 32-bit processes, so the host must run as x86.
        Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + sFileName
        ' Constructing the connection only stores the connection string. The file is not touched
        ' until Conn.Open, so a wrong path or a missing file shows up there as an exception.
        Dim Conn As New OleDbConnection(strConn)

        ' The statement is assembled clause by clause: SELECT, FROM, WHERE with its optional
        ' filters, GROUP BY, then ORDER BY. Every filter has to be appended before the GROUP BY
        ' text, since Jet expects WHERE ahead of it.
        Dim SQL As String
        ' The LEFT JOIN with COUNT(MontAuftragBase64Items.ID) gives one row per order together
        ' with its number of attachments. Orders without attachments still appear with AnzAtt = 0,
        ' because COUNT skips the null IDs of unmatched rows.
        SQL = "SELECT MontAuftrag.ID, MontAuftrag.MontJournID, MontAuftrag.Montageauftragsnummer, MontAuftrag.VorgangsArt, MontAuftrag.VorgangsNr, MontAuftrag.WAnlagenNr, MontAuftrag.Betreff, MontAuftrag.TerminId, MontAuftrag.Termin, MontAuftrag.TerminBis, MontAuftrag.AdrNrGes, MontAuftrag.Name, MontAuftrag.Vorname, MontAuftrag.Zusatz, MontAuftrag.Strasse, MontAuftrag.PLZ, MontAuftrag.Ort, MontAuftrag.Kontakt1, MontAuftrag.Kontakt2, MontAuftrag.Kontakt3, MontAuftrag.AuftrGeber, MontAuftrag.IntBem, MontAuftrag.Kategorie, MontAuftrag.RegieZuProjekt, MontAuftrag.AbtNr, MontAuftrag.Bemerkung, MontAuftrag.Status, MontAuftrag.anStderfUeberg, MontAuftrag.Wiedervorlage, MontAuftrag.AuftrErledigt, MontAuftrag.AuftrErledigtZusatz, MontAuftrag.AuftrAusgefArb, MontAuftrag.CreateUser, MontAuftrag.CreateDate, MontAuftrag.EditUser, MontAuftrag.EditDate, MontAuftrag.MOBStatus, MontAuftrag.MontageauftragsART, MontAuftrag.PlanStunden, MontAuftrag.RechAdrNrGes, MontAuftrag.RechName, MontAuftrag.RechVorname, MontAuftrag.RechZusatz, MontAuftrag.RechStrasse, MontAuftrag.RechPLZ, MontAuftrag.RechOrt, MontAuftrag.ExtAuftragsNummer, MontAuftrag.Unterzeichner, MontAuftrag.Zustellungsart, MontAuftrag.Hauptmonteur, MontAuftrag.Qualifikation, MontAuftrag.mobBedarfsmeldung, MontAuftrag.FolgeauftragPlanstunden, MontAuftrag.FolgeauftragBeschreibung, MontAuftrag.Folgeauftrag, MontAuftrag.TerminISTVon, MontAuftrag.TerminISTBis, MontAuftrag.fkAnsprechpartnerIDRechAdr, MontAuftrag.fkAnsprechpartnerIDLieferAdr, MontAuftrag.NachunternehmerAdrKuerzel, MontAuftrag.NachUnternehmerLeistungstext, MontAuftrag.NachUnternehmerKonditionstext, MontAuftrag.AmpelKennzeichenMobMonteur, MontAuftrag.Anlagenart, MontAuftrag.UnterstatusId, MontAuftrag.InfoFuerMonteur, COUNT(MontAuftragBase64Items.ID) As AnzAtt"
        ' The join yields one row per attachment, so an order with three attachment rows would
        ' come back three times without the grouping below. The join key is fk_MontAuftragID on
        ' the attachment side.
        SQL = SQL + " FROM MontAuftrag LEFT JOIN MontAuftragBase64Items ON MontAuftrag.ID = MontAuftragBase64Items.fk_MontAuftragID"

        ' The type filter is always applied. Integer values are concatenated as digits, while the
        ' text filter goes through a parameter.
        SQL = SQL + " WHERE MontAuftrag.MontageauftragsART = " + iMontageauftragsART.ToString
        ' 0 means all mobile states.
        If iMobStatus <> 0 Then SQL = SQL + " AND MontAuftrag.MOBStatus = " + iMobStatus.ToString
        ' -1, the default, means all order kinds.
        If iVorgangsArt <> -1 Then SQL = SQL + " AND MontAuftrag.VorgangsArt = " + iVorgangsArt.ToString
        ' Nothing and "" both mean no order number filter. VB compares Nothing as equal to "", so
        ' the second test alone already rejects both. And evaluates both sides, but neither side
        ' throws on Nothing.
        Dim bVorgangsNrFilter As Boolean = sVorgangsNr Is vbNullString = False And sVorgangsNr <> ""
        ' OleDb binds "?" placeholders by position, not by name. The parameter added further down
        ' must therefore stay in the same order as the placeholders in the SQL text.
        If bVorgangsNrFilter Then SQL = SQL + " AND MontAuftrag.VorgangsNr = ?"

        ' Because of the COUNT, this list must name every non-aggregated column of the SELECT list
        ' exactly. If a column is added to the SELECT but not here, Jet rejects the query.
        SQL = SQL + " GROUP BY MontAuftrag.ID, MontAuftrag.MontJournID, MontAuftrag.Montageauftragsnummer, MontAuftrag.VorgangsArt, MontAuftrag.VorgangsNr, MontAuftrag.WAnlagenNr, MontAuftrag.Betreff, MontAuftrag.TerminId, MontAuftrag.Termin, MontAuftrag.TerminBis, MontAuftrag.AdrNrGes, MontAuftrag.Name, MontAuftrag.Vorname, MontAuftrag.Zusatz, MontAuftrag.Strasse, MontAuftrag.PLZ, MontAuftrag.Ort, MontAuftrag.Kontakt1, MontAuftrag.Kontakt2, MontAuftrag.Kontakt3, MontAuftrag.AuftrGeber, MontAuftrag.IntBem, MontAuftrag.Kategorie, MontAuftrag.RegieZuProjekt, MontAuftrag.AbtNr, MontAuftrag.Bemerkung, MontAuftrag.Status, MontAuftrag.anStderfUeberg, MontAuftrag.Wiedervorlage, MontAuftrag.AuftrErledigt, MontAuftrag.AuftrErledigtZusatz, MontAuftrag.AuftrAusgefArb, MontAuftrag.CreateUser, MontAuftrag.CreateDate, MontAuftrag.EditUser, MontAuftrag.EditDate, MontAuftrag.MOBStatus, MontAuftrag.MontageauftragsART, MontAuftrag.PlanStunden, MontAuftrag.RechAdrNrGes, MontAuftrag.RechName, MontAuftrag.RechVorname, MontAuftrag.RechZusatz, MontAuftrag.RechStrasse, MontAuftrag.RechPLZ, MontAuftrag.RechOrt, MontAuftrag.ExtAuftragsNummer, MontAuftrag.Unterzeichner, MontAuftrag.Zustellungsart, MontAuftrag.Hauptmonteur, MontAuftrag.Qualifikation, MontAuftrag.mobBedarfsmeldung, MontAuftrag.FolgeauftragPlanstunden, MontAuftrag.FolgeauftragBeschreibung, MontAuftrag.Folgeauftrag, MontAuftrag.TerminISTVon, MontAuftrag.TerminISTBis, MontAuftrag.fkAnsprechpartnerIDRechAdr, MontAuftrag.fkAnsprechpartnerIDLieferAdr, MontAuftrag.NachunternehmerAdrKuerzel, MontAuftrag.NachUnternehmerLeistungstext, MontAuftrag.NachUnternehmerKonditionstext, MontAuftrag.AmpelKennzeichenMobMonteur, MontAuftrag.Anlagenart, MontAuftrag.UnterstatusId, MontAuftrag.InfoFuerMonteur"

        ' Only archived orders of type 0 come newest first (ID DESC). Current data and archived
        ' daily reports and measurement records come oldest first.
        If iHistoryDaten = 1 And iMontageauftragsART = 0 Then
            ' Example: with iHistoryDaten = 1 and type 0, IDs come back as 9, 7, 4. The same rows
            ' read with iHistoryDaten = 0, or with type 3 and the flag set, come back as 4, 7, 9.
            SQL = SQL + " ORDER BY MontAuftrag.ID DESC"
        Else
            ' The list is filled in reader order, so this clause alone decides the order callers
            ' see.
            SQL = SQL + " ORDER BY MontAuftrag.ID ASC"
        End If
        'Daten aktualisieren
        Dim Cmd As New OleDbCommand(SQL, Conn)
        ' The provider ignores the name "VorgangsNr"; only the position counts. The parameter is
        ' added under the same condition as the placeholder, so placeholders and parameters stay
        ' equal in number.
        If bVorgangsNrFilter Then Cmd.Parameters.AddWithValue("VorgangsNr", sVorgangsNr)

        ' The reader is assigned inside the Using block. The code makes no separate Close or
        ' Dispose call on it.
        Dim DR As OleDbDataReader

        ' Using disposes the connection when the block ends, also when reading or parsing throws.
        Conn.Open()
        ' Conn.Open runs just before this block, so ExecuteReader finds the connection already
        ' open, as it requires.
        Using (Conn)
            DR = Cmd.ExecuteReader()
            ' HasRows only guards the loop. With zero rows, Read would return False at once, so
            ' the empty list created at the start of the method is returned either way.
            If DR.HasRows Then
                ' Each Read moves to the next grouped row, which means one row per order, in the
                ' sequence set by ORDER BY.
                While DR.Read()
                    ' A new instance is made for each row, so no two list entries share an object.
                    Dim newAuftrag As New cls_Auftrag
                    ' A column is copied only when it is not null; a null column leaves the
                    ' property at the value a new cls_Auftrag starts with. Values pass through
                    ' ToString and Parse in the same current culture, so both sides agree on date
                    ' and number formats.
                    If Not DR.Item("ID") Is DBNull.Value Then newAuftrag.ID = Integer.Parse(DR.Item("ID").ToString())
                    ' Every name read through DR.Item must appear in both the SELECT list and the
                    ' GROUP BY list above. A name missing from the result set makes DR.Item throw
                    ' IndexOutOfRangeException.
                    If Not DR.Item("MontJournID") Is DBNull.Value Then newAuftrag.MontJournID = Integer.Parse(DR.Item("MontJournID").ToString())
                    If Not DR.Item("Montageauftragsnummer") Is DBNull.Value Then newAuftrag.Montageauftragsnummer = DR.Item("Montageauftragsnummer").ToString()
                    ' Columns are looked up by name, not by position. Reading VorgangsNr before
                    ' VorgangsArt here, while the SELECT lists them the other way round, has no
                    ' effect.
                    If Not DR.Item("VorgangsNr") Is DBNull.Value Then newAuftrag.VorgangsNr = DR.Item("VorgangsNr").ToString()
                    ' Integer.Parse needs the text of a whole number within Int32 range. For
                    ' instance, "3000000000" throws OverflowException and "2,5" throws
                    ' FormatException.
                    If Not DR.Item("VorgangsArt") Is DBNull.Value Then newAuftrag.VorgangsArt = Integer.Parse(DR.Item("VorgangsArt").ToString())
                    ' Text columns are copied with ToString only, so blanks at either end are kept
                    ' as stored. The one exception is AuftrErledigtZusatz further down.
                    If Not DR.Item("Betreff") Is DBNull.Value Then newAuftrag.Betreff = DR.Item("Betreff").ToString()
                    If Not DR.Item("TerminId") Is DBNull.Value Then newAuftrag.TerminId = Integer.Parse(DR.Item("TerminId").ToString())
                    If Not DR.Item("Termin") Is DBNull.Value Then newAuftrag.Termin = Date.Parse(DR.Item("Termin").ToString())
                    If Not DR.Item("TerminBis") Is DBNull.Value Then newAuftrag.TerminBis = Date.Parse(DR.Item("TerminBis").ToString())
                    If Not DR.Item("AdrNrGes") Is DBNull.Value Then newAuftrag.AdrNrGes = DR.Item("AdrNrGes").ToString()
                    If Not DR.Item("Name") Is DBNull.Value Then newAuftrag.Name = DR.Item("Name").ToString()
                    If Not DR.Item("Vorname") Is DBNull.Value Then newAuftrag.Vorname = DR.Item("Vorname").ToString()
                    If Not DR.Item("Zusatz") Is DBNull.Value Then newAuftrag.Zusatz = DR.Item("Zusatz").ToString()
                    If Not DR.Item("Strasse") Is DBNull.Value Then newAuftrag.Strasse = DR.Item("Strasse").ToString()
                    ' PLZ is kept as text, so a value such as "01234" keeps its leading zero.
                    ' Parsing it as a number would turn it into 1234.
                    If Not DR.Item("PLZ") Is DBNull.Value Then newAuftrag.PLZ = DR.Item("PLZ").ToString()
                    If Not DR.Item("Ort") Is DBNull.Value Then newAuftrag.Ort = DR.Item("Ort").ToString()
                    If Not DR.Item("Kontakt1") Is DBNull.Value Then newAuftrag.Kontakt1 = DR.Item("Kontakt1").ToString()
                    If Not DR.Item("Kontakt2") Is DBNull.Value Then newAuftrag.Kontakt2 = DR.Item("Kontakt2").ToString()
                    If Not DR.Item("Kontakt3") Is DBNull.Value Then newAuftrag.Kontakt3 = DR.Item("Kontakt3").ToString()
                    If Not DR.Item("AuftrGeber") Is DBNull.Value Then newAuftrag.AuftrGeber = DR.Item("AuftrGeber").ToString()
                    If Not DR.Item("IntBem") Is DBNull.Value Then newAuftrag.IntBem = DR.Item("IntBem").ToString()
                    If Not DR.Item("Kategorie") Is DBNull.Value Then newAuftrag.Kategorie = DR.Item("Kategorie").ToString()
                    If Not DR.Item("RegieZuProjekt") Is DBNull.Value Then newAuftrag.RegieZuProjekt = DR.Item("RegieZuProjekt").ToString()
                    ' AbtNr, unlike PLZ or AdrNrGes, goes through Integer.Parse, so a stored text
                    ' "007" becomes the number 7.
                    If Not DR.Item("AbtNr") Is DBNull.Value Then newAuftrag.AbtNr = Integer.Parse(DR.Item("AbtNr").ToString())
                    If Not DR.Item("WAnlagenNr") Is DBNull.Value Then newAuftrag.WAnlagenNr = DR.Item("WAnlagenNr").ToString()
                    If Not DR.Item("Bemerkung") Is DBNull.Value Then newAuftrag.Bemerkung = DR.Item("Bemerkung").ToString()
                    ' Status and MOBStatus, read further down, are separate columns. The
                    ' iMobStatus filter of this method tests only MOBStatus.
                    If Not DR.Item("Status") Is DBNull.Value Then newAuftrag.Status = Integer.Parse(DR.Item("Status").ToString())
                    If Not DR.Item("AuftrErledigt") Is DBNull.Value Then newAuftrag.AuftrErledigt = Integer.Parse(DR.Item("AuftrErledigt").ToString())
                    ' Unlike the other text columns, trailing blanks are cut here.
                    If Not DR.Item("AuftrErledigtZusatz") Is DBNull.Value Then newAuftrag.AuftrErledigtZusatz = DR.Item("AuftrErledigtZusatz").ToString().TrimEnd()
                    If Not DR.Item("AuftrAusgefArb") Is DBNull.Value Then newAuftrag.AuftrAusgefArb = DR.Item("AuftrAusgefArb").ToString()
                    ' CreateUser and EditUser are copied as plain text. No further lookup happens
                    ' for them here.
                    If Not DR.Item("CreateUser") Is DBNull.Value Then newAuftrag.CreateUser = DR.Item("CreateUser").ToString()
                    ' CreateDate and EditDate go through the same ToString and Date.Parse round
                    ' trip as Termin and TerminBis.
                    If Not DR.Item("CreateDate") Is DBNull.Value Then newAuftrag.CreateDate = Date.Parse(DR.Item("CreateDate").ToString())
                    If Not DR.Item("EditUser") Is DBNull.Value Then newAuftrag.EditUser = DR.Item("EditUser").ToString()
                    If Not DR.Item("EditDate") Is DBNull.Value Then newAuftrag.EditDate = Date.Parse(DR.Item("EditDate").ToString())
                    ' Boolean.Parse accepts only "True" or "False", so this column must come back
                    ' as a Yes/No value. A numeric value would throw.
                    If Not DR.Item("anStderfUeberg") Is DBNull.Value Then newAuftrag.anStderfUeberg = Boolean.Parse(DR.Item("anStderfUeberg").ToString())
                    If Not DR.Item("Wiedervorlage") Is DBNull.Value Then newAuftrag.Wiedervorlage = Date.Parse(DR.Item("Wiedervorlage").ToString())
                    ' MOBStatus is the column tested by the iMobStatus filter in the WHERE clause.
                    ' With iMobStatus = 0, rows of every MOBStatus value arrive here.
                    If Not DR.Item("MOBStatus") Is DBNull.Value Then newAuftrag.MOBStatus = Integer.Parse(DR.Item("MOBStatus").ToString())
                    ' The WHERE clause always requires MontageauftragsART to equal the requested
                    ' type, and that equality excludes nulls. Every object in the list therefore
                    ' carries the requested iMontageauftragsART.
                    If Not DR.Item("MontageauftragsART") Is DBNull.Value Then newAuftrag.MontageauftragsART = Integer.Parse(DR.Item("MontageauftragsART").ToString())
                    ' Double.Parse uses the current culture's decimal separator, the same one
                    ' ToString has just written. Under de-DE, for example, 7.5 becomes "7,5" and
                    ' is read back as 7.5.
                    If Not DR.Item("PlanStunden") Is DBNull.Value Then newAuftrag.PlanStunden = Double.Parse(DR.Item("PlanStunden").ToString())
                    ' The Rech-prefixed columns are copied as text in the same way as Name,
                    ' Vorname, Strasse, PLZ and Ort above.
                    If Not DR.Item("RechAdrNrGes") Is DBNull.Value Then newAuftrag.RechAdrNrGes = DR.Item("RechAdrNrGes").ToString()
                    If Not DR.Item("RechName") Is DBNull.Value Then newAuftrag.RechName = DR.Item("RechName").ToString()
                    If Not DR.Item("RechVorname") Is DBNull.Value Then newAuftrag.RechVorname = DR.Item("RechVorname").ToString()
                    If Not DR.Item("RechZusatz") Is DBNull.Value Then newAuftrag.RechZusatz = DR.Item("RechZusatz").ToString()
                    If Not DR.Item("RechStrasse") Is DBNull.Value Then newAuftrag.RechStrasse = DR.Item("RechStrasse").ToString()
                    If Not DR.Item("RechPLZ") Is DBNull.Value Then newAuftrag.RechPLZ = DR.Item("RechPLZ").ToString()
                    If Not DR.Item("RechOrt") Is DBNull.Value Then newAuftrag.RechOrt = DR.Item("RechOrt").ToString()

                    If Not DR.Item("ExtAuftragsNummer") Is DBNull.Value Then newAuftrag.ExtAuftragsNummer = DR.Item("ExtAuftragsNummer").ToString()
                    If Not DR.Item("Unterzeichner") Is DBNull.Value Then newAuftrag.Unterzeichner = DR.Item("Unterzeichner").ToString()
                    ' Zustellungsart and Hauptmonteur are parsed as whole numbers, so both must
                    ' hold Int32-range digits or the whole call fails.
                    If Not DR.Item("Zustellungsart") Is DBNull.Value Then newAuftrag.Zustellungsart = Integer.Parse(DR.Item("Zustellungsart").ToString())
                    If Not DR.Item("Hauptmonteur") Is DBNull.Value Then newAuftrag.Hauptmonteur = Integer.Parse(DR.Item("Hauptmonteur").ToString())
                    If Not DR.Item("Qualifikation") Is DBNull.Value Then newAuftrag.Qualifikation = DR.Item("Qualifikation").ToString()
                    If Not DR.Item("mobBedarfsmeldung") Is DBNull.Value Then newAuftrag.mobBedarfsmeldung = Integer.Parse(DR.Item("mobBedarfsmeldung").ToString())
                    ' FolgeauftragPlanstunden uses the same culture-bound Double round trip as
                    ' PlanStunden.
                    If Not DR.Item("FolgeauftragPlanstunden") Is DBNull.Value Then newAuftrag.FolgeauftragPlanstunden = Double.Parse(DR.Item("FolgeauftragPlanstunden").ToString())
                    If Not DR.Item("FolgeauftragBeschreibung") Is DBNull.Value Then newAuftrag.FolgeauftragBeschreibung = DR.Item("FolgeauftragBeschreibung").ToString()
                    If Not DR.Item("Folgeauftrag") Is DBNull.Value Then newAuftrag.Folgeauftrag = Integer.Parse(DR.Item("Folgeauftrag").ToString())

                    ' COUNT never yields null, so this is always set, with 0 for orders without
                    ' attachments.
                    If Not DR.Item("AnzAtt") Is DBNull.Value Then newAuftrag.x_Info_CountAttachments = Integer.Parse(DR.Item("AnzAtt").ToString())

                    ' TerminISTVon and TerminISTBis are read separately from Termin and TerminBis,
                    ' and each column on its own. One may be set while another keeps its initial
                    ' value.
                    If Not DR.Item("TerminISTVon") Is DBNull.Value Then newAuftrag.TerminISTVon = Date.Parse(DR.Item("TerminISTVon").ToString())
                    If Not DR.Item("TerminISTBis") Is DBNull.Value Then newAuftrag.TerminISTBis = Date.Parse(DR.Item("TerminISTBis").ToString())
                    ' Each of these two ID columns is parsed independently. A null in one leaves
                    ' only that property unchanged.
                    If Not DR.Item("fkAnsprechpartnerIDRechAdr") Is DBNull.Value Then newAuftrag.fkAnsprechpartnerIDRechAdr = Integer.Parse(DR.Item("fkAnsprechpartnerIDRechAdr").ToString())
                    If Not DR.Item("fkAnsprechpartnerIDLieferAdr") Is DBNull.Value Then newAuftrag.fkAnsprechpartnerIDLieferAdr = Integer.Parse(DR.Item("fkAnsprechpartnerIDLieferAdr").ToString())

                    If Not DR.Item("NachunternehmerAdrKuerzel") Is DBNull.Value Then newAuftrag.NachunternehmerAdrKuerzel = DR.Item("NachunternehmerAdrKuerzel").ToString()
                    If Not DR.Item("NachUnternehmerLeistungstext") Is DBNull.Value Then newAuftrag.NachUnternehmerLeistungstext = DR.Item("NachUnternehmerLeistungstext").ToString()
                    If Not DR.Item("NachUnternehmerKonditionstext") Is DBNull.Value Then newAuftrag.NachUnternehmerKonditionstext = DR.Item("NachUnternehmerKonditionstext").ToString()
                    ' AmpelKennzeichenMobMonteur also goes through Boolean.Parse, so the same
                    ' Yes/No requirement as for anStderfUeberg applies.
                    If Not DR.Item("AmpelKennzeichenMobMonteur") Is DBNull.Value Then newAuftrag.AmpelKennzeichenMobMonteur = Boolean.Parse(DR.Item("AmpelKennzeichenMobMonteur").ToString())

                    If Not DR.Item("Anlagenart") Is DBNull.Value Then newAuftrag.Anlagenart = Integer.Parse(DR.Item("Anlagenart").ToString())
                    If Not DR.Item("UnterstatusId") Is DBNull.Value Then newAuftrag.UnterstatusId = Integer.Parse(DR.Item("UnterstatusId").ToString())
                    ' InfoFuerMonteur is the last column in both SQL lists. A new column has to be
                    ' added in three places: the SELECT list, the GROUP BY list and a copy step
                    ' here.
                    If Not DR.Item("InfoFuerMonteur") Is DBNull.Value Then newAuftrag.InfoFuerMonteur = DR.Item("InfoFuerMonteur").ToString()

                    ' The object is added only after every column has been copied. If any Parse
                    ' throws, the exception leaves the method and the caller gets none of the rows
                    ' read so far.
                    getAuftraege.Add(newAuftrag)
                End While
            End If
        End Using
    End Function
#End Region
#Region "Öffentliche Function: getAuftrag"
    ''' <summary>
    ''' Returns the order with the given ID, read from the file chosen by type and history flag as
    ''' in getAuftraege. Returns Nothing if no row has that ID.
    ''' </summary>
    Public Shared Function getAuftrag(ByVal ID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As cls_Auftrag
        ' This empty instance is what gets filled when a row exists. The Else branch at the end
        ' replaces it with Nothing.
        getAuftrag = New cls_Auftrag

        ' Starts from the constant file name, not the shared field used by getAuftraege.
        Dim sFileName As String = FileNamebnMOBAuftraegeConst
        ' This is the same archive name function as in getAuftraege, so both methods read the same
        ' archive for types other than 3 and 4.
        If iHistoryDaten = 1 Then sFileName = FileNamebnMOBAuftraegeHistoryConst()
        ' This type override repeats the one in getAuftraege. If the two drift apart, getAuftrag
        ' would look for an ID in a different file from the one getAuftraege listed it from.
        If iMontageauftragsART = 3 Then
            sFileName = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then sFileName = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            sFileName = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then sFileName = FileNamebnMOBAufmasseHistory
        End If

        ' The connection string is built exactly as in getAuftraege, with the same provider and
        ' path requirements.
        Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path2App_Data + sFileName
        Dim Conn As New OleDbConnection(strConn)

        ' There is no aggregate in this query, so no GROUP BY is needed.
        Dim SQL As String
        ' SELECT * without the attachment join, so this method does not fill
        ' x_Info_CountAttachments.
        SQL = "SELECT MontAuftrag.* FROM MontAuftrag WHERE MontAuftrag.ID = " + ID.ToString

        'Daten aktualisieren
        Dim Cmd As New OleDbCommand(SQL, Conn)

        Dim DR As OleDbDataReader

        ' The connection must be open before ExecuteReader runs as the first step inside the
        ' block.
        Conn.Open()
        ' As in getAuftraege, this Using block is the only place where the connection is released;
        ' there is no separate Close call.
        Using (Conn)
            ' ID is concatenated as digits, with a leading minus sign for negative values, the
            ' same way getAuftraege concatenates its integer filters.
            DR = Cmd.ExecuteReader()
            ' With no matching row, this method returns Nothing, while getAuftraege returns an
            ' empty list in the same situation.
            If DR.HasRows Then
                ' Only the first matching row is read.
                DR.Read()
                ' SELECT MontAuftrag.* returns every table column, so unlike getAuftraege nothing
                ' in the SQL needs editing when a column is read here. The column only has to
                ' exist in the table, otherwise DR.Item throws IndexOutOfRangeException.
                If Not DR.Item("ID") Is DBNull.Value Then getAuftrag.ID = Integer.Parse(DR.Item("ID").ToString())
                If Not DR.Item("MontJournID") Is DBNull.Value Then getAuftrag.MontJournID = Integer.Parse(DR.Item("MontJournID").ToString())
                If Not DR.Item("Montageauftragsnummer") Is DBNull.Value Then getAuftrag.Montageauftragsnummer = DR.Item("Montageauftragsnummer").ToString()
                If Not DR.Item("VorgangsNr") Is DBNull.Value Then getAuftrag.VorgangsNr = DR.Item("VorgangsNr").ToString()
                If Not DR.Item("VorgangsArt") Is DBNull.Value Then getAuftrag.VorgangsArt = Integer.Parse(DR.Item("VorgangsArt").ToString())
                If Not DR.Item("Betreff") Is DBNull.Value Then getAuftrag.Betreff = DR.Item("Betreff").ToString()
                If Not DR.Item("TerminId") Is DBNull.Value Then getAuftrag.TerminId = Integer.Parse(DR.Item("TerminId").ToString())
                ' Date columns use the same current-culture ToString and Date.Parse round trip as
                ' in getAuftraege.
                If Not DR.Item("Termin") Is DBNull.Value Then getAuftrag.Termin = Date.Parse(DR.Item("Termin").ToString())
                If Not DR.Item("TerminBis") Is DBNull.Value Then getAuftrag.TerminBis = Date.Parse(DR.Item("TerminBis").ToString())
                If Not DR.Item("AdrNrGes") Is DBNull.Value Then getAuftrag.AdrNrGes = DR.Item("AdrNrGes").ToString()
                If Not DR.Item("Name") Is DBNull.Value Then getAuftrag.Name = DR.Item("Name").ToString()
                If Not DR.Item("Vorname") Is DBNull.Value Then getAuftrag.Vorname = DR.Item("Vorname").ToString()
                If Not DR.Item("Zusatz") Is DBNull.Value Then getAuftrag.Zusatz = DR.Item("Zusatz").ToString()
                If Not DR.Item("Strasse") Is DBNull.Value Then getAuftrag.Strasse = DR.Item("Strasse").ToString()
                If Not DR.Item("PLZ") Is DBNull.Value Then getAuftrag.PLZ = DR.Item("PLZ").ToString()
                If Not DR.Item("Ort") Is DBNull.Value Then getAuftrag.Ort = DR.Item("Ort").ToString()
                If Not DR.Item("Kontakt1") Is DBNull.Value Then getAuftrag.Kontakt1 = DR.Item("Kontakt1").ToString()
                If Not DR.Item("Kontakt2") Is DBNull.Value Then getAuftrag.Kontakt2 = DR.Item("Kontakt2").ToString()
                If Not DR.Item("Kontakt3") Is DBNull.Value Then getAuftrag.Kontakt3 = DR.Item("Kontakt3").ToString()
                If Not DR.Item("AuftrGeber") Is DBNull.Value Then getAuftrag.AuftrGeber = DR.Item("AuftrGeber").ToString()
                If Not DR.Item("IntBem") Is DBNull.Value Then getAuftrag.IntBem = DR.Item("IntBem").ToString()
                If Not DR.Item("Kategorie") Is DBNull.Value Then getAuftrag.Kategorie = DR.Item("Kategorie").ToString()
                If Not DR.Item("RegieZuProjekt") Is DBNull.Value Then getAuftrag.RegieZuProjekt = DR.Item("RegieZuProjekt").ToString()
                ' AbtNr is parsed to an Integer here as well, so leading zeros in its stored text
                ' are dropped, as in the list method.
                If Not DR.Item("AbtNr") Is DBNull.Value Then getAuftrag.AbtNr = Integer.Parse(DR.Item("AbtNr").ToString())
                If Not DR.Item("WAnlagenNr") Is DBNull.Value Then getAuftrag.WAnlagenNr = DR.Item("WAnlagenNr").ToString()
                If Not DR.Item("Bemerkung") Is DBNull.Value Then getAuftrag.Bemerkung = DR.Item("Bemerkung").ToString()
                If Not DR.Item("Status") Is DBNull.Value Then getAuftrag.Status = Integer.Parse(DR.Item("Status").ToString())
                If Not DR.Item("AuftrErledigt") Is DBNull.Value Then getAuftrag.AuftrErledigt = Integer.Parse(DR.Item("AuftrErledigt").ToString())
                ' TrimEnd here matches getAuftraege, so both methods give the same
                ' AuftrErledigtZusatz text for the same row.
                If Not DR.Item("AuftrErledigtZusatz") Is DBNull.Value Then getAuftrag.AuftrErledigtZusatz = DR.Item("AuftrErledigtZusatz").ToString().TrimEnd()
                If Not DR.Item("AuftrAusgefArb") Is DBNull.Value Then getAuftrag.AuftrAusgefArb = DR.Item("AuftrAusgefArb").ToString()
                If Not DR.Item("CreateUser") Is DBNull.Value Then getAuftrag.CreateUser = DR.Item("CreateUser").ToString()
                If Not DR.Item("CreateDate") Is DBNull.Value Then getAuftrag.CreateDate = Date.Parse(DR.Item("CreateDate").ToString())
                If Not DR.Item("EditUser") Is DBNull.Value Then getAuftrag.EditUser = DR.Item("EditUser").ToString()
                If Not DR.Item("EditDate") Is DBNull.Value Then getAuftrag.EditDate = Date.Parse(DR.Item("EditDate").ToString())
                ' Boolean.Parse here has the same Yes/No requirement as in getAuftraege; numeric
                ' text would throw FormatException.
                If Not DR.Item("anStderfUeberg") Is DBNull.Value Then getAuftrag.anStderfUeberg = Boolean.Parse(DR.Item("anStderfUeberg").ToString())
                If Not DR.Item("Wiedervorlage") Is DBNull.Value Then getAuftrag.Wiedervorlage = Date.Parse(DR.Item("Wiedervorlage").ToString())
                If Not DR.Item("MOBStatus") Is DBNull.Value Then getAuftrag.MOBStatus = Integer.Parse(DR.Item("MOBStatus").ToString())
                If Not DR.Item("MontageauftragsART") Is DBNull.Value Then getAuftrag.MontageauftragsART = Integer.Parse(DR.Item("MontageauftragsART").ToString())
                ' PlanStunden, and FolgeauftragPlanstunden further down, use Double.Parse in the
                ' current culture, as in the list method.
                If Not DR.Item("PlanStunden") Is DBNull.Value Then getAuftrag.PlanStunden = Double.Parse(DR.Item("PlanStunden").ToString())
                If Not DR.Item("RechAdrNrGes") Is DBNull.Value Then getAuftrag.RechAdrNrGes = DR.Item("RechAdrNrGes").ToString()
                If Not DR.Item("RechName") Is DBNull.Value Then getAuftrag.RechName = DR.Item("RechName").ToString()
                If Not DR.Item("RechVorname") Is DBNull.Value Then getAuftrag.RechVorname = DR.Item("RechVorname").ToString()
                If Not DR.Item("RechZusatz") Is DBNull.Value Then getAuftrag.RechZusatz = DR.Item("RechZusatz").ToString()
                If Not DR.Item("RechStrasse") Is DBNull.Value Then getAuftrag.RechStrasse = DR.Item("RechStrasse").ToString()
                If Not DR.Item("RechPLZ") Is DBNull.Value Then getAuftrag.RechPLZ = DR.Item("RechPLZ").ToString()
                If Not DR.Item("RechOrt") Is DBNull.Value Then getAuftrag.RechOrt = DR.Item("RechOrt").ToString()

                If Not DR.Item("ExtAuftragsNummer") Is DBNull.Value Then getAuftrag.ExtAuftragsNummer = DR.Item("ExtAuftragsNummer").ToString()
                If Not DR.Item("Unterzeichner") Is DBNull.Value Then getAuftrag.Unterzeichner = DR.Item("Unterzeichner").ToString()
                If Not DR.Item("Zustellungsart") Is DBNull.Value Then getAuftrag.Zustellungsart = Integer.Parse(DR.Item("Zustellungsart").ToString())
                ' Hauptmonteur must be whole-number text in Int32 range, just as in getAuftraege.
                If Not DR.Item("Hauptmonteur") Is DBNull.Value Then getAuftrag.Hauptmonteur = Integer.Parse(DR.Item("Hauptmonteur").ToString())
                If Not DR.Item("Qualifikation") Is DBNull.Value Then getAuftrag.Qualifikation = DR.Item("Qualifikation").ToString()
                If Not DR.Item("mobBedarfsmeldung") Is DBNull.Value Then getAuftrag.mobBedarfsmeldung = Integer.Parse(DR.Item("mobBedarfsmeldung").ToString())
                If Not DR.Item("FolgeauftragPlanstunden") Is DBNull.Value Then getAuftrag.FolgeauftragPlanstunden = Double.Parse(DR.Item("FolgeauftragPlanstunden").ToString())
                If Not DR.Item("FolgeauftragBeschreibung") Is DBNull.Value Then getAuftrag.FolgeauftragBeschreibung = DR.Item("FolgeauftragBeschreibung").ToString()
                If Not DR.Item("Folgeauftrag") Is DBNull.Value Then getAuftrag.Folgeauftrag = Integer.Parse(DR.Item("Folgeauftrag").ToString())

                If Not DR.Item("TerminISTVon") Is DBNull.Value Then getAuftrag.TerminISTVon = Date.Parse(DR.Item("TerminISTVon").ToString())
                If Not DR.Item("TerminISTBis") Is DBNull.Value Then getAuftrag.TerminISTBis = Date.Parse(DR.Item("TerminISTBis").ToString())

                If Not DR.Item("fkAnsprechpartnerIDRechAdr") Is DBNull.Value Then getAuftrag.fkAnsprechpartnerIDRechAdr = Integer.Parse(DR.Item("fkAnsprechpartnerIDRechAdr").ToString())
                If Not DR.Item("fkAnsprechpartnerIDLieferAdr") Is DBNull.Value Then getAuftrag.fkAnsprechpartnerIDLieferAdr = Integer.Parse(DR.Item("fkAnsprechpartnerIDLieferAdr").ToString())

                If Not DR.Item("NachunternehmerAdrKuerzel") Is DBNull.Value Then getAuftrag.NachunternehmerAdrKuerzel = DR.Item("NachunternehmerAdrKuerzel").ToString()
                If Not DR.Item("NachUnternehmerLeistungstext") Is DBNull.Value Then getAuftrag.NachUnternehmerLeistungstext = DR.Item("NachUnternehmerLeistungstext").ToString()
                If Not DR.Item("NachUnternehmerKonditionstext") Is DBNull.Value Then getAuftrag.NachUnternehmerKonditionstext = DR.Item("NachUnternehmerKonditionstext").ToString()
                ' AmpelKennzeichenMobMonteur needs True or False text, as anStderfUeberg does
                ' above.
                If Not DR.Item("AmpelKennzeichenMobMonteur") Is DBNull.Value Then getAuftrag.AmpelKennzeichenMobMonteur = Boolean.Parse(DR.Item("AmpelKennzeichenMobMonteur").ToString())

                If Not DR.Item("Anlagenart") Is DBNull.Value Then getAuftrag.Anlagenart = Integer.Parse(DR.Item("Anlagenart").ToString())
                If Not DR.Item("UnterstatusId") Is DBNull.Value Then getAuftrag.UnterstatusId = Integer.Parse(DR.Item("UnterstatusId").ToString())
                ' Apart from AnzAtt, these copy steps mirror those of getAuftraege column for
                ' column. A column added to one method should be added to the other, so that both
                ' return equally filled objects.
                If Not DR.Item("InfoFuerMonteur") Is DBNull.Value Then getAuftrag.InfoFuerMonteur = DR.Item("InfoFuerMonteur").ToString()
            Else
                ' Replaces the empty instance created above, so callers must check for Nothing
                ' before using the result.
                getAuftrag = Nothing
            End If
        End Using
    End Function
#End Region
End Class
