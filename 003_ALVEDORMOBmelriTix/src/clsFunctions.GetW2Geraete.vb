' Builds the list of maintenance devices for one installation by merging three tables of one Jet
' database over a single opened connection: master rows, rows added in the mobile app, and rows
' changed in the mobile app. Master rows come first in ascending GeraeteId order, and every
' matching added row is appended after them. Each change row then replaces or removes the first
' master entry with the same GeraeteId. Every entry carries an origin tag set in its constructor,
' and the merge step relies on that tag to touch only master entries. The same installation, level
' and group filters apply to all three queries, so the three sets are read for the same scope.
Imports System.Data.OleDb
Imports System.Linq.Expressions
Imports System.Web.Script.Serialization
Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid

Partial Public Class clsFunctions


#Region "Wartung 2"

    ''' <summary>
    ''' Returns master devices sorted by GeraeteId, followed by devices from WartungsGeraeteINSERT.
    ''' Rows from WartungsGeraeteUPDATE then replace master devices with the same GeraeteId, or
    ''' remove them when HerkunftPosKey holds the delete marker. Errors are shown in a message box
    ''' and then thrown again to the caller.
    ''' </summary>
    Public Shared Function getW2Geräte(ByVal sAnlagenNr As String, ByVal iEbeneId As Integer, ByVal iGruppenId As Integer) As List(Of cls_W2Geraet)
        ' Die Funktion liefert eine Liste von Geräten für die Anlage, Ebene und optional Gruppe aus der MDE_Hauptsystem-Datenbank
        ' iEbeneId ist -1 wenn alle Ebenen abgefragt werden sollen
        ' iGruppenId ist -1 wenn alle Gruppen abgefragt werden sollen

        Dim lstresults As New List(Of cls_W2Geraet)

        ' ad 1. Stammdaten lesen
        Dim cnConnectionBestand As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Data & FileNamebnMOBWartungV2)
        ' sSQLStr is rebuilt for each of the three queries. Each OleDbCommand takes its text when
        ' it is constructed, so appending to the string later does not change a command that was
        ' already created.
        Dim sSQLStr As String

        ' Only the table name differs between the three queries. The WHERE clause has to keep the
        ' same shape in all three. Otherwise master, added and changed rows would be filtered
        ' differently, and the merge would mix devices from different levels or groups.
        sSQLStr = "SELECT WartungsGeraete.* FROM WartungsGeraete"
        ' The installation number goes through the single positional ? placeholder, while the two
        ' integer filters are written straight into the text. OleDb binds ? markers by their
        ' order, not by the parameter name given when the value is added.
        sSQLStr &= " WHERE WartungsGeraete.FkAnlagenNr = ?"
        ' Only exactly -1 turns the level filter off; any other value, including 0 or another
        ' negative number, is compared literally. Example: iEbeneId = 3 appends " AND
        ' WartungsGeraete.FkEbeneId = 3", while iEbeneId = -1 appends nothing and all levels of
        ' the installation are returned.
        If iEbeneId <> -1 Then
            sSQLStr &= " AND WartungsGeraete.FkEbeneId = " & iEbeneId.ToString
        End If
        ' The group filter follows the same rule. Example: with iEbeneId = -1 and iGruppenId = 12,
        ' only the group condition is appended, so group 12 is matched across every level of the
        ' installation.
        If iGruppenId <> -1 Then
            sSQLStr &= " AND WartungsGeraete.FkGruppeId = " & iGruppenId.ToString
        End If
        ' Only the master query is ordered. Added and changed rows come back in whatever order the
        ' provider yields, so only the first block of the result is sorted by GeraeteId.
        sSQLStr &= " ORDER BY WartungsGeraete.GeraeteId ASC"

        ' The command is tied to the connection before the connection is opened. That is allowed,
        ' as long as the connection is open by the time ExecuteReader runs inside the Try.
        Dim cmdCommandBestand As New OleDbCommand(sSQLStr, cnConnectionBestand)
        ' A Nothing installation number becomes an empty string. The query then compares
        ' FkAnlagenNr with "", which does not match rows where that column is NULL. The name
        ' "@FkAnlagenNr" plays no part in binding.
        cmdCommandBestand.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
        Dim drReader As OleDbDataReader
        Try
            ' Open throws if the Jet 4.0 provider is not available to the process, as in a 64-bit
            ' process. The Catch then reports it and throws it again.
            cnConnectionBestand.Open()
            ' Using takes over the already opened connection and disposes it when the block is
            ' left, whether normally or through an exception. The readers opened on it below
            ' therefore cannot be used beyond this block.
            Using (cnConnectionBestand)
                drReader = cmdCommandBestand.ExecuteReader
                ' When the master query matches nothing, the loop is skipped and the list is still
                ' empty when the added rows are appended. Read returning False would skip the loop
                ' in the same way.
                If drReader.HasRows Then
                    'Hier wird das results-Objekt erzeugt und mit Eigenschaftswerten versehen
                    Do While drReader.Read()
                        ' Each row gets a new object tagged as a master device. The update step
                        ' below checks exactly this tag, so entries from the other two tables are
                        ' never replaced or removed there.
                        Dim oW2Geraet As New cls_W2Geraet(cls_W2Geraet.eHerkunftstyp.Bestand_Hauptsystem)
                        ' A DBNull column is skipped entirely, so the property keeps whatever
                        ' default the constructor gave it. Numbers pass through ToString and
                        ' Integer.Parse. A value that is not a whole number in the current
                        ' culture, such as 2,5, raises a FormatException, and the Catch below then
                        ' ends the whole load.
                        If Not drReader("GeraeteId") Is DBNull.Value Then oW2Geraet.GeraeteId = Integer.Parse(drReader("GeraeteId").ToString())
                        ' Every single and double quote is removed from text fields before they
                        ' are stored. Example: the text 2" Ventil 'neu' becomes 2 Ventil neu.
                        ' Nothing is escaped; the characters are simply dropped.
                        If Not drReader("Bauteil") Is DBNull.Value Then oW2Geraet.Bauteil = drReader("Bauteil").ToString.Replace("'", "").Replace("""", "")
                        ' The level and group ids are read back from the row. When a filter is -1,
                        ' these are the only place where the real level and group of each device
                        ' appear.
                        If Not drReader("FkGruppeId") Is DBNull.Value Then oW2Geraet.fkGruppeId = Integer.Parse(drReader("FkGruppeId").ToString())
                        If Not drReader("FkEbeneId") Is DBNull.Value Then oW2Geraet.fkEbeneId = Integer.Parse(drReader("FkEbeneId").ToString())
                        If Not drReader("Hersteller") Is DBNull.Value Then oW2Geraet.Hersteller = drReader("Hersteller").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Typ") Is DBNull.Value Then oW2Geraet.Typ = drReader("Typ").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Leistung") Is DBNull.Value Then oW2Geraet.Leistung = drReader("Leistung").ToString.Replace("'", "").Replace("""", "")
                        ' Baujahr is parsed as a whole number, like the ids. An empty string
                        ' stored in the column is not DBNull, so it reaches Integer.Parse and
                        ' throws.
                        If Not drReader("Baujahr") Is DBNull.Value Then oW2Geraet.Baujahr = Integer.Parse(drReader("Baujahr").ToString())
                        If Not drReader("Seriennummer") Is DBNull.Value Then oW2Geraet.Seriennummer = drReader("Seriennummer").ToString.Replace("'", "").Replace("""", "")
                        ' Wartungsminuten is assigned from the quote-stripped string, not through
                        ' Integer.Parse like the id columns.
                        If Not drReader("Wartungsminuten") Is DBNull.Value Then oW2Geraet.Wartungsminuten = drReader("Wartungsminuten").ToString.Replace("'", "").Replace("""", "")
                        ' Raumzuordnung goes through Integer.Parse, so the stored value must be a
                        ' whole number; any text value throws and aborts the load.
                        If Not drReader("Raumzuordnung") Is DBNull.Value Then oW2Geraet.Raumzuordnung = Integer.Parse(drReader("Raumzuordnung").ToString())
                        ' HerkunftPosKey is read for master rows too. The delete marker, however,
                        ' is acted on only for rows from the change table.
                        If Not drReader("HerkunftPoskey") Is DBNull.Value Then oW2Geraet.HerkunftPosKey = drReader("HerkunftPoskey").ToString.Replace("'", "").Replace("""", "")
                        ' Boolean.Parse accepts only the texts True and False, in any letter case
                        ' and with surrounding blanks. A Yes/No column yields these through
                        ' ToString, while a numeric 0 or 1 would throw.
                        If Not drReader("Drucken") Is DBNull.Value Then oW2Geraet.Drucken = Boolean.Parse(drReader("Drucken").ToString())
                        If Not drReader("FuehrungsArtikel") Is DBNull.Value Then oW2Geraet.FuehrungsArtikel = drReader("FuehrungsArtikel").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Info") Is DBNull.Value Then oW2Geraet.Info = drReader("Info").ToString.Replace("'", "").Replace("""", "")
                        ' The two user-name fields are copied as they are. Unlike the other text
                        ' fields, they keep any quotes they contain.
                        If Not drReader("ErfasstUser") Is DBNull.Value Then oW2Geraet.ErfasstUser = drReader("ErfasstUser").ToString()
                        ' The date is turned into text and parsed back, with the current culture
                        ' on both sides, so the round trip keeps date and time to the second. A
                        ' value stored without a time part comes back as midnight.
                        If Not drReader("ErfasstDatum") Is DBNull.Value Then oW2Geraet.ErfasstDatum = DateTime.Parse(drReader("ErfasstDatum").ToString())
                        If Not drReader("GeaendertUser") Is DBNull.Value Then oW2Geraet.GeaendertUser = drReader("GeaendertUser").ToString()
                        If Not drReader("GeaendertDatum") Is DBNull.Value Then oW2Geraet.GeaendertDatum = DateTime.Parse(drReader("GeaendertDatum").ToString())
                        ' Menge is parsed as a whole number, so a quantity with a fractional part
                        ' throws and ends the load.
                        If Not drReader("Menge") Is DBNull.Value Then oW2Geraet.Menge = Integer.Parse(drReader("Menge").ToString())
                        If Not drReader("NichtKonvertierbar") Is DBNull.Value Then oW2Geraet.NichtKonvertierbar = drReader("NichtKonvertierbar").ToString.Replace("'", "").Replace("""", "")

                        'User-Defined-Fields
                        If Not drReader("Benutzer1") Is DBNull.Value Then oW2Geraet.Benutzer1 = drReader("Benutzer1").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer2") Is DBNull.Value Then oW2Geraet.Benutzer2 = drReader("Benutzer2").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer3") Is DBNull.Value Then oW2Geraet.Benutzer3 = drReader("Benutzer3").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer4") Is DBNull.Value Then oW2Geraet.Benutzer4 = drReader("Benutzer4").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer5") Is DBNull.Value Then oW2Geraet.Benutzer5 = drReader("Benutzer5").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer6") Is DBNull.Value Then oW2Geraet.Benutzer6 = drReader("Benutzer6").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer7") Is DBNull.Value Then oW2Geraet.Benutzer7 = drReader("Benutzer7").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer8") Is DBNull.Value Then oW2Geraet.Benutzer8 = drReader("Benutzer8").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer9") Is DBNull.Value Then oW2Geraet.Benutzer9 = drReader("Benutzer9").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer10") Is DBNull.Value Then oW2Geraet.Benutzer10 = drReader("Benutzer10").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer11") Is DBNull.Value Then oW2Geraet.Benutzer11 = drReader("Benutzer11").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer12") Is DBNull.Value Then oW2Geraet.Benutzer12 = drReader("Benutzer12").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer13") Is DBNull.Value Then oW2Geraet.Benutzer13 = drReader("Benutzer13").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer14") Is DBNull.Value Then oW2Geraet.Benutzer14 = drReader("Benutzer14").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer15") Is DBNull.Value Then oW2Geraet.Benutzer15 = drReader("Benutzer15").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer16") Is DBNull.Value Then oW2Geraet.Benutzer16 = drReader("Benutzer16").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer17") Is DBNull.Value Then oW2Geraet.Benutzer17 = drReader("Benutzer17").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer18") Is DBNull.Value Then oW2Geraet.Benutzer18 = drReader("Benutzer18").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer19") Is DBNull.Value Then oW2Geraet.Benutzer19 = drReader("Benutzer19").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer20") Is DBNull.Value Then oW2Geraet.Benutzer20 = drReader("Benutzer20").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer21") Is DBNull.Value Then oW2Geraet.Benutzer21 = drReader("Benutzer21").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer22") Is DBNull.Value Then oW2Geraet.Benutzer22 = drReader("Benutzer22").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer23") Is DBNull.Value Then oW2Geraet.Benutzer23 = drReader("Benutzer23").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer24") Is DBNull.Value Then oW2Geraet.Benutzer24 = drReader("Benutzer24").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer25") Is DBNull.Value Then oW2Geraet.Benutzer25 = drReader("Benutzer25").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer26") Is DBNull.Value Then oW2Geraet.Benutzer26 = drReader("Benutzer26").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer27") Is DBNull.Value Then oW2Geraet.Benutzer27 = drReader("Benutzer27").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer28") Is DBNull.Value Then oW2Geraet.Benutzer28 = drReader("Benutzer28").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer29") Is DBNull.Value Then oW2Geraet.Benutzer29 = drReader("Benutzer29").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer30") Is DBNull.Value Then oW2Geraet.Benutzer30 = drReader("Benutzer30").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer31") Is DBNull.Value Then oW2Geraet.Benutzer31 = drReader("Benutzer31").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer32") Is DBNull.Value Then oW2Geraet.Benutzer32 = drReader("Benutzer32").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer33") Is DBNull.Value Then oW2Geraet.Benutzer33 = drReader("Benutzer33").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer34") Is DBNull.Value Then oW2Geraet.Benutzer34 = drReader("Benutzer34").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer35") Is DBNull.Value Then oW2Geraet.Benutzer35 = drReader("Benutzer35").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer36") Is DBNull.Value Then oW2Geraet.Benutzer36 = drReader("Benutzer36").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer37") Is DBNull.Value Then oW2Geraet.Benutzer37 = drReader("Benutzer37").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer38") Is DBNull.Value Then oW2Geraet.Benutzer38 = drReader("Benutzer38").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer39") Is DBNull.Value Then oW2Geraet.Benutzer39 = drReader("Benutzer39").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer40") Is DBNull.Value Then oW2Geraet.Benutzer40 = drReader("Benutzer40").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer41") Is DBNull.Value Then oW2Geraet.Benutzer41 = drReader("Benutzer41").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer42") Is DBNull.Value Then oW2Geraet.Benutzer42 = drReader("Benutzer42").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer43") Is DBNull.Value Then oW2Geraet.Benutzer43 = drReader("Benutzer43").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer44") Is DBNull.Value Then oW2Geraet.Benutzer44 = drReader("Benutzer44").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer45") Is DBNull.Value Then oW2Geraet.Benutzer45 = drReader("Benutzer45").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer46") Is DBNull.Value Then oW2Geraet.Benutzer46 = drReader("Benutzer46").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer47") Is DBNull.Value Then oW2Geraet.Benutzer47 = drReader("Benutzer47").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer48") Is DBNull.Value Then oW2Geraet.Benutzer48 = drReader("Benutzer48").ToString.Replace("'", "").Replace("""", "")
                        If Not drReader("Benutzer49") Is DBNull.Value Then oW2Geraet.Benutzer49 = drReader("Benutzer49").ToString.Replace("'", "").Replace("""", "")
                        ' This is the last field read for a master row. If a parse fails anywhere
                        ' above, the object is abandoned before it is added, and the exception
                        ' ends the load.
                        If Not drReader("Benutzer50") Is DBNull.Value Then oW2Geraet.Benutzer50 = drReader("Benutzer50").ToString.Replace("'", "").Replace("""", "")

                        ' The object is added only after all of its fields are set. Master entries
                        ' therefore sit in the list in the same ascending GeraeteId order the
                        ' query returned.
                        lstresults.Add(oW2Geraet)
                    Loop
                End If

                'Jetzt die in der MobileApp erfassten Daten einpflegen
                '1. Neue Daten der MobileApp hinzufügen
                sSQLStr = "SELECT WartungsGeraeteINSERT.* FROM WartungsGeraeteINSERT"
                ' The placeholder binds the installation number again. The new command needs its
                ' own parameter, because parameters belong to a command and not to the connection.
                sSQLStr &= " WHERE WartungsGeraeteINSERT.FkAnlagenNr = ?"
                If iEbeneId <> -1 Then
                    sSQLStr &= " AND WartungsGeraeteINSERT.FkEbeneId = " & iEbeneId.ToString
                End If
                If iGruppenId <> -1 Then
                    sSQLStr &= " AND WartungsGeraeteINSERT.FkGruppeId = " & iGruppenId.ToString
                End If

                ' This is a second command on the same open connection. The master command and its
                ' reader are not reused for it.
                Dim cmdCommandMobile As New OleDbCommand(sSQLStr, cnConnectionBestand)
                cmdCommandMobile.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                Dim drReaderMobileINSERT As OleDbDataReader = cmdCommandMobile.ExecuteReader
                ' When the insert table has no rows for the filter, the list holds only master
                ' devices when the change step starts.
                If drReaderMobileINSERT.HasRows Then
                    'Hier wird das results-Objekt erzeugt und mit Eigenschaftswerten versehen
                    Do While drReaderMobileINSERT.Read()
                        ' Rows from the insert table are tagged as mobile inserts. The update step
                        ' skips entries with this tag, so a change row never replaces a device
                        ' that was only added in the app, even when the GeraeteId is the same.
                        Dim oW2Geraet As New cls_W2Geraet(cls_W2Geraet.eHerkunftstyp.INSERT_MobMonteur)
                        ' WGGuid and WGMontageauftragsnummer exist only in the two mobile tables.
                        ' They are copied into _INSERTGuid and _INSERTMontageauftragsnummer as
                        ' plain text without quote stripping, and this function does not set them
                        ' for master rows.
                        If Not drReaderMobileINSERT("WGGuid") Is DBNull.Value Then oW2Geraet._INSERTGuid = drReaderMobileINSERT("WGGuid").ToString()
                        If Not drReaderMobileINSERT("WGMontageauftragsnummer") Is DBNull.Value Then oW2Geraet._INSERTMontageauftragsnummer = drReaderMobileINSERT("WGMontageauftragsnummer").ToString()
                        ' The GeraeteId of an added row is taken as stored. Nothing here checks it
                        ' against the master ids, so an added device and a master device can share
                        ' a number in the result.
                        If Not drReaderMobileINSERT("GeraeteId") Is DBNull.Value Then oW2Geraet.GeraeteId = Integer.Parse(drReaderMobileINSERT("GeraeteId").ToString())
                        ' Text handling for added rows matches the master block field by field, so
                        ' the same stored text gives the same stripped value in both blocks.
                        If Not drReaderMobileINSERT("Bauteil") Is DBNull.Value Then oW2Geraet.Bauteil = drReaderMobileINSERT("Bauteil").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("FkGruppeId") Is DBNull.Value Then oW2Geraet.fkGruppeId = Integer.Parse(drReaderMobileINSERT("FkGruppeId").ToString())
                        If Not drReaderMobileINSERT("FkEbeneId") Is DBNull.Value Then oW2Geraet.fkEbeneId = Integer.Parse(drReaderMobileINSERT("FkEbeneId").ToString())
                        If Not drReaderMobileINSERT("Hersteller") Is DBNull.Value Then oW2Geraet.Hersteller = drReaderMobileINSERT("Hersteller").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Typ") Is DBNull.Value Then oW2Geraet.Typ = drReaderMobileINSERT("Typ").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Leistung") Is DBNull.Value Then oW2Geraet.Leistung = drReaderMobileINSERT("Leistung").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Baujahr") Is DBNull.Value Then oW2Geraet.Baujahr = Integer.Parse(drReaderMobileINSERT("Baujahr").ToString())
                        If Not drReaderMobileINSERT("Seriennummer") Is DBNull.Value Then oW2Geraet.Seriennummer = drReaderMobileINSERT("Seriennummer").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Wartungsminuten") Is DBNull.Value Then oW2Geraet.Wartungsminuten = drReaderMobileINSERT("Wartungsminuten").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Raumzuordnung") Is DBNull.Value Then oW2Geraet.Raumzuordnung = Integer.Parse(drReaderMobileINSERT("Raumzuordnung").ToString())
                        If Not drReaderMobileINSERT("HerkunftPoskey") Is DBNull.Value Then oW2Geraet.HerkunftPosKey = drReaderMobileINSERT("HerkunftPoskey").ToString.Replace("'", "").Replace("""", "")
                        ' Added rows follow the same Boolean.Parse rule as master rows: only True
                        ' or False texts are accepted, and anything else throws.
                        If Not drReaderMobileINSERT("Drucken") Is DBNull.Value Then oW2Geraet.Drucken = Boolean.Parse(drReaderMobileINSERT("Drucken").ToString())
                        If Not drReaderMobileINSERT("FuehrungsArtikel") Is DBNull.Value Then oW2Geraet.FuehrungsArtikel = drReaderMobileINSERT("FuehrungsArtikel").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Info") Is DBNull.Value Then oW2Geraet.Info = drReaderMobileINSERT("Info").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("ErfasstUser") Is DBNull.Value Then oW2Geraet.ErfasstUser = drReaderMobileINSERT("ErfasstUser").ToString()
                        ' Added rows use the same culture round trip for dates as the master
                        ' block, so they are handled consistently.
                        If Not drReaderMobileINSERT("ErfasstDatum") Is DBNull.Value Then oW2Geraet.ErfasstDatum = DateTime.Parse(drReaderMobileINSERT("ErfasstDatum").ToString())
                        If Not drReaderMobileINSERT("GeaendertUser") Is DBNull.Value Then oW2Geraet.GeaendertUser = drReaderMobileINSERT("GeaendertUser").ToString()
                        If Not drReaderMobileINSERT("GeaendertDatum") Is DBNull.Value Then oW2Geraet.GeaendertDatum = DateTime.Parse(drReaderMobileINSERT("GeaendertDatum").ToString())
                        If Not drReaderMobileINSERT("Menge") Is DBNull.Value Then oW2Geraet.Menge = Integer.Parse(drReaderMobileINSERT("Menge").ToString())
                        If Not drReaderMobileINSERT("NichtKonvertierbar") Is DBNull.Value Then oW2Geraet.NichtKonvertierbar = drReaderMobileINSERT("NichtKonvertierbar").ToString.Replace("'", "").Replace("""", "")

                        'User-Defined-Fields
                        If Not drReaderMobileINSERT("Benutzer1") Is DBNull.Value Then oW2Geraet.Benutzer1 = drReaderMobileINSERT("Benutzer1").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer2") Is DBNull.Value Then oW2Geraet.Benutzer2 = drReaderMobileINSERT("Benutzer2").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer3") Is DBNull.Value Then oW2Geraet.Benutzer3 = drReaderMobileINSERT("Benutzer3").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer4") Is DBNull.Value Then oW2Geraet.Benutzer4 = drReaderMobileINSERT("Benutzer4").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer5") Is DBNull.Value Then oW2Geraet.Benutzer5 = drReaderMobileINSERT("Benutzer5").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer6") Is DBNull.Value Then oW2Geraet.Benutzer6 = drReaderMobileINSERT("Benutzer6").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer7") Is DBNull.Value Then oW2Geraet.Benutzer7 = drReaderMobileINSERT("Benutzer7").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer8") Is DBNull.Value Then oW2Geraet.Benutzer8 = drReaderMobileINSERT("Benutzer8").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer9") Is DBNull.Value Then oW2Geraet.Benutzer9 = drReaderMobileINSERT("Benutzer9").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer10") Is DBNull.Value Then oW2Geraet.Benutzer10 = drReaderMobileINSERT("Benutzer10").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer11") Is DBNull.Value Then oW2Geraet.Benutzer11 = drReaderMobileINSERT("Benutzer11").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer12") Is DBNull.Value Then oW2Geraet.Benutzer12 = drReaderMobileINSERT("Benutzer12").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer13") Is DBNull.Value Then oW2Geraet.Benutzer13 = drReaderMobileINSERT("Benutzer13").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer14") Is DBNull.Value Then oW2Geraet.Benutzer14 = drReaderMobileINSERT("Benutzer14").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer15") Is DBNull.Value Then oW2Geraet.Benutzer15 = drReaderMobileINSERT("Benutzer15").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer16") Is DBNull.Value Then oW2Geraet.Benutzer16 = drReaderMobileINSERT("Benutzer16").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer17") Is DBNull.Value Then oW2Geraet.Benutzer17 = drReaderMobileINSERT("Benutzer17").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer18") Is DBNull.Value Then oW2Geraet.Benutzer18 = drReaderMobileINSERT("Benutzer18").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer19") Is DBNull.Value Then oW2Geraet.Benutzer19 = drReaderMobileINSERT("Benutzer19").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer20") Is DBNull.Value Then oW2Geraet.Benutzer20 = drReaderMobileINSERT("Benutzer20").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer21") Is DBNull.Value Then oW2Geraet.Benutzer21 = drReaderMobileINSERT("Benutzer21").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer22") Is DBNull.Value Then oW2Geraet.Benutzer22 = drReaderMobileINSERT("Benutzer22").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer23") Is DBNull.Value Then oW2Geraet.Benutzer23 = drReaderMobileINSERT("Benutzer23").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer24") Is DBNull.Value Then oW2Geraet.Benutzer24 = drReaderMobileINSERT("Benutzer24").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer25") Is DBNull.Value Then oW2Geraet.Benutzer25 = drReaderMobileINSERT("Benutzer25").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer26") Is DBNull.Value Then oW2Geraet.Benutzer26 = drReaderMobileINSERT("Benutzer26").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer27") Is DBNull.Value Then oW2Geraet.Benutzer27 = drReaderMobileINSERT("Benutzer27").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer28") Is DBNull.Value Then oW2Geraet.Benutzer28 = drReaderMobileINSERT("Benutzer28").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer29") Is DBNull.Value Then oW2Geraet.Benutzer29 = drReaderMobileINSERT("Benutzer29").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer30") Is DBNull.Value Then oW2Geraet.Benutzer30 = drReaderMobileINSERT("Benutzer30").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer31") Is DBNull.Value Then oW2Geraet.Benutzer31 = drReaderMobileINSERT("Benutzer31").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer32") Is DBNull.Value Then oW2Geraet.Benutzer32 = drReaderMobileINSERT("Benutzer32").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer33") Is DBNull.Value Then oW2Geraet.Benutzer33 = drReaderMobileINSERT("Benutzer33").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer34") Is DBNull.Value Then oW2Geraet.Benutzer34 = drReaderMobileINSERT("Benutzer34").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer35") Is DBNull.Value Then oW2Geraet.Benutzer35 = drReaderMobileINSERT("Benutzer35").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer36") Is DBNull.Value Then oW2Geraet.Benutzer36 = drReaderMobileINSERT("Benutzer36").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer37") Is DBNull.Value Then oW2Geraet.Benutzer37 = drReaderMobileINSERT("Benutzer37").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer38") Is DBNull.Value Then oW2Geraet.Benutzer38 = drReaderMobileINSERT("Benutzer38").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer39") Is DBNull.Value Then oW2Geraet.Benutzer39 = drReaderMobileINSERT("Benutzer39").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer40") Is DBNull.Value Then oW2Geraet.Benutzer40 = drReaderMobileINSERT("Benutzer40").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer41") Is DBNull.Value Then oW2Geraet.Benutzer41 = drReaderMobileINSERT("Benutzer41").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer42") Is DBNull.Value Then oW2Geraet.Benutzer42 = drReaderMobileINSERT("Benutzer42").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer43") Is DBNull.Value Then oW2Geraet.Benutzer43 = drReaderMobileINSERT("Benutzer43").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer44") Is DBNull.Value Then oW2Geraet.Benutzer44 = drReaderMobileINSERT("Benutzer44").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer45") Is DBNull.Value Then oW2Geraet.Benutzer45 = drReaderMobileINSERT("Benutzer45").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer46") Is DBNull.Value Then oW2Geraet.Benutzer46 = drReaderMobileINSERT("Benutzer46").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer47") Is DBNull.Value Then oW2Geraet.Benutzer47 = drReaderMobileINSERT("Benutzer47").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer48") Is DBNull.Value Then oW2Geraet.Benutzer48 = drReaderMobileINSERT("Benutzer48").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileINSERT("Benutzer49") Is DBNull.Value Then oW2Geraet.Benutzer49 = drReaderMobileINSERT("Benutzer49").ToString.Replace("'", "").Replace("""", "")
                        ' The insert table needs all fifty free columns as well, or the indexer
                        ' throws on the first one that is missing.
                        If Not drReaderMobileINSERT("Benutzer50") Is DBNull.Value Then oW2Geraet.Benutzer50 = drReaderMobileINSERT("Benutzer50").ToString.Replace("'", "").Replace("""", "")

                        ' Every added row is appended after all master rows, whatever its
                        ' GeraeteId. Example: master ids 4 and 9 plus an added row with id 6 give
                        ' the list order 4, 9, 6.
                        lstresults.Add(oW2Geraet)
                    Loop
                End If

                '2. Updates einarbeiten

                sSQLStr = "SELECT WartungsGeraeteUPDATE.* FROM WartungsGeraeteUPDATE"
                ' Change rows are filtered by the same three rules. Example: with iGruppenId = 12,
                ' a change row stored under group 13 is not read, so the master device in group 12
                ' stays unchanged in this result.
                sSQLStr &= " WHERE WartungsGeraeteUPDATE.FkAnlagenNr = ?"
                If iEbeneId <> -1 Then
                    sSQLStr &= " AND WartungsGeraeteUPDATE.FkEbeneId = " & iEbeneId.ToString
                End If
                If iGruppenId <> -1 Then
                    sSQLStr &= " AND WartungsGeraeteUPDATE.FkGruppeId = " & iGruppenId.ToString
                End If

                Dim cmdCommandMobileUPDATE As New OleDbCommand(sSQLStr, cnConnectionBestand)
                ' This is the third binding of the installation number, one for each of the three
                ' commands.
                cmdCommandMobileUPDATE.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, ""))
                Dim drReaderMobileUPDATE As OleDbDataReader = cmdCommandMobileUPDATE.ExecuteReader
                ' When there are no change rows, the list is returned as master devices followed
                ' by added devices, unchanged.
                If drReaderMobileUPDATE.HasRows Then
                    'Hier wird das results-Objekt erzeugt und mit Eigenschaftswerten versehen
                    Do While drReaderMobileUPDATE.Read()
                        ' Change rows get the UPDATE tag. Once one of them has taken the place of
                        ' a master entry, that position no longer counts as a master device for
                        ' later change rows.
                        Dim oW2Geraet As New cls_W2Geraet(cls_W2Geraet.eHerkunftstyp.UPDATE_MobMonteur)
                        ' The mobile key fields go into the same _INSERT properties as for added
                        ' rows, so after a replacement they hold the values of the change row.
                        If Not drReaderMobileUPDATE("WGGuid") Is DBNull.Value Then oW2Geraet._INSERTGuid = drReaderMobileUPDATE("WGGuid").ToString()
                        If Not drReaderMobileUPDATE("WGMontageauftragsnummer") Is DBNull.Value Then oW2Geraet._INSERTMontageauftragsnummer = drReaderMobileUPDATE("WGMontageauftragsnummer").ToString()
                        ' GeraeteId is the only link between a change row and a master device. If
                        ' the column is DBNull, the change row keeps whatever id its constructor
                        ' set and is matched against that id.
                        If Not drReaderMobileUPDATE("GeraeteId") Is DBNull.Value Then oW2Geraet.GeraeteId = Integer.Parse(drReaderMobileUPDATE("GeraeteId").ToString())
                        If Not drReaderMobileUPDATE("Bauteil") Is DBNull.Value Then oW2Geraet.Bauteil = drReaderMobileUPDATE("Bauteil").ToString.Replace("'", "").Replace("""", "")
                        ' Level and group come from the change row. With -1 filters, a replaced
                        ' entry can therefore show a level or group that differs from the master
                        ' row it replaced.
                        If Not drReaderMobileUPDATE("FkGruppeId") Is DBNull.Value Then oW2Geraet.fkGruppeId = Integer.Parse(drReaderMobileUPDATE("FkGruppeId").ToString())
                        If Not drReaderMobileUPDATE("FkEbeneId") Is DBNull.Value Then oW2Geraet.fkEbeneId = Integer.Parse(drReaderMobileUPDATE("FkEbeneId").ToString())
                        If Not drReaderMobileUPDATE("Hersteller") Is DBNull.Value Then oW2Geraet.Hersteller = drReaderMobileUPDATE("Hersteller").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Typ") Is DBNull.Value Then oW2Geraet.Typ = drReaderMobileUPDATE("Typ").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Leistung") Is DBNull.Value Then oW2Geraet.Leistung = drReaderMobileUPDATE("Leistung").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Baujahr") Is DBNull.Value Then oW2Geraet.Baujahr = Integer.Parse(drReaderMobileUPDATE("Baujahr").ToString())
                        If Not drReaderMobileUPDATE("Seriennummer") Is DBNull.Value Then oW2Geraet.Seriennummer = drReaderMobileUPDATE("Seriennummer").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Wartungsminuten") Is DBNull.Value Then oW2Geraet.Wartungsminuten = drReaderMobileUPDATE("Wartungsminuten").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Raumzuordnung") Is DBNull.Value Then oW2Geraet.Raumzuordnung = Integer.Parse(drReaderMobileUPDATE("Raumzuordnung").ToString())
                        ' The HerkunftPosKey of the change row decides below whether the master
                        ' entry is replaced or removed.
                        If Not drReaderMobileUPDATE("HerkunftPoskey") Is DBNull.Value Then oW2Geraet.HerkunftPosKey = drReaderMobileUPDATE("HerkunftPoskey").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Drucken") Is DBNull.Value Then oW2Geraet.Drucken = Boolean.Parse(drReaderMobileUPDATE("Drucken").ToString())
                        If Not drReaderMobileUPDATE("FuehrungsArtikel") Is DBNull.Value Then oW2Geraet.FuehrungsArtikel = drReaderMobileUPDATE("FuehrungsArtikel").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Info") Is DBNull.Value Then oW2Geraet.Info = drReaderMobileUPDATE("Info").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("ErfasstUser") Is DBNull.Value Then oW2Geraet.ErfasstUser = drReaderMobileUPDATE("ErfasstUser").ToString()
                        ' Capture and change dates of a change row are parsed the same way as in
                        ' the other two blocks.
                        If Not drReaderMobileUPDATE("ErfasstDatum") Is DBNull.Value Then oW2Geraet.ErfasstDatum = DateTime.Parse(drReaderMobileUPDATE("ErfasstDatum").ToString())
                        If Not drReaderMobileUPDATE("GeaendertUser") Is DBNull.Value Then oW2Geraet.GeaendertUser = drReaderMobileUPDATE("GeaendertUser").ToString()
                        If Not drReaderMobileUPDATE("GeaendertDatum") Is DBNull.Value Then oW2Geraet.GeaendertDatum = DateTime.Parse(drReaderMobileUPDATE("GeaendertDatum").ToString())
                        If Not drReaderMobileUPDATE("Menge") Is DBNull.Value Then oW2Geraet.Menge = Integer.Parse(drReaderMobileUPDATE("Menge").ToString())
                        If Not drReaderMobileUPDATE("NichtKonvertierbar") Is DBNull.Value Then oW2Geraet.NichtKonvertierbar = drReaderMobileUPDATE("NichtKonvertierbar").ToString.Replace("'", "").Replace("""", "")

                        'User-Defined-Fields
                        If Not drReaderMobileUPDATE("Benutzer1") Is DBNull.Value Then oW2Geraet.Benutzer1 = drReaderMobileUPDATE("Benutzer1").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer2") Is DBNull.Value Then oW2Geraet.Benutzer2 = drReaderMobileUPDATE("Benutzer2").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer3") Is DBNull.Value Then oW2Geraet.Benutzer3 = drReaderMobileUPDATE("Benutzer3").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer4") Is DBNull.Value Then oW2Geraet.Benutzer4 = drReaderMobileUPDATE("Benutzer4").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer5") Is DBNull.Value Then oW2Geraet.Benutzer5 = drReaderMobileUPDATE("Benutzer5").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer6") Is DBNull.Value Then oW2Geraet.Benutzer6 = drReaderMobileUPDATE("Benutzer6").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer7") Is DBNull.Value Then oW2Geraet.Benutzer7 = drReaderMobileUPDATE("Benutzer7").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer8") Is DBNull.Value Then oW2Geraet.Benutzer8 = drReaderMobileUPDATE("Benutzer8").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer9") Is DBNull.Value Then oW2Geraet.Benutzer9 = drReaderMobileUPDATE("Benutzer9").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer10") Is DBNull.Value Then oW2Geraet.Benutzer10 = drReaderMobileUPDATE("Benutzer10").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer11") Is DBNull.Value Then oW2Geraet.Benutzer11 = drReaderMobileUPDATE("Benutzer11").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer12") Is DBNull.Value Then oW2Geraet.Benutzer12 = drReaderMobileUPDATE("Benutzer12").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer13") Is DBNull.Value Then oW2Geraet.Benutzer13 = drReaderMobileUPDATE("Benutzer13").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer14") Is DBNull.Value Then oW2Geraet.Benutzer14 = drReaderMobileUPDATE("Benutzer14").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer15") Is DBNull.Value Then oW2Geraet.Benutzer15 = drReaderMobileUPDATE("Benutzer15").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer16") Is DBNull.Value Then oW2Geraet.Benutzer16 = drReaderMobileUPDATE("Benutzer16").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer17") Is DBNull.Value Then oW2Geraet.Benutzer17 = drReaderMobileUPDATE("Benutzer17").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer18") Is DBNull.Value Then oW2Geraet.Benutzer18 = drReaderMobileUPDATE("Benutzer18").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer19") Is DBNull.Value Then oW2Geraet.Benutzer19 = drReaderMobileUPDATE("Benutzer19").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer20") Is DBNull.Value Then oW2Geraet.Benutzer20 = drReaderMobileUPDATE("Benutzer20").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer21") Is DBNull.Value Then oW2Geraet.Benutzer21 = drReaderMobileUPDATE("Benutzer21").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer22") Is DBNull.Value Then oW2Geraet.Benutzer22 = drReaderMobileUPDATE("Benutzer22").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer23") Is DBNull.Value Then oW2Geraet.Benutzer23 = drReaderMobileUPDATE("Benutzer23").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer24") Is DBNull.Value Then oW2Geraet.Benutzer24 = drReaderMobileUPDATE("Benutzer24").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer25") Is DBNull.Value Then oW2Geraet.Benutzer25 = drReaderMobileUPDATE("Benutzer25").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer26") Is DBNull.Value Then oW2Geraet.Benutzer26 = drReaderMobileUPDATE("Benutzer26").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer27") Is DBNull.Value Then oW2Geraet.Benutzer27 = drReaderMobileUPDATE("Benutzer27").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer28") Is DBNull.Value Then oW2Geraet.Benutzer28 = drReaderMobileUPDATE("Benutzer28").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer29") Is DBNull.Value Then oW2Geraet.Benutzer29 = drReaderMobileUPDATE("Benutzer29").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer30") Is DBNull.Value Then oW2Geraet.Benutzer30 = drReaderMobileUPDATE("Benutzer30").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer31") Is DBNull.Value Then oW2Geraet.Benutzer31 = drReaderMobileUPDATE("Benutzer31").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer32") Is DBNull.Value Then oW2Geraet.Benutzer32 = drReaderMobileUPDATE("Benutzer32").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer33") Is DBNull.Value Then oW2Geraet.Benutzer33 = drReaderMobileUPDATE("Benutzer33").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer34") Is DBNull.Value Then oW2Geraet.Benutzer34 = drReaderMobileUPDATE("Benutzer34").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer35") Is DBNull.Value Then oW2Geraet.Benutzer35 = drReaderMobileUPDATE("Benutzer35").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer36") Is DBNull.Value Then oW2Geraet.Benutzer36 = drReaderMobileUPDATE("Benutzer36").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer37") Is DBNull.Value Then oW2Geraet.Benutzer37 = drReaderMobileUPDATE("Benutzer37").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer38") Is DBNull.Value Then oW2Geraet.Benutzer38 = drReaderMobileUPDATE("Benutzer38").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer39") Is DBNull.Value Then oW2Geraet.Benutzer39 = drReaderMobileUPDATE("Benutzer39").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer40") Is DBNull.Value Then oW2Geraet.Benutzer40 = drReaderMobileUPDATE("Benutzer40").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer41") Is DBNull.Value Then oW2Geraet.Benutzer41 = drReaderMobileUPDATE("Benutzer41").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer42") Is DBNull.Value Then oW2Geraet.Benutzer42 = drReaderMobileUPDATE("Benutzer42").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer43") Is DBNull.Value Then oW2Geraet.Benutzer43 = drReaderMobileUPDATE("Benutzer43").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer44") Is DBNull.Value Then oW2Geraet.Benutzer44 = drReaderMobileUPDATE("Benutzer44").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer45") Is DBNull.Value Then oW2Geraet.Benutzer45 = drReaderMobileUPDATE("Benutzer45").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer46") Is DBNull.Value Then oW2Geraet.Benutzer46 = drReaderMobileUPDATE("Benutzer46").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer47") Is DBNull.Value Then oW2Geraet.Benutzer47 = drReaderMobileUPDATE("Benutzer47").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer48") Is DBNull.Value Then oW2Geraet.Benutzer48 = drReaderMobileUPDATE("Benutzer48").ToString.Replace("'", "").Replace("""", "")
                        If Not drReaderMobileUPDATE("Benutzer49") Is DBNull.Value Then oW2Geraet.Benutzer49 = drReaderMobileUPDATE("Benutzer49").ToString.Replace("'", "").Replace("""", "")
                        ' The change object is complete at this point and is compared with the
                        ' list only now. A parse error in any field therefore stops the load
                        ' before the list is touched for that row.
                        If Not drReaderMobileUPDATE("Benutzer50") Is DBNull.Value Then oW2Geraet.Benutzer50 = drReaderMobileUPDATE("Benutzer50").ToString.Replace("'", "").Replace("""", "")

                        'Wenn das Gerät im Bestand vorhanden ist, dann ersetzen mit den aktualisierten Daten der Mobile-App
                        Dim iCount As Integer = 0
                        ' This searches the whole list, master and added entries alike, for the
                        ' first master entry with the same GeraeteId. For Each gives no position,
                        ' so iCount tracks the index. Each change row costs at most one pass over
                        ' the list.
                        For Each oExistingW2Geraet As cls_W2Geraet In lstresults
                            ' And evaluates both sides; the origin check keeps added entries and
                            ' already replaced ones from matching. Example: list 4 (master), 9
                            ' (master), 6 (insert). A change row with id 9 matches at index 1,
                            ' while a change row with id 6 matches nothing. A change row that
                            ' matches nothing is dropped, not appended.
                            If oExistingW2Geraet.Herkunftstyp = cls_W2Geraet.eHerkunftstyp.Bestand_Hauptsystem And oExistingW2Geraet.GeraeteId = oW2Geraet.GeraeteId Then
                                ' The marker is compared in upper case, so |delete| and |Delete|
                                ' also remove the device. Any other key, including an empty one,
                                ' means replace. Example: two change rows with id 9, the first
                                ' marked |DELETE|, remove index 1. The second then finds no master
                                ' entry with id 9 and is dropped.
                                If oW2Geraet.HerkunftPosKey.ToUpper = "|DELETE|" Then
                                    'für den Löschfall besteht die Möglichkeit, das eine MobileMonteur-Geräte erfassung "INSERT" und anschliessend "DELETE" flags gesetzt werden
                                    'wird ein Gerät so gelöscht, dann MUSS es auch aus der Datenstruktur entfernt werden
                                    lstresults.RemoveAt(iCount)
                                Else
                                    ' The whole entry is swapped for the change object. Fields
                                    ' that are DBNull in the change row therefore fall back to the
                                    ' class defaults instead of keeping the master values.
                                    lstresults(iCount) = oW2Geraet
                                End If
                                ' Leaving the loop right after RemoveAt or the indexer assignment
                                ' is required. Both calls change the list, and continuing the For
                                ' Each would make the enumerator throw an
                                ' InvalidOperationException. It also means at most one master
                                ' entry is affected per change row.
                                Exit For
                            End If
                            ' iCount is increased only after the check, so it equals the index of
                            ' oExistingW2Geraet at the moment a match is found.
                            iCount += 1
                        Next


                    Loop
                End If
            End Using


        Catch ex As Exception
            ' Every read or parse error of all three queries ends up here. The message box blocks
            ' the calling thread until the user closes it, and then the exception is thrown again,
            ' so an incomplete list is never returned.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Gerätedaten / Stammdaten, Updates und/oder Inserts. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' Throw without an argument rethrows the same exception with its original stack trace.
            ' The caller therefore sees where the read or parse failed, not this line.
            Throw
        End Try

        ' This is reached only when all three queries were read completely. The result is never
        ' Nothing.
        Return lstresults

    End Function

#End Region

End Class
