' Reads and writes tables in a local Jet database file whose path is built from Path2App_Data and
' FileNamebnMOBAdressen. One path loads the assignment history of an address into cls_Auftrag
' objects, newest first, and another inserts one such history record. Three helpers either update
' or insert single lookup rows for salutations, places and selections, keyed by an integer ID.
' Every method opens its own connection and puts text values into OLE DB positional "?" parameters
' while writing numbers and dates straight into the SQL text. The write methods catch errors, show
' a message box and return False; the read method lets exceptions reach its caller.
Imports System.Net.Mail
Imports System.Web.Script.Serialization.JavaScriptSerializer
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class clsFunctions

#Region "Adress Montage Journal History"
    ''' <summary>
    ''' DbMobAdressen (lokale Montage-Adresstabelle)
    ''' Get MontJournHistory-Entries by Adr_Nr (fast immer nur ein Wert)
    ''' </summary>
    ''' <param name="sAdrNrGes"></param>
    ''' <param name="sMontageauftragsnummerAusgenommen">Zu Bearbeitender Auftrag wird ausgenommen</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getAdressMontJournHistoryAuftraege(ByVal sAdrNrGes As String, Optional ByVal sMontageauftragsnummerAusgenommen As String = "") As List(Of cls_Auftrag)
        ' The list is created before the query runs and is returned even when no row matches, so
        ' callers get an empty list, never Nothing.
        Dim la = New List(Of cls_Auftrag)

        Dim MdbFile As String = FileNamebnMOBAdressen
        ' The data source is a plain concatenation of Path2App_Data and the file name, so the
        ' folder value must already end with a path separator for the file to be found.
        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & MdbFile

        Dim ReadConnection As New OleDbConnection(ConnString)
        Dim ReadCommand As OleDbCommand
        Dim ReadReader As OleDbDataReader

        Dim strSQL As String = "SELECT MontJournHistory.* FROM MontJournHistory WHERE"
        strSQL = strSQL + " MontJournHistory.AdrNrGes = ?"
        ' The default empty string means no exclusion, so every history row of the address is
        ' returned; any non-empty order number drops the rows carrying exactly that number.
        If sMontageauftragsnummerAusgenommen <> "" Then
            strSQL = strSQL + " AND MontJournHistory.Montageauftragsnummer <> ?"
        End If
        ' Newest appointment comes first; rows with the same Termin are ordered by descending ID,
        ' so the most recently inserted one leads.
        strSQL = strSQL + " ORDER BY Termin DESC, ID DESC"

        ReadCommand = New OleDbCommand(strSQL, ReadConnection)
        ' OLE DB binds "?" placeholders by position and ignores the parameter names, so the order
        ' of AddWithValue calls must follow the placeholder order. A Nothing address number is
        ' sent as an empty string, which matches only rows whose AdrNrGes is an empty text and not
        ' rows where it is NULL.
        ReadCommand.Parameters.AddWithValue("@AdrNrGes", If(sAdrNrGes, ""))
        ' This test must stay identical to the one that adds the second placeholder, otherwise the
        ' parameter count and placeholder count differ and the command fails.
        If sMontageauftragsnummerAusgenommen <> "" Then
            ReadCommand.Parameters.AddWithValue("@Montageauftragsnummer", sMontageauftragsnummerAusgenommen)
        End If

        ReadConnection.Open()
        ' The Using block closes the connection when the loop ends or when a conversion below
        ' throws; there is no Catch here, so a parse error leaves the method and no partial list
        ' is returned.
        Using ReadConnection
            ReadReader = ReadCommand.ExecuteReader()
            If ReadReader.HasRows Then
                Do While ReadReader.Read
                    ' A fresh object per row; any DBNull column is skipped and keeps the default
                    ' value that cls_Auftrag gives it.
                    Dim lo As New cls_Auftrag
                    ' Numbers go through ToString and Parse, so a value that is not a valid
                    ' integer in text form throws and aborts the whole read.
                    If ReadReader.Item("ID") IsNot DBNull.Value Then lo.ID = Integer.Parse(ReadReader.Item("ID").ToString)
                    If ReadReader.Item("MontJournID") IsNot DBNull.Value Then lo.MontJournID = Integer.Parse(ReadReader.Item("MontJournID").ToString)
                    If ReadReader.Item("Montageauftragsnummer") IsNot DBNull.Value Then lo.Montageauftragsnummer = ReadReader.Item("Montageauftragsnummer").ToString
                    If ReadReader.Item("VorgangsNr") IsNot DBNull.Value Then lo.VorgangsNr = ReadReader.Item("VorgangsNr").ToString
                    If ReadReader.Item("VorgangsArt") IsNot DBNull.Value Then lo.VorgangsArt = Integer.Parse(ReadReader.Item("VorgangsArt").ToString)
                    If ReadReader.Item("Betreff") IsNot DBNull.Value Then lo.Betreff = ReadReader.Item("Betreff").ToString
                    If ReadReader.Item("TerminId") IsNot DBNull.Value Then lo.TerminId = Integer.Parse(ReadReader.Item("TerminId").ToString)
                    ' Dates are turned into text and parsed back under the current culture, so
                    ' both steps use the same format and the value survives the round trip.
                    If ReadReader.Item("Termin") IsNot DBNull.Value Then lo.Termin = Date.Parse(ReadReader.Item("Termin").ToString)
                    If ReadReader.Item("TerminBis") IsNot DBNull.Value Then lo.TerminBis = Date.Parse(ReadReader.Item("TerminBis").ToString)
                    If ReadReader.Item("AdrNrGes") IsNot DBNull.Value Then lo.AdrNrGes = ReadReader.Item("AdrNrGes").ToString
                    If ReadReader.Item("Name") IsNot DBNull.Value Then lo.Name = ReadReader.Item("Name").ToString
                    If ReadReader.Item("Vorname") IsNot DBNull.Value Then lo.Vorname = ReadReader.Item("Vorname").ToString
                    If ReadReader.Item("Zusatz") IsNot DBNull.Value Then lo.Zusatz = ReadReader.Item("Zusatz").ToString
                    If ReadReader.Item("Strasse") IsNot DBNull.Value Then lo.Strasse = ReadReader.Item("Strasse").ToString
                    If ReadReader.Item("PLZ") IsNot DBNull.Value Then lo.PLZ = ReadReader.Item("PLZ").ToString
                    If ReadReader.Item("Ort") IsNot DBNull.Value Then lo.Ort = ReadReader.Item("Ort").ToString
                    If ReadReader.Item("Kontakt1") IsNot DBNull.Value Then lo.Kontakt1 = ReadReader.Item("Kontakt1").ToString
                    If ReadReader.Item("Kontakt2") IsNot DBNull.Value Then lo.Kontakt2 = ReadReader.Item("Kontakt2").ToString
                    If ReadReader.Item("Kontakt3") IsNot DBNull.Value Then lo.Kontakt3 = ReadReader.Item("Kontakt3").ToString
                    If ReadReader.Item("AuftrGeber") IsNot DBNull.Value Then lo.AuftrGeber = ReadReader.Item("AuftrGeber").ToString
                    If ReadReader.Item("IntBem") IsNot DBNull.Value Then lo.IntBem = ReadReader.Item("IntBem").ToString
                    If ReadReader.Item("Kategorie") IsNot DBNull.Value Then lo.Kategorie = ReadReader.Item("Kategorie").ToString
                    If ReadReader.Item("RegieZuProjekt") IsNot DBNull.Value Then lo.RegieZuProjekt = ReadReader.Item("RegieZuProjekt").ToString
                    If ReadReader.Item("AbtNr") IsNot DBNull.Value Then lo.AbtNr = Integer.Parse(ReadReader.Item("AbtNr").ToString)
                    If ReadReader.Item("WAnlagenNr") IsNot DBNull.Value Then lo.WAnlagenNr = ReadReader.Item("WAnlagenNr").ToString
                    If ReadReader.Item("Bemerkung") IsNot DBNull.Value Then lo.Bemerkung = ReadReader.Item("Bemerkung").ToString
                    If ReadReader.Item("Status") IsNot DBNull.Value Then lo.Status = Integer.Parse(ReadReader.Item("Status").ToString)
                    If ReadReader.Item("AuftrErledigt") IsNot DBNull.Value Then lo.AuftrErledigt = Integer.Parse(ReadReader.Item("AuftrErledigt").ToString)
                    If ReadReader.Item("AuftrErledigtZusatz") IsNot DBNull.Value Then lo.AuftrErledigtZusatz = ReadReader.Item("AuftrErledigtZusatz").ToString
                    If ReadReader.Item("AuftrAusgefArb") IsNot DBNull.Value Then lo.AuftrAusgefArb = ReadReader.Item("AuftrAusgefArb").ToString
                    If ReadReader.Item("CreateUser") IsNot DBNull.Value Then lo.CreateUser = ReadReader.Item("CreateUser").ToString
                    If ReadReader.Item("CreateDate") IsNot DBNull.Value Then lo.CreateDate = Date.Parse(ReadReader.Item("CreateDate").ToString)
                    If ReadReader.Item("EditUser") IsNot DBNull.Value Then lo.EditUser = ReadReader.Item("EditUser").ToString
                    If ReadReader.Item("EditDate") IsNot DBNull.Value Then lo.EditDate = Date.Parse(ReadReader.Item("EditDate").ToString)
                    ' Boolean.Parse accepts the text "True" or "False", which is what a Yes/No
                    ' column value produces through ToString.
                    If ReadReader.Item("anStderfUeberg") IsNot DBNull.Value Then lo.anStderfUeberg = Boolean.Parse(ReadReader.Item("anStderfUeberg").ToString)
                    If ReadReader.Item("Wiedervorlage") IsNot DBNull.Value Then lo.Wiedervorlage = Date.Parse(ReadReader.Item("Wiedervorlage").ToString)
                    If ReadReader.Item("MOBStatus") IsNot DBNull.Value Then lo.MOBStatus = Integer.Parse(ReadReader.Item("MOBStatus").ToString)
                    If ReadReader.Item("MontageauftragsART") IsNot DBNull.Value Then lo.MontageauftragsART = Integer.Parse(ReadReader.Item("MontageauftragsART").ToString)
                    ' As with dates, the double is formatted and parsed under the same culture, so
                    ' a German decimal comma such as "7,5" comes back as 7.5.
                    If ReadReader.Item("PlanStunden") IsNot DBNull.Value Then lo.PlanStunden = Double.Parse(ReadReader.Item("PlanStunden").ToString)
                    If ReadReader.Item("RechAdrNrGes") IsNot DBNull.Value Then lo.RechAdrNrGes = ReadReader.Item("RechAdrNrGes").ToString
                    If ReadReader.Item("RechName") IsNot DBNull.Value Then lo.RechName = ReadReader.Item("RechName").ToString
                    If ReadReader.Item("RechVorname") IsNot DBNull.Value Then lo.RechVorname = ReadReader.Item("RechVorname").ToString
                    If ReadReader.Item("RechZusatz") IsNot DBNull.Value Then lo.RechZusatz = ReadReader.Item("RechZusatz").ToString
                    If ReadReader.Item("RechStrasse") IsNot DBNull.Value Then lo.RechStrasse = ReadReader.Item("RechStrasse").ToString
                    If ReadReader.Item("RechPLZ") IsNot DBNull.Value Then lo.RechPLZ = ReadReader.Item("RechPLZ").ToString
                    If ReadReader.Item("RechOrt") IsNot DBNull.Value Then lo.RechOrt = ReadReader.Item("RechOrt").ToString
                    If ReadReader.Item("ExtAuftragsNummer") IsNot DBNull.Value Then lo.ExtAuftragsNummer = ReadReader.Item("ExtAuftragsNummer").ToString
                    If ReadReader.Item("Unterzeichner") IsNot DBNull.Value Then lo.Unterzeichner = ReadReader.Item("Unterzeichner").ToString
                    If ReadReader.Item("Zustellungsart") IsNot DBNull.Value Then lo.Zustellungsart = Integer.Parse(ReadReader.Item("Zustellungsart").ToString)
                    If ReadReader.Item("Hauptmonteur") IsNot DBNull.Value Then lo.Hauptmonteur = Integer.Parse(ReadReader.Item("Hauptmonteur").ToString)
                    If ReadReader.Item("Qualifikation") IsNot DBNull.Value Then lo.Qualifikation = ReadReader.Item("Qualifikation").ToString
                    If ReadReader.Item("mobBedarfsmeldung") IsNot DBNull.Value Then lo.mobBedarfsmeldung = Integer.Parse(ReadReader.Item("mobBedarfsmeldung").ToString)
                    If ReadReader.Item("FolgeauftragPlanstunden") IsNot DBNull.Value Then lo.FolgeauftragPlanstunden = Double.Parse(ReadReader.Item("FolgeauftragPlanstunden").ToString)
                    If ReadReader.Item("FolgeauftragBeschreibung") IsNot DBNull.Value Then lo.FolgeauftragBeschreibung = ReadReader.Item("FolgeauftragBeschreibung").ToString
                    If ReadReader.Item("Folgeauftrag") IsNot DBNull.Value Then lo.Folgeauftrag = Integer.Parse(ReadReader.Item("Folgeauftrag").ToString)
                    If ReadReader.Item("TerminISTVon") IsNot DBNull.Value Then lo.TerminISTVon = Date.Parse(ReadReader.Item("TerminISTVon").ToString)
                    If ReadReader.Item("TerminISTBis") IsNot DBNull.Value Then lo.TerminISTBis = Date.Parse(ReadReader.Item("TerminISTBis").ToString)
                    If ReadReader.Item("fkAnsprechpartnerIDRechAdr") IsNot DBNull.Value Then lo.fkAnsprechpartnerIDRechAdr = Integer.Parse(ReadReader.Item("fkAnsprechpartnerIDRechAdr").ToString)
                    If ReadReader.Item("fkAnsprechpartnerIDLieferAdr") IsNot DBNull.Value Then lo.fkAnsprechpartnerIDLieferAdr = Integer.Parse(ReadReader.Item("fkAnsprechpartnerIDLieferAdr").ToString)
                    If ReadReader.Item("NachunternehmerAdrKuerzel") IsNot DBNull.Value Then lo.NachunternehmerAdrKuerzel = ReadReader.Item("NachunternehmerAdrKuerzel").ToString
                    If ReadReader.Item("NachUnternehmerLeistungstext") IsNot DBNull.Value Then lo.NachUnternehmerLeistungstext = ReadReader.Item("NachUnternehmerLeistungstext").ToString
                    If ReadReader.Item("NachUnternehmerKonditionstext") IsNot DBNull.Value Then lo.NachUnternehmerKonditionstext = ReadReader.Item("NachUnternehmerKonditionstext").ToString
                    If ReadReader.Item("AmpelKennzeichenMobMonteur") IsNot DBNull.Value Then lo.AmpelKennzeichenMobMonteur = Boolean.Parse(ReadReader.Item("AmpelKennzeichenMobMonteur").ToString)
                    If ReadReader.Item("Anlagenart") IsNot DBNull.Value Then lo.Anlagenart = Integer.Parse(ReadReader.Item("Anlagenart").ToString)
                    ' The row is added only after all columns were read, so a row that throws
                    ' never enters the list.
                    la.Add(lo)
                Loop
            End If
        End Using

        Return la
    End Function

    ''' <summary>
    ''' Stores the value (Nothing becomes an empty string) at the end of the shared list and returns
    ''' the "?" placeholder that goes into the SQL text. Because each call appends in the order the
    ''' SQL is assembled, the list position of a value matches the position of its placeholder.
    ''' </summary>
    Private Shared Function TextParameter(ByVal parameterValues As List(Of String), ByVal value As String) As String
        parameterValues.Add(If(value, ""))
        Return "?"
    End Function

    ''' <summary>
    ''' Writes one cls_Auftrag as a new MontJournHistory row and returns True on success or False
    ''' after showing an error box.
    ''' </summary>
    Private Shared Function insertAdressMontJournHistoryAuftrag(ByVal newAuftrag As cls_Auftrag) As Boolean
        Dim result As Boolean = True

        Dim MdbFile As String = FileNamebnMOBAdressen
        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & MdbFile

        ' The three long text fields are cut to their first 250 characters on the passed object
        ' itself, so the caller's object keeps the shortened text; a 300-character Betreff ends up
        ' as its first 250 characters in both the object and the database.
        If newAuftrag.Betreff.Length > 250 Then newAuftrag.Betreff = newAuftrag.Betreff.Substring(0, 250)
        If newAuftrag.Bemerkung.Length > 250 Then newAuftrag.Bemerkung = newAuftrag.Bemerkung.Substring(0, 250)
        If newAuftrag.AuftrErledigtZusatz.Length > 250 Then newAuftrag.AuftrErledigtZusatz = newAuftrag.AuftrErledigtZusatz.Substring(0, 250)

        ' ID gibt es nur in der Datenbank welche lokal im Projekt abgelegt ist
        ' Hier wird die ID aber nur für die lokale Adressverwaltung im Mobiltelefon benötigt!
        Dim InsertCommand As OleDbCommand
        ' Collects the text values in placeholder order; it is filled only through TextParameter
        ' while the SQL string is built.
        Dim parameterValues As New List(Of String)
        ' The column list and the VALUES list must keep the same order one to one. Numbers go
        ' straight into the text through ToString, while text goes through TextParameter. Visual
        ' Basic evaluates the concatenation from left to right, so moving a TextParameter call
        ' changes both the SQL and the parameter order together, but writing a "?" by hand would
        ' shift every later value.
        Dim strSQL As String = "INSERT INTO MontJournHistory (MontJournId, Montageauftragsnummer, VorgangsNr, VorgangsArt, WAnlagenNr, Betreff, TerminId, Termin, TerminBis, AdrNrGes, Name, Vorname, Zusatz, Strasse, PLZ, Ort, Kontakt1, Kontakt2, Kontakt3, AuftrGeber, IntBem, Kategorie, RegieZuProjekt, AbtNr, Bemerkung, Status, AuftrErledigt, AuftrErledigtZusatz, AuftrAusgefArb, CreateUser, CreateDate, EditUser, EditDate, anStderfUeberg, Wiedervorlage, MOBStatus, MontageauftragsART, PlanStunden, RechAdrNrGes, RechName, RechVorname, RechZusatz, RechStrasse, RechPLZ, RechOrt, ExtAuftragsNummer, Unterzeichner, Zustellungsart, Hauptmonteur, Qualifikation, mobBedarfsmeldung, FolgeauftragPlanstunden, FolgeauftragBeschreibung, Folgeauftrag, TerminISTVon, TerminISTBis, fkAnsprechpartnerIDRechAdr, fkAnsprechpartnerIDLieferAdr, NachunternehmerAdrKuerzel, NachUnternehmerLeistungstext, NachUnternehmerKonditionstext, AmpelKennzeichenMobMonteur, Anlagenart) VALUES (" + newAuftrag.MontJournID.ToString + ", " + TextParameter(parameterValues, newAuftrag.Montageauftragsnummer) + ", " + TextParameter(parameterValues, newAuftrag.VorgangsNr) + ", " + newAuftrag.VorgangsArt.ToString + ", " + TextParameter(parameterValues, newAuftrag.WAnlagenNr) + ", " + TextParameter(parameterValues, newAuftrag.Betreff) + ", " + newAuftrag.TerminId.ToString + ", "
        ' A Date equal to Nothing is the type's default value and is written as NULL; any other
        ' value becomes a Jet literal in # delimiters, with year first so that day and month
        ' cannot be swapped.
        If Not newAuftrag.Termin = Nothing Then
            strSQL = strSQL + "#" + newAuftrag.Termin.ToString("yyyy-MM-dd HH:mm:ss") + "#, "
        Else
            strSQL = strSQL + "NULL, "
        End If

        If Not newAuftrag.TerminBis = Nothing Then
            strSQL = strSQL + "#" + newAuftrag.TerminBis.ToString("yyyy-MM-dd HH:mm:ss") + "#, "
        Else
            strSQL = strSQL + "NULL, "
        End If

        strSQL = strSQL + TextParameter(parameterValues, newAuftrag.AdrNrGes) + ", " + TextParameter(parameterValues, newAuftrag.Name) + ", " + TextParameter(parameterValues, newAuftrag.Vorname) + ", " + TextParameter(parameterValues, newAuftrag.Zusatz) + ", " + TextParameter(parameterValues, newAuftrag.Strasse) + ", " + TextParameter(parameterValues, newAuftrag.PLZ) + ", " + TextParameter(parameterValues, newAuftrag.Ort) + ", " + TextParameter(parameterValues, newAuftrag.Kontakt1) + ", " + TextParameter(parameterValues, newAuftrag.Kontakt2) + ", " + TextParameter(parameterValues, newAuftrag.Kontakt3) + ", " + TextParameter(parameterValues, newAuftrag.AuftrGeber) + ", " + TextParameter(parameterValues, newAuftrag.IntBem) + ", " + TextParameter(parameterValues, newAuftrag.Kategorie) + ", " + TextParameter(parameterValues, newAuftrag.RegieZuProjekt) + ", " + newAuftrag.AbtNr.ToString + ", " + TextParameter(parameterValues, newAuftrag.Bemerkung) + ", " + newAuftrag.Status.ToString + ", "
        ' A value equal to its default (zero for a number) is stored as NULL instead of that
        ' value, so a zero AuftrErledigt cannot be told apart from a missing one once saved.
        If Not newAuftrag.AuftrErledigt = Nothing Then
            strSQL = strSQL + newAuftrag.AuftrErledigt.ToString + ", "
        Else
            strSQL = strSQL + "NULL, "
        End If
        ' This is the already shortened AuftrErledigtZusatz from the top of the method.
        strSQL = strSQL + TextParameter(parameterValues, newAuftrag.AuftrErledigtZusatz) + ", "
        strSQL = strSQL + TextParameter(parameterValues, newAuftrag.AuftrAusgefArb) + ", "

        strSQL = strSQL + TextParameter(parameterValues, newAuftrag.CreateUser) + ", "
        ' Creation and edit timestamps follow the same rule as Termin: default means NULL,
        ' otherwise a # literal.
        If Not newAuftrag.CreateDate = Nothing Then
            strSQL = strSQL + "#" + newAuftrag.CreateDate.ToString("yyyy-MM-dd HH:mm:ss") + "#, "
        Else
            strSQL = strSQL + "NULL, "
        End If

        strSQL = strSQL + TextParameter(parameterValues, newAuftrag.EditUser) + ", "
        If Not newAuftrag.EditDate = Nothing Then
            strSQL = strSQL + "#" + newAuftrag.EditDate.ToString("yyyy-MM-dd HH:mm:ss") + "#, "
        Else
            strSQL = strSQL + "NULL, "
        End If
        ' The Boolean is written as the word True or False, which Jet SQL accepts as a literal.
        strSQL = strSQL + newAuftrag.anStderfUeberg.ToString + ", "

        If Not newAuftrag.Wiedervorlage = Nothing Then
            strSQL = strSQL + "#" + newAuftrag.Wiedervorlage.ToString("yyyy-MM-dd HH:mm:ss") + "#, "
        Else
            strSQL = strSQL + "NULL, "
        End If

        strSQL = strSQL + newAuftrag.MOBStatus.ToString + ", "
        strSQL = strSQL + newAuftrag.MontageauftragsART.ToString + ", "
        ' The hours are formatted under the current culture, so a comma decimal separator is
        ' replaced by a point for the SQL text. For example 7.5 hours is formatted as "7,5" under
        ' German settings and written as 7.5; under a culture that already uses a point nothing
        ' changes.
        strSQL = strSQL + newAuftrag.PlanStunden.ToString.Replace(",", ".") + ", "

        ' The billing address block follows the same text-parameter rule as the delivery address
        ' above.
        strSQL = strSQL + TextParameter(parameterValues, newAuftrag.RechAdrNrGes) + ", " + TextParameter(parameterValues, newAuftrag.RechName) + ", " + TextParameter(parameterValues, newAuftrag.RechVorname) + ", " + TextParameter(parameterValues, newAuftrag.RechZusatz) + ", " + TextParameter(parameterValues, newAuftrag.RechStrasse) + ", " + TextParameter(parameterValues, newAuftrag.RechPLZ) + ", " + TextParameter(parameterValues, newAuftrag.RechOrt) + ", " + TextParameter(parameterValues, newAuftrag.ExtAuftragsNummer) + ", "
        strSQL = strSQL + TextParameter(parameterValues, newAuftrag.Unterzeichner) + ", " + newAuftrag.Zustellungsart.ToString + ", " + newAuftrag.Hauptmonteur.ToString + ", " + TextParameter(parameterValues, newAuftrag.Qualifikation) + ", " + newAuftrag.mobBedarfsmeldung.ToString + ", "
        ' The follow-up planned hours get the same comma-to-point change as PlanStunden.
        strSQL = strSQL + newAuftrag.FolgeauftragPlanstunden.ToString.Replace(",", ".") + ", " + TextParameter(parameterValues, newAuftrag.FolgeauftragBeschreibung) + ", " + newAuftrag.Folgeauftrag.ToString + ", "

        ' Actual start and end times are optional; default values go in as NULL.
        If Not newAuftrag.TerminISTVon = Nothing Then
            strSQL = strSQL + "#" + newAuftrag.TerminISTVon.ToString("yyyy-MM-dd HH:mm:ss") + "#, "
        Else
            strSQL = strSQL + "NULL, "
        End If

        If Not newAuftrag.TerminISTBis = Nothing Then
            strSQL = strSQL + "#" + newAuftrag.TerminISTBis.ToString("yyyy-MM-dd HH:mm:ss") + "#, "
        Else
            strSQL = strSQL + "NULL, "
        End If

        ' Ansprechpartner:
        strSQL = strSQL + newAuftrag.fkAnsprechpartnerIDRechAdr.ToString + ", " + newAuftrag.fkAnsprechpartnerIDLieferAdr.ToString + ", " + TextParameter(parameterValues, newAuftrag.NachunternehmerAdrKuerzel) + ", " + TextParameter(parameterValues, newAuftrag.NachUnternehmerLeistungstext) + ", " + TextParameter(parameterValues, newAuftrag.NachUnternehmerKonditionstext) + ", "
        ' Same True/False literal as anStderfUeberg.
        strSQL = strSQL + newAuftrag.AmpelKennzeichenMobMonteur.ToString + ", "
        ' The closing parenthesis ends the VALUES list; the number of values written must equal
        ' the number of columns named above, or Jet rejects the statement.
        strSQL = strSQL + newAuftrag.Anlagenart.ToString + ")"

        ' The command gets its own new connection, which the Using block below closes after the
        ' insert.
        InsertCommand = New OleDbCommand(strSQL, New OleDbConnection(ConnString))
        ' All parameters carry the same name "?", so only their position links them to the
        ' placeholders built earlier.
        For Each parameterValue As String In parameterValues
            InsertCommand.Parameters.AddWithValue("?", parameterValue)
        Next
        ' Only opening and executing are guarded; a failure there shows a message and returns
        ' False instead of throwing.
        Try
            InsertCommand.Connection.Open()
            Using InsertCommand.Connection
                InsertCommand.ExecuteNonQuery()
            End Using
        Catch excep As Exception
            ' The box shows the full exception text, including its stack trace, and blocks until
            ' the user closes it.
            Windows.Forms.MessageBox.Show("Schwerwiegender Fehler beim Einfügen von historischen Auftragsdaten in die lokale Adress-Datenbank: " & vbNewLine & vbNewLine & excep.ToString, "Fehler insert MontJournHistory", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        End Try

        Return result
    End Function
#End Region

#Region "Non Web-static private functions"

    ''' <summary>
    ''' Updates the salutation row with this AnredeID when one exists, otherwise inserts it with
    ''' that same ID. Both branches set AnredeStatus to 1 and BriefAnredeId to -1, so after a
    ''' successful call the row is in the same state whichever branch ran.
    ''' </summary>
    Private Shared Function updateAnrede(ByVal AnredeID As Integer, ByVal Anrede As String) As Boolean
        Dim result As Boolean = True
        Dim ReadCommand As OleDbCommand
        Dim UpdateCommand As OleDbCommand
        Dim ReadReader As OleDbDataReader

        Dim MdbFile As String = FileNamebnMOBAdressen
        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & MdbFile

        ' The integer ID is formatted into the SQL text; only the salutation text goes through a
        ' parameter.
        ReadCommand = New OleDbCommand("SELECT AdrAnreden.* FROM AdrAnreden WHERE AdrAnreden.AnredeId = " & AnredeID.ToString, New OleDbConnection(ConnString))

        Try
            ReadCommand.Connection.Open()
            Using ReadCommand.Connection
                ReadReader = ReadCommand.ExecuteReader()
                ' An existing row decides the branch. For AnredeID 3, a present row 3 gets its
                ' text replaced, while a missing row 3 is created with that ID.
                If ReadReader.HasRows = True Then
                    Dim strSQL As String = "UPDATE AdrAnreden SET Anrede = ?, AnredeStatus = 1, BriefAnredeId = -1 WHERE AnredeId = " & AnredeID.ToString
                    ' The write reuses the connection already opened for the lookup, so both
                    ' statements run within the one Using block.
                    UpdateCommand = New OleDbCommand(strSQL, ReadCommand.Connection)
                    UpdateCommand.Parameters.AddWithValue("@Anrede", If(Anrede, ""))
                    UpdateCommand.ExecuteNonQuery()
                Else
                    ' Neue Anrede hinzufügen:
                    Dim strSQL As String = "INSERT INTO AdrAnreden (AnredeId, Anrede, AnredeStatus, BriefAnredeId) VALUES (" & AnredeID.ToString & ", ?, 1, -1)"
                    UpdateCommand = New OleDbCommand(strSQL, ReadCommand.Connection)
                    UpdateCommand.Parameters.AddWithValue("@Anrede", If(Anrede, ""))
                    UpdateCommand.ExecuteNonQuery()
                End If
            End Using
        Catch excep As Exception
            ' Any error during lookup or write ends up here; the method returns False and shows
            ' the exception text.
            result = False
            Windows.Forms.MessageBox.Show("Fehler beim Update der Adress-Anrede: " & excep.ToString)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Updates or inserts the place row for OrtId in the same way as updateAnrede; the single PLZ
    ''' argument fills both PLZ and PLZN, and OrtTyp is written as an integer into the SQL text.
    ''' </summary>
    Private Shared Function updateOrt(ByVal OrtId As Integer, ByVal Ort As String, ByVal PLZ As String, ByVal Land As String, ByVal OrtTyp As Integer) As Boolean
        Dim result As Boolean = True
        Dim ReadCommand As OleDbCommand
        Dim UpdateCommand As OleDbCommand
        Dim ReadReader As OleDbDataReader

        Dim MdbFile As String = FileNamebnMOBAdressen
        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & MdbFile

        ReadCommand = New OleDbCommand("SELECT AdrOrte.* FROM AdrOrte WHERE AdrOrte.OrtID = " & OrtId.ToString, New OleDbConnection(ConnString))

        Try
            ReadCommand.Connection.Open()
            Using ReadCommand.Connection
                ReadReader = ReadCommand.ExecuteReader()
                If ReadReader.HasRows = True Then
                    ' The parameters must follow the placeholder order Ort, Land, PLZ, PLZN, not
                    ' the argument order of the method (Ort, PLZ, Land).
                    Dim strSQL As String = "UPDATE AdrOrte SET Ort = ?, Land = ?, PLZ = ?, PLZN = ?, OrtTyp = " & OrtTyp.ToString & " WHERE OrtID = " & OrtId.ToString
                    UpdateCommand = New OleDbCommand(strSQL, ReadCommand.Connection)
                    UpdateCommand.Parameters.AddWithValue("@Ort", If(Ort, ""))
                    UpdateCommand.Parameters.AddWithValue("@Land", If(Land, ""))
                    UpdateCommand.Parameters.AddWithValue("@PLZ", If(PLZ, ""))
                    UpdateCommand.Parameters.AddWithValue("@PLZN", If(PLZ, ""))
                    UpdateCommand.ExecuteNonQuery()
                Else
                    ' Neuen Ort hinzufügen:
                    Dim strSQL As String = "INSERT INTO AdrOrte (OrtID, Ort, Land, PLZ, PLZN, OrtTyp) VALUES (" & OrtId.ToString & ", ?, ?, ?, ?, " & OrtTyp.ToString + ")"
                    UpdateCommand = New OleDbCommand(strSQL, ReadCommand.Connection)
                    ' The insert uses the same placeholder order as the update, so the four
                    ' parameters are added in the same sequence.
                    UpdateCommand.Parameters.AddWithValue("@Ort", If(Ort, ""))
                    UpdateCommand.Parameters.AddWithValue("@Land", If(Land, ""))
                    UpdateCommand.Parameters.AddWithValue("@PLZ", If(PLZ, ""))
                    UpdateCommand.Parameters.AddWithValue("@PLZN", If(PLZ, ""))
                    UpdateCommand.ExecuteNonQuery()
                End If
            End Using
        Catch excep As Exception
            result = False
            ' Failure returns False after the message, whichever branch was running.
            Windows.Forms.MessageBox.Show("Fehler beim Update des Adress-Ortes: " & excep.ToString)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Updates or inserts the selection row for SelektId in the same way as updateAnrede;
    ''' SelektIndex is written as an integer into the SQL text and only the selection text is a
    ''' parameter.
    ''' </summary>
    Private Shared Function updateSelekt(ByVal SelektId As Integer, ByVal SelektIndex As Integer, ByVal Selekt As String) As Boolean
        Dim result As Boolean = True
        Dim ReadCommand As OleDbCommand
        Dim UpdateCommand As OleDbCommand
        Dim ReadReader As OleDbDataReader

        Dim MdbFile As String = FileNamebnMOBAdressen
        Dim ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & MdbFile

        ReadCommand = New OleDbCommand("SELECT AdrSelekts.* FROM AdrSelekts WHERE AdrSelekts.SelektId = " & SelektId.ToString, New OleDbConnection(ConnString))

        Try
            ReadCommand.Connection.Open()
            Using ReadCommand.Connection
                ReadReader = ReadCommand.ExecuteReader()
                If ReadReader.HasRows = True Then
                    ' An existing row gets both its text and its SelektIndex replaced, so calling
                    ' again with a different index moves the entry.
                    Dim strSQL As String = "UPDATE AdrSelekts SET Selekt = ?, SelektIndex = " & SelektIndex.ToString & " WHERE SelektId = " & SelektId.ToString
                    UpdateCommand = New OleDbCommand(strSQL, ReadCommand.Connection)
                    UpdateCommand.Parameters.AddWithValue("@Selekt", If(Selekt, ""))
                    UpdateCommand.ExecuteNonQuery()
                Else
                    ' Neuen Selekt hinzufügen:
                    Dim strSQL As String = "INSERT INTO AdrSelekts (SelektId, Selekt, SelektIndex) VALUES (" & SelektId.ToString & ", ?, " & SelektIndex.ToString & ")"
                    UpdateCommand = New OleDbCommand(strSQL, ReadCommand.Connection)
                    UpdateCommand.Parameters.AddWithValue("@Selekt", If(Selekt, ""))
                    UpdateCommand.ExecuteNonQuery()
                End If
            End Using
        Catch excep As Exception
            result = False
            ' The message includes SelektIndex, so the box shows which entry failed.
            Windows.Forms.MessageBox.Show("Fehler beim Update der Adress-Selekts (" & SelektIndex.ToString & "): " & excep.ToString)
        End Try

        Return result
    End Function

#End Region

End Class
