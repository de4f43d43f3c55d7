' Reads montage-order records from Jet (Access) database files and returns them as cls_Auftrag
' objects, or returns the highest record ID. Each of the three shared functions first picks the
' database file in the same way. The default is the orders file, or its history variant when
' iHistoryDaten is 1. When iMontageauftragsART is 3 or 4, the daily-report file or the measurement
' file replaces it, again with a history variant. Each function then opens an OleDb connection to
' Path2App_Data plus that file name, runs one query against MontAuftrag, and maps the first row it
' gets. The calls share no state besides the class's file-name and path members, which are read at
' call time, so they can be called in any order.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic
Imports System.Drawing.Image
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports System.Web
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Linq
Imports System.Web.Script.Serialization

Partial Public Class clsFunctions


#Region "Variable Declarations"
#End Region


#Region "Tab Montageauftraege Methods"


    ''' <summary>
    ''' Returns the MontAuftrag row with the given Montageauftragsnummer from the file chosen by
    ''' iMontageauftragsART and iHistoryDaten, or Nothing when no row matches. If several rows share
    ''' the number, the one with the highest ID is returned.
    ''' </summary>
    Public Shared Function getAuftrag(ByVal sMontageauftragsnummer As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As cls_Auftrag
        ' The object is created before the query, so any column that is DBNull leaves its property
        ' at the value cls_Auftrag gives it on construction.
        Dim tmpMontAuftraege As cls_Auftrag = New cls_Auftrag
        ' Any iMontageauftragsART other than 3 or 4 (for example 0, 1 or 2) stays on the orders
        ' file, or on its history file when iHistoryDaten is 1. Values of iHistoryDaten other than
        ' 1 are treated as current data.
        Dim sFilename As String = FileNamebnMOBAuftraege
        ' The history choice for the orders file is made before the type check. The branches below
        ' overwrite sFilename completely, so each branch must test iHistoryDaten again itself.
        If iHistoryDaten = 1 Then
            sFilename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        ' Worked case: iMontageauftragsART = 3 and iHistoryDaten = 1. The earlier step set the
        ' orders history file, this branch replaces it with the daily-report file, and the inner
        ' test then switches to the daily-report history file.
        If iMontageauftragsART = 3 Then
            sFilename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                sFilename = FileNamebnMOBTagesberichteHistory
            End If
        Else
            ' Same pattern for type 4. For example, iMontageauftragsART = 4 and iHistoryDaten = 0
            ' ends on the measurement file, and the orders file chosen earlier is discarded.
            If iMontageauftragsART = 4 Then
                sFilename = FileNamebnMOBAufmasse
                If iHistoryDaten = 1 Then
                    sFilename = FileNamebnMOBAufmasseHistory
                End If
            End If

        End If
        ' Path2App_Data and the file name are joined with no separator added, so Path2App_Data
        ' must already end where the file name begins.
        Dim ConnTMontAuftraege As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFilename)
        ' TOP 1 combined with ORDER BY ID DESC makes the newest row (the highest ID) win when one
        ' order number occurs more than once in the table.
        Dim CommTMonteure As New OleDbCommand("SELECT TOP 1 MontAuftrag.* FROM MontAuftrag WHERE MontAuftrag.Montageauftragsnummer = ? ORDER BY MontAuftrag.ID DESC", ConnTMontAuftraege)
        ' OleDb binds the ? placeholders by position, not by name, so the parameter name is only a
        ' label and the order of Parameters must match the placeholders. A Nothing number is sent
        ' as an empty string, which matches only rows whose number is stored as an empty string.
        CommTMonteure.Parameters.AddWithValue("@Montageauftragsnummer", If(sMontageauftragsnummer, ""))
        ConnTMontAuftraege.Open()
        Dim readerAuftrag As OleDbDataReader
        ' Leaving this Using block disposes the connection, also when a Parse call below throws.
        ' The reader is read inside the block, so it is used only while the connection is open.
        Using ConnTMontAuftraege
            readerAuftrag = CommTMonteure.ExecuteReader()
            ' HasRows distinguishes "no match" from a match. Only one Read follows, so at most the
            ' first returned row is mapped.
            If readerAuftrag.HasRows Then
                readerAuftrag.Read()
                ' Every column follows the same pattern: skip DBNull, otherwise convert the value
                ' to text and parse it into the property's type. A value whose text does not parse
                ' (for example a non-numeric ID) throws FormatException and ends the whole call
                ' without a result.
                If Not (readerAuftrag("ID") Is DBNull.Value) Then tmpMontAuftraege.ID = Integer.Parse(readerAuftrag("ID").ToString())
                If Not (readerAuftrag("MontJournID") Is DBNull.Value) Then tmpMontAuftraege.MontJournID = Integer.Parse(readerAuftrag("MontJournID").ToString())
                If Not (readerAuftrag("Montageauftragsnummer") Is DBNull.Value) Then tmpMontAuftraege.Montageauftragsnummer = readerAuftrag("Montageauftragsnummer").ToString()
                If Not (readerAuftrag("VorgangsNr") Is DBNull.Value) Then tmpMontAuftraege.VorgangsNr = readerAuftrag("VorgangsNr").ToString()
                If Not (readerAuftrag("VorgangsArt") Is DBNull.Value) Then tmpMontAuftraege.VorgangsArt = Integer.Parse(readerAuftrag("VorgangsArt").ToString())
                If Not (readerAuftrag("Betreff") Is DBNull.Value) Then tmpMontAuftraege.Betreff = readerAuftrag("Betreff").ToString()
                If Not (readerAuftrag("TerminId") Is DBNull.Value) Then tmpMontAuftraege.TerminId = Integer.Parse(readerAuftrag("TerminId").ToString())
                ' Date columns round-trip through ToString and DateTime.Parse, and both use the
                ' current culture, so the text produced by ToString is read back in the same
                ' format.
                If Not (readerAuftrag("Termin") Is DBNull.Value) Then tmpMontAuftraege.Termin = DateTime.Parse(readerAuftrag("Termin").ToString())
                If Not (readerAuftrag("TerminBis") Is DBNull.Value) Then tmpMontAuftraege.TerminBis = DateTime.Parse(readerAuftrag("TerminBis").ToString())
                If Not (readerAuftrag("AdrNrGes") Is DBNull.Value) Then tmpMontAuftraege.AdrNrGes = readerAuftrag("AdrNrGes").ToString()
                If Not (readerAuftrag("Name") Is DBNull.Value) Then tmpMontAuftraege.Name = readerAuftrag("Name").ToString()
                If Not (readerAuftrag("Vorname") Is DBNull.Value) Then tmpMontAuftraege.Vorname = readerAuftrag("Vorname").ToString()
                If Not (readerAuftrag("Zusatz") Is DBNull.Value) Then tmpMontAuftraege.Zusatz = readerAuftrag("Zusatz").ToString()
                If Not (readerAuftrag("Strasse") Is DBNull.Value) Then tmpMontAuftraege.Strasse = readerAuftrag("Strasse").ToString()
                If Not (readerAuftrag("PLZ") Is DBNull.Value) Then tmpMontAuftraege.PLZ = readerAuftrag("PLZ").ToString()
                If Not (readerAuftrag("Ort") Is DBNull.Value) Then tmpMontAuftraege.Ort = readerAuftrag("Ort").ToString()
                If Not (readerAuftrag("Kontakt1") Is DBNull.Value) Then tmpMontAuftraege.Kontakt1 = readerAuftrag("Kontakt1").ToString()
                If Not (readerAuftrag("Kontakt2") Is DBNull.Value) Then tmpMontAuftraege.Kontakt2 = readerAuftrag("Kontakt2").ToString()
                If Not (readerAuftrag("Kontakt3") Is DBNull.Value) Then tmpMontAuftraege.Kontakt3 = readerAuftrag("Kontakt3").ToString()
                If Not (readerAuftrag("AuftrGeber") Is DBNull.Value) Then tmpMontAuftraege.AuftrGeber = readerAuftrag("AuftrGeber").ToString()
                If Not (readerAuftrag("IntBem") Is DBNull.Value) Then tmpMontAuftraege.IntBem = readerAuftrag("IntBem").ToString()
                If Not (readerAuftrag("Kategorie") Is DBNull.Value) Then tmpMontAuftraege.Kategorie = readerAuftrag("Kategorie").ToString()
                If Not (readerAuftrag("RegieZuProjekt") Is DBNull.Value) Then tmpMontAuftraege.RegieZuProjekt = readerAuftrag("RegieZuProjekt").ToString()
                If Not (readerAuftrag("AbtNr") Is DBNull.Value) Then tmpMontAuftraege.AbtNr = Integer.Parse(readerAuftrag("AbtNr").ToString())
                If Not (readerAuftrag("WAnlagenNr") Is DBNull.Value) Then tmpMontAuftraege.WAnlagenNr = readerAuftrag("WAnlagenNr").ToString()
                If Not (readerAuftrag("Bemerkung") Is DBNull.Value) Then tmpMontAuftraege.Bemerkung = readerAuftrag("Bemerkung").ToString()
                If Not (readerAuftrag("Status") Is DBNull.Value) Then tmpMontAuftraege.Status = Integer.Parse(readerAuftrag("Status").ToString())
                If Not (readerAuftrag("AuftrErledigt") Is DBNull.Value) Then tmpMontAuftraege.AuftrErledigt = Integer.Parse(readerAuftrag("AuftrErledigt").ToString())
                ' Only this column is trimmed. Trailing spaces are cut, so a stored value such as
                ' "erledigt   " becomes "erledigt", while leading spaces are kept.
                If Not (readerAuftrag("AuftrErledigtZusatz") Is DBNull.Value) Then tmpMontAuftraege.AuftrErledigtZusatz = readerAuftrag("AuftrErledigtZusatz").ToString().TrimEnd()
                If Not (readerAuftrag("AuftrAusgefArb") Is DBNull.Value) Then tmpMontAuftraege.AuftrAusgefArb = readerAuftrag("AuftrAusgefArb").ToString()
                If Not (readerAuftrag("CreateUser") Is DBNull.Value) Then tmpMontAuftraege.CreateUser = readerAuftrag("CreateUser").ToString()
                If Not (readerAuftrag("CreateDate") Is DBNull.Value) Then tmpMontAuftraege.CreateDate = DateTime.Parse(readerAuftrag("CreateDate").ToString())
                If Not (readerAuftrag("EditUser") Is DBNull.Value) Then tmpMontAuftraege.EditUser = readerAuftrag("EditUser").ToString()
                If Not (readerAuftrag("EditDate") Is DBNull.Value) Then tmpMontAuftraege.EditDate = DateTime.Parse(readerAuftrag("EditDate").ToString())
                ' Boolean.Parse accepts only the texts "True" and "False" (case-insensitive). This
                ' works when the column reads back as a Boolean, but a numeric value such as -1 or
                ' 0 would throw FormatException.
                If Not (readerAuftrag("anStderfUeberg") Is DBNull.Value) Then tmpMontAuftraege.anStderfUeberg = Boolean.Parse(readerAuftrag("anStderfUeberg").ToString())
                If Not (readerAuftrag("Wiedervorlage") Is DBNull.Value) Then tmpMontAuftraege.Wiedervorlage = DateTime.Parse(readerAuftrag("Wiedervorlage").ToString())
                If Not (readerAuftrag("MOBStatus") Is DBNull.Value) Then tmpMontAuftraege.MOBStatus = Integer.Parse(readerAuftrag("MOBStatus").ToString())
                If Not (readerAuftrag("MontageauftragsART") Is DBNull.Value) Then tmpMontAuftraege.MontageauftragsART = Integer.Parse(readerAuftrag("MontageauftragsART").ToString())
                ' Double.Parse uses the current culture, just as ToString does. With a German
                ' culture, for example, 7.5 is written as "7,5" and parsed back to 7.5.
                If Not (readerAuftrag("PlanStunden") Is DBNull.Value) Then tmpMontAuftraege.PlanStunden = Double.Parse(readerAuftrag("PlanStunden").ToString())
                If Not (readerAuftrag("RechAdrNrGes") Is DBNull.Value) Then tmpMontAuftraege.RechAdrNrGes = readerAuftrag("RechAdrNrGes").ToString()
                If Not (readerAuftrag("RechName") Is DBNull.Value) Then tmpMontAuftraege.RechName = readerAuftrag("RechName").ToString()
                If Not (readerAuftrag("RechVorname") Is DBNull.Value) Then tmpMontAuftraege.RechVorname = readerAuftrag("RechVorname").ToString()
                If Not (readerAuftrag("RechZusatz") Is DBNull.Value) Then tmpMontAuftraege.RechZusatz = readerAuftrag("RechZusatz").ToString()
                If Not (readerAuftrag("RechStrasse") Is DBNull.Value) Then tmpMontAuftraege.RechStrasse = readerAuftrag("RechStrasse").ToString()
                If Not (readerAuftrag("RechPLZ") Is DBNull.Value) Then tmpMontAuftraege.RechPLZ = readerAuftrag("RechPLZ").ToString()
                If Not (readerAuftrag("RechOrt") Is DBNull.Value) Then tmpMontAuftraege.RechOrt = readerAuftrag("RechOrt").ToString()
                If Not (readerAuftrag("ExtAuftragsNummer") Is DBNull.Value) Then tmpMontAuftraege.ExtAuftragsNummer = readerAuftrag("ExtAuftragsNummer").ToString()
                If Not (readerAuftrag("Unterzeichner") Is DBNull.Value) Then tmpMontAuftraege.Unterzeichner = readerAuftrag("Unterzeichner").ToString()
                If Not (readerAuftrag("Zustellungsart") Is DBNull.Value) Then tmpMontAuftraege.Zustellungsart = Integer.Parse(readerAuftrag("Zustellungsart").ToString())
                If Not (readerAuftrag("Hauptmonteur") Is DBNull.Value) Then tmpMontAuftraege.Hauptmonteur = Integer.Parse(readerAuftrag("Hauptmonteur").ToString())
                If Not (readerAuftrag("Qualifikation") Is DBNull.Value) Then tmpMontAuftraege.Qualifikation = readerAuftrag("Qualifikation").ToString()
                'nur wenn Bedarfsmeldung - Eintrag muss das Feld 0 sein
                If Not (readerAuftrag("mobBedarfsmeldung") Is DBNull.Value) Then tmpMontAuftraege.mobBedarfsmeldung = Integer.Parse(readerAuftrag("mobBedarfsmeldung").ToString())
                ' The follow-up fields come in a fixed group: planned hours as a Double, the
                ' description as text and the follow-up marker as an Integer.
                If Not (readerAuftrag("FolgeauftragPlanstunden") Is DBNull.Value) Then tmpMontAuftraege.FolgeauftragPlanstunden = Double.Parse(readerAuftrag("FolgeauftragPlanstunden").ToString())
                If Not (readerAuftrag("FolgeauftragBeschreibung") Is DBNull.Value) Then tmpMontAuftraege.FolgeauftragBeschreibung = readerAuftrag("FolgeauftragBeschreibung").ToString()
                If Not (readerAuftrag("Folgeauftrag") Is DBNull.Value) Then tmpMontAuftraege.Folgeauftrag = Integer.Parse(readerAuftrag("Folgeauftrag").ToString())
                ' The actual start and end times are mapped separately from Termin and TerminBis,
                ' so planned and actual times can differ on the returned object.
                If Not (readerAuftrag("TerminISTVon") Is DBNull.Value) Then tmpMontAuftraege.TerminISTVon = DateTime.Parse(readerAuftrag("TerminISTVon").ToString())
                If Not (readerAuftrag("TerminISTBis") Is DBNull.Value) Then tmpMontAuftraege.TerminISTBis = DateTime.Parse(readerAuftrag("TerminISTBis").ToString())
                If Not (readerAuftrag("fkAnsprechpartnerIDRechAdr") Is DBNull.Value) Then tmpMontAuftraege.fkAnsprechpartnerIDRechAdr = Integer.Parse(readerAuftrag("fkAnsprechpartnerIDRechAdr").ToString())
                If Not (readerAuftrag("fkAnsprechpartnerIDLieferAdr") Is DBNull.Value) Then tmpMontAuftraege.fkAnsprechpartnerIDLieferAdr = Integer.Parse(readerAuftrag("fkAnsprechpartnerIDLieferAdr").ToString())
                If Not (readerAuftrag("NachunternehmerAdrKuerzel") Is DBNull.Value) Then tmpMontAuftraege.NachunternehmerAdrKuerzel = readerAuftrag("NachunternehmerAdrKuerzel").ToString()
                If Not (readerAuftrag("NachUnternehmerLeistungstext") Is DBNull.Value) Then tmpMontAuftraege.NachUnternehmerLeistungstext = readerAuftrag("NachUnternehmerLeistungstext").ToString()
                If Not (readerAuftrag("NachUnternehmerKonditionstext") Is DBNull.Value) Then tmpMontAuftraege.NachUnternehmerKonditionstext = readerAuftrag("NachUnternehmerKonditionstext").ToString()
                ' Like anStderfUeberg, this flag goes through Boolean.Parse and carries the same
                ' restriction to "True"/"False" text.
                If Not (readerAuftrag("AmpelKennzeichenMobMonteur") Is DBNull.Value) Then tmpMontAuftraege.AmpelKennzeichenMobMonteur = Boolean.Parse(readerAuftrag("AmpelKennzeichenMobMonteur").ToString())
                If Not (readerAuftrag("Anlagenart") Is DBNull.Value) Then tmpMontAuftraege.Anlagenart = Integer.Parse(readerAuftrag("Anlagenart").ToString())
                If Not (readerAuftrag("UnterstatusId") Is DBNull.Value) Then tmpMontAuftraege.UnterstatusId = Integer.Parse(readerAuftrag("UnterstatusId").ToString())
                ' This is the last mapped column. A column added to MontAuftrag and cls_Auftrag
                ' has to be added here and in getAuftragByMontJournID, which repeats this mapping
                ' line for line.
                If Not (readerAuftrag("InfoFuerMonteur") Is DBNull.Value) Then tmpMontAuftraege.InfoFuerMonteur = readerAuftrag("InfoFuerMonteur").ToString()
            Else
                ' The object created at the start is discarded, so callers must check for Nothing
                ' before they use the result.
                tmpMontAuftraege = Nothing
            End If
        End Using
        Return tmpMontAuftraege
    End Function
    ''' <summary>
    ''' Same file choice and column mapping as getAuftrag, but the row is looked up by MontJournID
    ''' and the query has no ordering. Returns Nothing when no row has that MontJournID.
    ''' </summary>
    Public Shared Function getAuftragByMontJournID(ByVal MontJournID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As cls_Auftrag
        ' Created up front for the same reason as in getAuftrag: DBNull columns keep the defaults
        ' of a new cls_Auftrag.
        Dim tmpMontAuftraege As cls_Auftrag = New cls_Auftrag
        ' The file is chosen exactly as in getAuftrag. With iMontageauftragsART = 4 and
        ' iHistoryDaten = 1, the result is the measurement history file.
        Dim sFilename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            sFilename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        ' Type 3 overwrites the orders file chosen above, and its own history test decides between
        ' the daily-report file and the daily-report history file.
        If iMontageauftragsART = 3 Then
            sFilename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                sFilename = FileNamebnMOBTagesberichteHistory
            End If
        Else
            If iMontageauftragsART = 4 Then
                sFilename = FileNamebnMOBAufmasse
                If iHistoryDaten = 1 Then
                    sFilename = FileNamebnMOBAufmasseHistory
                End If
            End If

        End If
        ' The connection string is built the same way as in getAuftrag, from Path2App_Data and the
        ' chosen file name.
        Dim ConnTMontAuftraege As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFilename)
        ' The integer is embedded as its decimal text, for example 42 gives "WHERE
        ' MontAuftrag.MontJournID = 42". Without ORDER BY, if several rows share a MontJournID,
        ' the query does not determine which row comes first and is mapped.
        Dim CommTMonteure As New OleDbCommand("SELECT MontAuftrag.* FROM MontAuftrag WHERE MontAuftrag.MontJournID = " + MontJournID.ToString(), ConnTMontAuftraege)
        ConnTMontAuftraege.Open()
        Dim readerAuftrag As OleDbDataReader
        ' Disposing the connection at End Using also covers exceptions thrown by the Parse calls
        ' below.
        Using ConnTMontAuftraege
            readerAuftrag = CommTMonteure.ExecuteReader()
            ' Only the first row is read. Further rows with the same MontJournID are ignored.
            If readerAuftrag.HasRows Then
                readerAuftrag.Read()
                ' Same DBNull checks and text-to-type parsing as in getAuftrag. A value that
                ' cannot be parsed throws and ends the call.
                If Not (readerAuftrag("ID") Is DBNull.Value) Then tmpMontAuftraege.ID = Integer.Parse(readerAuftrag("ID").ToString())
                If Not (readerAuftrag("MontJournID") Is DBNull.Value) Then tmpMontAuftraege.MontJournID = Integer.Parse(readerAuftrag("MontJournID").ToString())
                If Not (readerAuftrag("Montageauftragsnummer") Is DBNull.Value) Then tmpMontAuftraege.Montageauftragsnummer = readerAuftrag("Montageauftragsnummer").ToString()
                If Not (readerAuftrag("VorgangsNr") Is DBNull.Value) Then tmpMontAuftraege.VorgangsNr = readerAuftrag("VorgangsNr").ToString()
                If Not (readerAuftrag("VorgangsArt") Is DBNull.Value) Then tmpMontAuftraege.VorgangsArt = Integer.Parse(readerAuftrag("VorgangsArt").ToString())
                If Not (readerAuftrag("Betreff") Is DBNull.Value) Then tmpMontAuftraege.Betreff = readerAuftrag("Betreff").ToString()
                If Not (readerAuftrag("TerminId") Is DBNull.Value) Then tmpMontAuftraege.TerminId = Integer.Parse(readerAuftrag("TerminId").ToString())
                If Not (readerAuftrag("Termin") Is DBNull.Value) Then tmpMontAuftraege.Termin = DateTime.Parse(readerAuftrag("Termin").ToString())
                If Not (readerAuftrag("TerminBis") Is DBNull.Value) Then tmpMontAuftraege.TerminBis = DateTime.Parse(readerAuftrag("TerminBis").ToString())
                If Not (readerAuftrag("AdrNrGes") Is DBNull.Value) Then tmpMontAuftraege.AdrNrGes = readerAuftrag("AdrNrGes").ToString()
                If Not (readerAuftrag("Name") Is DBNull.Value) Then tmpMontAuftraege.Name = readerAuftrag("Name").ToString()
                If Not (readerAuftrag("Vorname") Is DBNull.Value) Then tmpMontAuftraege.Vorname = readerAuftrag("Vorname").ToString()
                If Not (readerAuftrag("Zusatz") Is DBNull.Value) Then tmpMontAuftraege.Zusatz = readerAuftrag("Zusatz").ToString()
                If Not (readerAuftrag("Strasse") Is DBNull.Value) Then tmpMontAuftraege.Strasse = readerAuftrag("Strasse").ToString()
                If Not (readerAuftrag("PLZ") Is DBNull.Value) Then tmpMontAuftraege.PLZ = readerAuftrag("PLZ").ToString()
                If Not (readerAuftrag("Ort") Is DBNull.Value) Then tmpMontAuftraege.Ort = readerAuftrag("Ort").ToString()
                If Not (readerAuftrag("Kontakt1") Is DBNull.Value) Then tmpMontAuftraege.Kontakt1 = readerAuftrag("Kontakt1").ToString()
                If Not (readerAuftrag("Kontakt2") Is DBNull.Value) Then tmpMontAuftraege.Kontakt2 = readerAuftrag("Kontakt2").ToString()
                If Not (readerAuftrag("Kontakt3") Is DBNull.Value) Then tmpMontAuftraege.Kontakt3 = readerAuftrag("Kontakt3").ToString()
                If Not (readerAuftrag("AuftrGeber") Is DBNull.Value) Then tmpMontAuftraege.AuftrGeber = readerAuftrag("AuftrGeber").ToString()
                If Not (readerAuftrag("IntBem") Is DBNull.Value) Then tmpMontAuftraege.IntBem = readerAuftrag("IntBem").ToString()
                If Not (readerAuftrag("Kategorie") Is DBNull.Value) Then tmpMontAuftraege.Kategorie = readerAuftrag("Kategorie").ToString()
                If Not (readerAuftrag("RegieZuProjekt") Is DBNull.Value) Then tmpMontAuftraege.RegieZuProjekt = readerAuftrag("RegieZuProjekt").ToString()
                If Not (readerAuftrag("AbtNr") Is DBNull.Value) Then tmpMontAuftraege.AbtNr = Integer.Parse(readerAuftrag("AbtNr").ToString())
                If Not (readerAuftrag("WAnlagenNr") Is DBNull.Value) Then tmpMontAuftraege.WAnlagenNr = readerAuftrag("WAnlagenNr").ToString()
                If Not (readerAuftrag("Bemerkung") Is DBNull.Value) Then tmpMontAuftraege.Bemerkung = readerAuftrag("Bemerkung").ToString()
                If Not (readerAuftrag("Status") Is DBNull.Value) Then tmpMontAuftraege.Status = Integer.Parse(readerAuftrag("Status").ToString())
                If Not (readerAuftrag("AuftrErledigt") Is DBNull.Value) Then tmpMontAuftraege.AuftrErledigt = Integer.Parse(readerAuftrag("AuftrErledigt").ToString())
                ' As in getAuftrag, trailing whitespace is removed from this column only.
                If Not (readerAuftrag("AuftrErledigtZusatz") Is DBNull.Value) Then tmpMontAuftraege.AuftrErledigtZusatz = readerAuftrag("AuftrErledigtZusatz").ToString().TrimEnd()
                If Not (readerAuftrag("AuftrAusgefArb") Is DBNull.Value) Then tmpMontAuftraege.AuftrAusgefArb = readerAuftrag("AuftrAusgefArb").ToString()
                If Not (readerAuftrag("CreateUser") Is DBNull.Value) Then tmpMontAuftraege.CreateUser = readerAuftrag("CreateUser").ToString()
                If Not (readerAuftrag("CreateDate") Is DBNull.Value) Then tmpMontAuftraege.CreateDate = DateTime.Parse(readerAuftrag("CreateDate").ToString())
                If Not (readerAuftrag("EditUser") Is DBNull.Value) Then tmpMontAuftraege.EditUser = readerAuftrag("EditUser").ToString()
                If Not (readerAuftrag("EditDate") Is DBNull.Value) Then tmpMontAuftraege.EditDate = DateTime.Parse(readerAuftrag("EditDate").ToString())
                ' This flag depends on Boolean.Parse accepting the column's text, which must be
                ' "True" or "False".
                If Not (readerAuftrag("anStderfUeberg") Is DBNull.Value) Then tmpMontAuftraege.anStderfUeberg = Boolean.Parse(readerAuftrag("anStderfUeberg").ToString())
                If Not (readerAuftrag("Wiedervorlage") Is DBNull.Value) Then tmpMontAuftraege.Wiedervorlage = DateTime.Parse(readerAuftrag("Wiedervorlage").ToString())
                If Not (readerAuftrag("MOBStatus") Is DBNull.Value) Then tmpMontAuftraege.MOBStatus = Integer.Parse(readerAuftrag("MOBStatus").ToString())
                If Not (readerAuftrag("MontageauftragsART") Is DBNull.Value) Then tmpMontAuftraege.MontageauftragsART = Integer.Parse(readerAuftrag("MontageauftragsART").ToString())
                ' Hours are parsed as Double using the current culture, the same culture ToString
                ' used to produce the text.
                If Not (readerAuftrag("PlanStunden") Is DBNull.Value) Then tmpMontAuftraege.PlanStunden = Double.Parse(readerAuftrag("PlanStunden").ToString())
                If Not (readerAuftrag("RechAdrNrGes") Is DBNull.Value) Then tmpMontAuftraege.RechAdrNrGes = readerAuftrag("RechAdrNrGes").ToString()
                If Not (readerAuftrag("RechName") Is DBNull.Value) Then tmpMontAuftraege.RechName = readerAuftrag("RechName").ToString()
                If Not (readerAuftrag("RechVorname") Is DBNull.Value) Then tmpMontAuftraege.RechVorname = readerAuftrag("RechVorname").ToString()
                If Not (readerAuftrag("RechZusatz") Is DBNull.Value) Then tmpMontAuftraege.RechZusatz = readerAuftrag("RechZusatz").ToString()
                If Not (readerAuftrag("RechStrasse") Is DBNull.Value) Then tmpMontAuftraege.RechStrasse = readerAuftrag("RechStrasse").ToString()
                If Not (readerAuftrag("RechPLZ") Is DBNull.Value) Then tmpMontAuftraege.RechPLZ = readerAuftrag("RechPLZ").ToString()
                If Not (readerAuftrag("RechOrt") Is DBNull.Value) Then tmpMontAuftraege.RechOrt = readerAuftrag("RechOrt").ToString()
                If Not (readerAuftrag("ExtAuftragsNummer") Is DBNull.Value) Then tmpMontAuftraege.ExtAuftragsNummer = readerAuftrag("ExtAuftragsNummer").ToString()
                If Not (readerAuftrag("Unterzeichner") Is DBNull.Value) Then tmpMontAuftraege.Unterzeichner = readerAuftrag("Unterzeichner").ToString()
                If Not (readerAuftrag("Zustellungsart") Is DBNull.Value) Then tmpMontAuftraege.Zustellungsart = Integer.Parse(readerAuftrag("Zustellungsart").ToString())
                If Not (readerAuftrag("Hauptmonteur") Is DBNull.Value) Then tmpMontAuftraege.Hauptmonteur = Integer.Parse(readerAuftrag("Hauptmonteur").ToString())
                If Not (readerAuftrag("Qualifikation") Is DBNull.Value) Then tmpMontAuftraege.Qualifikation = readerAuftrag("Qualifikation").ToString()
                'nur wenn Bedarfsmeldung - Eintrag muss das Feld 0 sein
                If Not (readerAuftrag("mobBedarfsmeldung") Is DBNull.Value) Then tmpMontAuftraege.mobBedarfsmeldung = Integer.Parse(readerAuftrag("mobBedarfsmeldung").ToString())
                If Not (readerAuftrag("FolgeauftragPlanstunden") Is DBNull.Value) Then tmpMontAuftraege.FolgeauftragPlanstunden = Double.Parse(readerAuftrag("FolgeauftragPlanstunden").ToString())
                If Not (readerAuftrag("FolgeauftragBeschreibung") Is DBNull.Value) Then tmpMontAuftraege.FolgeauftragBeschreibung = readerAuftrag("FolgeauftragBeschreibung").ToString()
                If Not (readerAuftrag("Folgeauftrag") Is DBNull.Value) Then tmpMontAuftraege.Folgeauftrag = Integer.Parse(readerAuftrag("Folgeauftrag").ToString())
                If Not (readerAuftrag("TerminISTVon") Is DBNull.Value) Then tmpMontAuftraege.TerminISTVon = DateTime.Parse(readerAuftrag("TerminISTVon").ToString())
                If Not (readerAuftrag("TerminISTBis") Is DBNull.Value) Then tmpMontAuftraege.TerminISTBis = DateTime.Parse(readerAuftrag("TerminISTBis").ToString())
                If Not (readerAuftrag("fkAnsprechpartnerIDRechAdr") Is DBNull.Value) Then tmpMontAuftraege.fkAnsprechpartnerIDRechAdr = Integer.Parse(readerAuftrag("fkAnsprechpartnerIDRechAdr").ToString())
                If Not (readerAuftrag("fkAnsprechpartnerIDLieferAdr") Is DBNull.Value) Then tmpMontAuftraege.fkAnsprechpartnerIDLieferAdr = Integer.Parse(readerAuftrag("fkAnsprechpartnerIDLieferAdr").ToString())
                If Not (readerAuftrag("NachunternehmerAdrKuerzel") Is DBNull.Value) Then tmpMontAuftraege.NachunternehmerAdrKuerzel = readerAuftrag("NachunternehmerAdrKuerzel").ToString()
                If Not (readerAuftrag("NachUnternehmerLeistungstext") Is DBNull.Value) Then tmpMontAuftraege.NachUnternehmerLeistungstext = readerAuftrag("NachUnternehmerLeistungstext").ToString()
                If Not (readerAuftrag("NachUnternehmerKonditionstext") Is DBNull.Value) Then tmpMontAuftraege.NachUnternehmerKonditionstext = readerAuftrag("NachUnternehmerKonditionstext").ToString()
                ' The same Boolean.Parse restriction applies to this flag as to anStderfUeberg.
                If Not (readerAuftrag("AmpelKennzeichenMobMonteur") Is DBNull.Value) Then tmpMontAuftraege.AmpelKennzeichenMobMonteur = Boolean.Parse(readerAuftrag("AmpelKennzeichenMobMonteur").ToString())
                If Not (readerAuftrag("Anlagenart") Is DBNull.Value) Then tmpMontAuftraege.Anlagenart = Integer.Parse(readerAuftrag("Anlagenart").ToString())
                If Not (readerAuftrag("UnterstatusId") Is DBNull.Value) Then tmpMontAuftraege.UnterstatusId = Integer.Parse(readerAuftrag("UnterstatusId").ToString())
                If Not (readerAuftrag("InfoFuerMonteur") Is DBNull.Value) Then tmpMontAuftraege.InfoFuerMonteur = readerAuftrag("InfoFuerMonteur").ToString()
            Else
                ' Nothing signals that no row matched, so callers must test for it before reading
                ' properties.
                tmpMontAuftraege = Nothing
            End If
        End Using
        Return tmpMontAuftraege
    End Function
    ''' <summary>
    ''' Returns the largest MontAuftrag.ID in the file chosen by iMontageauftragsART and
    ''' iHistoryDaten. Returns -1 when the table has no rows, because the result then stays at its
    ''' starting value.
    ''' </summary>
    Public Shared Function getAuftragMaxID(ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Integer
        Dim bError As Boolean = False
        ' -1 is the result when MAX finds nothing. A real ID replaces it only when the aggregate
        ' yields a non-null value.
        Dim intMaxAuftragsID As Integer = -1
        ' The file is chosen exactly as in the two lookup functions, so the maximum always comes
        ' from the same file those functions would read.
        Dim sFilename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            sFilename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        ' For type 3 or 4, the type-specific file replaces the orders file, and the history flag
        ' is checked again inside the branch.
        If iMontageauftragsART = 3 Then
            sFilename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                sFilename = FileNamebnMOBTagesberichteHistory
            End If
        Else
            If iMontageauftragsART = 4 Then
                sFilename = FileNamebnMOBAufmasse
                If iHistoryDaten = 1 Then
                    sFilename = FileNamebnMOBAufmasseHistory
                End If
            End If

        End If
        ' Connection string built as in the other functions: Path2App_Data followed directly by
        ' the file name.
        Dim ConnTMontAuftraege As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFilename)
        ' An aggregate without GROUP BY returns exactly one row. On an empty table that row holds
        ' NULL, which is why MAXId is checked for DBNull below instead of relying on HasRows.
        Dim CommTMonteure As New OleDbCommand("SELECT MAX(MontAuftrag.ID) As MAXId FROM MontAuftrag", ConnTMontAuftraege)
        ConnTMontAuftraege.Open()
        Dim readerAuftrag As OleDbDataReader
        ' The connection is disposed at End Using, also when reading the aggregate fails.
        Using ConnTMontAuftraege
            readerAuftrag = CommTMonteure.ExecuteReader()
            ' For this aggregate query HasRows is true whenever the query succeeds, so the DBNull
            ' test on the next lines is what separates an empty table from a real maximum.
            If readerAuftrag.HasRows Then
                readerAuftrag.Read()
                ' When parsing fails, TryParse writes 0 into intMaxAuftragsID, not -1. So -1 only
                ' signals the NULL case, such as an empty table, while unparsable text yields 0.
                If Not (readerAuftrag("MAXId") Is DBNull.Value) Then Integer.TryParse(readerAuftrag("MAXId").ToString(), intMaxAuftragsID)

            End If
        End Using
        ' The returned value is either the parsed maximum, the -1 that remains after a NULL
        ' result, or 0 after a failed parse.
        Return intMaxAuftragsID
    End Function


#End Region


End Class
