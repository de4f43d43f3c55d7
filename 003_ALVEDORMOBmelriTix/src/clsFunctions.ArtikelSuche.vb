' Searches article records in per-catalog Jet databases and returns them as lists of cls_Artikel.
' Most search variants only build a WHERE/ORDER BY tail and hand it to findArtikel, which prepends
' a fixed SELECT TOP n over ARTSATZA joined with ARTSATZB, opens the catalog's database file and
' maps each row. List-based searches (structure references, pauschal articles, references) group
' their keys by catalog and run one query per catalog, appending the results. findArtikelSucheTOP
' instead reads a separate statistics database and loads each recorded article through getArtikel,
' while the storage-location searches first resolve references and then reuse
' getArtikelByReferenzen. Every quoted literal goes through SqlText or an equivalent quote
' doubling before being concatenated into the statement.
Partial Public Class clsFunctions

#Region "Artikel und Buchungsteil suchen-Funktionen"
    ' Funktionen zum Abfragen von Artikel.
    ''' <summary>
    ''' Gibt eine Reihe von Artikeln aus.
    ''' </summary>
    ''' <remarks>30.08.2019: erstellt</remarks>
    Public Shared Function findArtikel(ByVal WHEREquery As String, ByVal KatZ As String, ByVal AnzTreffer As Integer) As List(Of cls_Artikel)
        ' Declared outside the Try so that it is returned even when reading fails; on an error it
        ' holds the rows mapped before the failure, possibly none.
        Dim lArtikel As New List(Of cls_Artikel)
        Dim MeinKatalog As New cls_Katalog
        ' The catalog returned by getKatalog replaces the freshly created instance; its PfadA is
        ' appended directly to Path2App_Data, so each catalog identifier selects its own database
        ' file and the two parts must already form a complete path.
        MeinKatalog = getKatalog(KatZ)

        ' Hier den OleDb-ConnectionString definieren
        Dim ConString As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0" & "; Data Source=" & clsFunctions.Path2App_Data & MeinKatalog.PfadA)
        Dim ConCommand As OleDb.OleDbCommand
        Dim Conreader As OleDb.OleDbDataReader

        ' SQL auf AnzTreffer Zeilen limitiert, da sonst die Abarbeitung zu langsam ist und UI blockiert
        Dim sSQL As String = "SELECT TOP " & AnzTreffer.ToString & " " & "ARTSATZA.Schluessel, " & "ARTSATZA.Bereich, " & "ARTSATZA.Artikelnummer, " & "ARTSATZA.Kurztext1, " & "ARTSATZA.Kurztext2, " & "ARTSATZA.Mengeneinheit, " & "ARTSATZA.Hauptwarengruppe, " & "ARTSATZA.Warengruppe, " & "ARTSATZA.Matchcode, " & "ARTSATZA.AlternativNr, " & "ARTSATZA.EANNr, " & "ARTSATZA.Katalogseite, " & "ARTSATZA.HerstNummer, " & "ARTSATZA.HerstType, " & "ARTSATZA.VerpMenge, " & "ARTSATZB.Rabatt, " & "ARTSATZB.Preiseinheit, " & "ARTSATZB.Kostenart, " & "ARTSATZB.NettoPreis, " & "ARTSATZB.BruttoPreis, " & "ARTSATZB.SonderPreis, " & "ARTSATZB.Rabattgruppe, " & "ARTSATZB.MontageZt, " & "ARTSATZB.WerkstattZt, " & "ARTSATZB.DemontZt, " & "ARTSATZB.VkPreis1, " & "ARTSATZB.VkPreis2, " & "ARTSATZB.VkPreis3, " & "ARTSATZB.LadenVK " & "FROM ARTSATZA INNER JOIN ARTSATZB ON ARTSATZA.Schluessel = ARTSATZB.Schluessel "

        ConCommand = New OleDb.OleDbCommand(sSQL & WHEREquery, ConString)
        Try
            With ConString
                .Open()
                ' The Using wraps the already opened connection, so it is closed when reading ends
                ' or an exception leaves the block.
                Using Conn = ConString
                    'execute query 
                    Conreader = ConCommand.ExecuteReader()
                    'show records 
                    If Conreader.HasRows Then
                        ' One cls_Artikel per row, appended in the order produced by the caller's
                        ' ORDER BY, or in the database's own order when there is none.
                        Do While Conreader.Read()
                            ' Hinzufügen
                            Dim oArtikel As New cls_Artikel
                            ' The three key columns use ToString, so a NULL becomes an empty
                            ' string; all other columns are assigned only when not NULL and
                            ' otherwise keep the defaults of cls_Artikel.
                            oArtikel.Schluessel = Conreader("Schluessel").ToString
                            oArtikel.Bereich = Conreader("Bereich").ToString
                            oArtikel.Artikelnummer = Conreader("Artikelnummer").ToString
                            ' Text columns are cast directly with CType, so they are expected to
                            ' hold strings whenever they are not NULL.
                            If Not Conreader("Kurztext1") Is DBNull.Value Then oArtikel.Kurztext1 = CType(Conreader("Kurztext1"), String)
                            If Not Conreader("Kurztext2") Is DBNull.Value Then oArtikel.Kurztext2 = CType(Conreader("Kurztext2"), String)
                            If Not Conreader("Mengeneinheit") Is DBNull.Value Then oArtikel.Mengeneinheit = CType(Conreader("Mengeneinheit"), String)
                            If Not Conreader("Hauptwarengruppe") Is DBNull.Value Then oArtikel.Hauptwarengruppe = CType(Conreader("Hauptwarengruppe"), String)
                            If Not Conreader("Warengruppe") Is DBNull.Value Then oArtikel.Warengruppe = CType(Conreader("Warengruppe"), String)
                            If Not Conreader("Matchcode") Is DBNull.Value Then oArtikel.Matchcode = CType(Conreader("Matchcode"), String)
                            If Not Conreader("AlternativNr") Is DBNull.Value Then oArtikel.AlternativNr = CType(Conreader("AlternativNr"), String)
                            If Not Conreader("EANNr") Is DBNull.Value Then oArtikel.EANNr = CType(Conreader("EANNr"), String)
                            If Not Conreader("Katalogseite") Is DBNull.Value Then oArtikel.Katalogseite = CType(Conreader("Katalogseite"), String)
                            If Not Conreader("HerstNummer") Is DBNull.Value Then oArtikel.HerstNummer = CType(Conreader("HerstNummer"), String)
                            If Not Conreader("HerstType") Is DBNull.Value Then oArtikel.HerstType = CType(Conreader("HerstType"), String)
                            ' Integer columns go through TryParse on their text form; a value such
                            ' as "12.5" or one beyond the Int32 range does not parse and sets the
                            ' property to 0 instead of throwing.
                            If Not Conreader("VerpMenge") Is DBNull.Value Then Int32.TryParse(Conreader("VerpMenge").ToString, oArtikel.VerpMenge)
                            ' Decimal columns are parsed from their text with the current culture
                            ' and widened to Double. A value that fails to parse throws, which
                            ' ends the whole read loop and lands in the Catch, so every later row
                            ' is lost.
                            If Not Conreader("Rabatt") Is DBNull.Value Then oArtikel.Rabatt = Convert.ToDouble(Decimal.Parse(Conreader("Rabatt").ToString))
                            If Not Conreader("Preiseinheit") Is DBNull.Value Then Int32.TryParse(Conreader("Preiseinheit").ToString, oArtikel.Preiseinheit)
                            If Not Conreader("Kostenart") Is DBNull.Value Then Int32.TryParse(Conreader("Kostenart").ToString, oArtikel.Kostenart)
                            If Not Conreader("Rabattgruppe") Is DBNull.Value Then oArtikel.Rabattgruppe = CType(Conreader("Rabattgruppe"), String)
                            If Not Conreader("NettoPreis") Is DBNull.Value Then oArtikel.NettoPreis = Convert.ToDouble(Decimal.Parse(Conreader("NettoPreis").ToString))
                            If Not Conreader("BruttoPreis") Is DBNull.Value Then oArtikel.BruttoPreis = Convert.ToDouble(Decimal.Parse(Conreader("BruttoPreis").ToString))
                            If Not Conreader("SonderPreis") Is DBNull.Value Then oArtikel.SonderPreis = Convert.ToDouble(Decimal.Parse(Conreader("SonderPreis").ToString))
                            If Not Conreader("MontageZt") Is DBNull.Value Then oArtikel.MontageZt = Convert.ToDouble(Decimal.Parse(Conreader("MontageZt").ToString))
                            If Not Conreader("WerkstattZt") Is DBNull.Value Then oArtikel.WerkstattZt = Convert.ToDouble(Decimal.Parse(Conreader("WerkstattZt").ToString))
                            If Not Conreader("DemontZt") Is DBNull.Value Then oArtikel.DemontZt = Convert.ToDouble(Decimal.Parse(Conreader("DemontZt").ToString))
                            If Not Conreader("VkPreis1") Is DBNull.Value Then oArtikel.VkPreis1 = Convert.ToDouble(Decimal.Parse(Conreader("VkPreis1").ToString))
                            If Not Conreader("VkPreis2") Is DBNull.Value Then oArtikel.VkPreis2 = Convert.ToDouble(Decimal.Parse(Conreader("VkPreis2").ToString))
                            If Not Conreader("VkPreis3") Is DBNull.Value Then oArtikel.VkPreis3 = Convert.ToDouble(Decimal.Parse(Conreader("VkPreis3").ToString))
                            If Not Conreader("LadenVK") Is DBNull.Value Then oArtikel.LadenVK = Convert.ToDouble(Decimal.Parse(Conreader("LadenVK").ToString))
                            lArtikel.Add(oArtikel)

                        Loop
                    End If
                End Using
            End With
        Catch ex As Exception
            ' Errors are shown in a modal message box and not rethrown; callers cannot tell a
            ' failed query from one that found nothing.
            MessageBox.Show("Fehler beim Auslesen der Artikel. Systemmeldung: " & ex.Message, "Datenzugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return lArtikel
    End Function

    ''' <summary>
    ''' Sucht Artikel anhand des Anfangs der Artikelnummer, optional zusätzlich über Matchcode und EAN-Nummer.
    ''' </summary>
    ''' <param name="ArtNr">Der Anfang der Artikelnummer bzw. des Matchcodes oder der EAN-Nummer</param>
    ''' <param name="KatZ">Der Katalogbezeichner</param>
    ''' <param name="AnzTreffer">Die oberste Grenze an gefundenen Artikel, die ausgegeben werden sollen</param>
    ''' <param name="bNurArtikelNr">Wenn True, wird nur über die Artikelnummer gesucht.</param>
    ''' <returns>Liste von gefundenen Artikel</returns>
    Public Shared Function findArtikelSuche(ByVal ArtNr As String, ByVal KatZ As String, ByVal AnzTreffer As Integer, Optional ByVal bNurArtikelNr As Boolean = False) As List(Of cls_Artikel)
        Dim lArtikel As New List(Of cls_Artikel)
        Dim sWhereQuery As String

        ' Nothing becomes an empty string and single quotes are doubled (O'Neil becomes O''Neil).
        ' An empty ArtNr then matches every key that begins with the catalog identifier.
        ArtNr = If(ArtNr, "").Replace("'", "''")
        ' Schluessel is matched as catalog identifier plus article number: KatZ "ABCD" and ArtNr
        ' "123" give LIKE 'ABCD123%', which finds ABCD123, ABCD1234 and ABCD123X but not ABCD12.
        sWhereQuery = "WHERE ARTSATZA.Schluessel LIKE '" & SqlText(KatZ) & ArtNr & "%' " & "ORDER BY ARTSATZA.Schluessel ASC"
        lArtikel.AddRange(findArtikel(sWhereQuery, KatZ, AnzTreffer))

        ' The second pass matches Matchcode or EAN prefixes and excludes every row the key-prefix
        ' pass could have found, so no article is returned twice. Each pass has its own TOP limit,
        ' so up to twice AnzTreffer articles can come back.
        If Not bNurArtikelNr Then
            sWhereQuery = "WHERE (ARTSATZA.Matchcode LIKE '" & ArtNr & "%' OR " & "ARTSATZA.EANNr LIKE '" & ArtNr & "%') AND " & "NOT (ARTSATZA.Schluessel LIKE '" & SqlText(KatZ) & ArtNr & "%') " & "ORDER BY ARTSATZA.Schluessel ASC"
            lArtikel.AddRange(findArtikel(sWhereQuery, KatZ, AnzTreffer))
        End If

        ' Key-prefix hits come first, followed by Matchcode/EAN hits, each block sorted by
        ' Schluessel.
        Return lArtikel
    End Function

    ''' <summary>
    ''' Sucht von einem bestimmten Startpunkt weitere Artikel basierend auf die Artikelnummer
    ''' </summary>
    Public Shared Function findArtikelSucheAbArtikelnummer(ByVal ArtNr As String, ByVal KatZ As String, ByVal AnzTreffer As Integer) As List(Of cls_Artikel)
        Dim lArtikel As New List(Of cls_Artikel)
        Dim sWhereQuery As String

        ArtNr = If(ArtNr, "").Replace("'", "''")
        ' Open-ended start point for paging onwards: KatZ "ABCD" and ArtNr "500" select keys from
        ' 'ABCD500' upwards in text order, e.g. ABCD500, ABCD5001, ABCD51, ABCD6. There is no
        ' upper bound, so TOP AnzTreffer alone limits the result.
        sWhereQuery = "WHERE ARTSATZA.Schluessel >= '" & SqlText(KatZ) & ArtNr & "' " & "ORDER BY ARTSATZA.Schluessel ASC"
        lArtikel.AddRange(findArtikel(sWhereQuery, KatZ, AnzTreffer))

        Return lArtikel
    End Function


    ''' <summary>
    ''' Ermittelt alle Artikel, welche den Suchtext enthalten.
    ''' </summary>
    Public Shared Function findArtikelSucheText(ByVal SuchString As String, ByVal KatZ As String, ByVal AnzTreffer As Integer) As List(Of cls_Artikel)
        Dim SuchTexte() As String
        Dim sWhereQuery As String

        ' SuchString must not be Nothing. Splitting on single spaces turns double spaces into
        ' empty words, and an empty word produces LIKE '%%', which only requires one of the two
        ' texts to be non-NULL.
        SuchTexte = SuchString.Split(" "c)
        ' Restricts rows to the catalog via Bereich, in addition to opening that catalog's
        ' database file.
        sWhereQuery = "WHERE (ARTSATZA.Bereich = '" & SqlText(KatZ) & "') "
        For Each sSearchstring As String In SuchTexte
            Dim sSuchwort As String = sSearchstring.Replace("'", "''")
            ' Every word must occur in Kurztext1 or Kurztext2 (OR across the fields, AND across
            ' the words). Example: "kabel 3x1,5" gives (Kurztext1 LIKE '%kabel%' OR Kurztext2 LIKE
            ' '%kabel%') AND (Kurztext1 LIKE '%3x1,5%' OR Kurztext2 LIKE '%3x1,5%').
            sWhereQuery = sWhereQuery & "AND (" & "ARTSATZA.Kurztext1 LIKE '%" & sSuchwort & "%' OR " & "ARTSATZA.Kurztext2 LIKE '%" & sSuchwort & "%') "
        Next
        sWhereQuery = sWhereQuery & "ORDER BY ARTSATZA.Schluessel ASC"

        Return findArtikel(sWhereQuery, KatZ, AnzTreffer)

    End Function

    ''' <summary>
    ''' Nimmt eine Liste von ArtVzDetails entgegen und ermittelt die Artikel zu deren Bezügen.
    ''' </summary>
    Public Shared Function findArtikelSucheStruktur(ByVal ArtVzDetailsCollection As List(Of cls_ArtVzDetails), ByVal AnzTreffer As Integer, Optional ByVal bListenReihenfolgeBeibehalten As Boolean = False) As List(Of cls_Artikel)
        Dim lArtikel As New List(Of cls_Artikel)
        Dim sWhereQuery As String

        ' 1. Liste laufen und gültige Bezüge abarbeiten
        Dim sKatalog As String
        Dim sArtNrFrom As String
        Dim sArtNrTo As String
        ' Collects the entries whose single article numbers are fetched together per catalog in
        ' the second phase.
        Dim sSearchStrings As New List(Of cls_ArtVzDetails)

        For Each BEZUG As cls_ArtVzDetails In ArtVzDetailsCollection
            ' An entry whose Bezugsnummer is exactly "|" is skipped in both phases. Range kinds
            ' expect "from|to"; without a "|" the Split(...)(1) access throws, and that exception
            ' is not caught here.
            If BEZUG.Bezugsnummer <> "|" Then
                ' Non-zero kinds each run their own query right away; entries with BezugsArt 0
                ' reach the Else branch, where only those equal to Nichts are queued.
                If BEZUG.BezugsArt <> 0 Then
                    sKatalog = BEZUG.BezugsKatalog
                    sArtNrFrom = ""
                    sArtNrTo = ""
                    sWhereQuery = ""

                    ' Bezug auswerten
                    Select Case BEZUG.BezugsArt
                        Case DetailverweisBezugsArt.Nichts
                            ' nichts machen
                        Case DetailverweisBezugsArt.Artikelnummer
                            ' Artikelnummern bestimmen
                            sArtNrFrom = BEZUG.Bezugsnummer.Split("|"c)(0)
                            sArtNrTo = BEZUG.Bezugsnummer.Split("|"c)(1)

                            ' Abfrage formulieren
                            sWhereQuery = sWhereQuery & "WHERE ARTSATZA.Schluessel >= '" & SqlText(sKatalog & sArtNrFrom) & "' " & "AND ARTSATZA.Schluessel <= '" & SqlText(sKatalog & sArtNrTo) & "' " & "ORDER BY ARTSATZA.Schluessel ASC"
                        Case DetailverweisBezugsArt.Kontenliste
                            ' Artikelnummern bestimmen
                            sArtNrFrom = BEZUG.Bezugsnummer.Split("|"c)(0)
                            sArtNrTo = BEZUG.Bezugsnummer.Split("|"c)(1)

                            ' Abfrage formulieren
                            Dim lKostenartVon As Long
                            Dim lKostenartBis As Long
                            ' Kostenart bounds must be integers in invariant format; if either
                            ' fails to parse, the entry is skipped with Continue For and no query
                            ' runs. "4000|4999" gives Kostenart >= 4000 AND Kostenart <= 4999,
                            ' with no ORDER BY.
                            If Not Long.TryParse(sArtNrFrom, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, lKostenartVon) OrElse
                               Not Long.TryParse(sArtNrTo, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, lKostenartBis) Then
                                Continue For
                            End If
                            sWhereQuery = sWhereQuery & "WHERE ARTSATZB.Kostenart >= " & lKostenartVon.ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & "AND ARTSATZB.Kostenart <= " & lKostenartBis.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
                        Case DetailverweisBezugsArt.Katalogseite
                            ' Artikelnummern bestimmen
                            sArtNrFrom = BEZUG.Bezugsnummer.Split("|"c)(0)
                            sArtNrTo = BEZUG.Bezugsnummer.Split("|"c)(1)

                            ' Abfrage formulieren
                            sWhereQuery = sWhereQuery & "WHERE ARTSATZA.Katalogseite >= '" & SqlText(sArtNrFrom) & "' " & "AND ARTSATZA.Katalogseite <= '" & SqlText(sArtNrTo) & "' "
                        Case DetailverweisBezugsArt.Rabattgruppe
                            ' Artikelnummern bestimmen
                            sArtNrFrom = BEZUG.Bezugsnummer.Split("|"c)(0)
                            sArtNrTo = BEZUG.Bezugsnummer.Split("|"c)(1)

                            ' Abfrage formulieren
                            sWhereQuery = sWhereQuery & "WHERE ARTSATZB.Rabattgruppe >= '" & SqlText(sArtNrFrom) & "' " & "AND ARTSATZB.Rabattgruppe <= '" & SqlText(sArtNrTo) & "' "
                        Case DetailverweisBezugsArt.Warengruppe
                            ' Artikelnummern bestimmen
                            sArtNrFrom = BEZUG.Bezugsnummer.Split("|"c)(0)
                            sArtNrTo = BEZUG.Bezugsnummer.Split("|"c)(1)

                            ' Abfrage formulieren
                            sWhereQuery = sWhereQuery & "WHERE " & "((ARTSATZA.IXHauptwarengruppe >= '" & SqlText(sKatalog & sArtNrFrom) & "' AND ARTSATZA.IXHauptwarengruppe <= '" & SqlText(sKatalog & sArtNrTo) & "')) " & "OR " & "((ARTSATZA.Warengruppe >= '" & SqlText(sArtNrFrom) & "' AND ARTSATZA.Warengruppe <= '" & SqlText(sArtNrTo) & "')) "
                        Case DetailverweisBezugsArt.Matchcode
                            ' Artikelnummern bestimmen
                            sArtNrFrom = BEZUG.Bezugsnummer.Split("|"c)(0)
                            sArtNrTo = BEZUG.Bezugsnummer.Split("|"c)(1)

                            ' Abfrage formulieren
                            sWhereQuery = sWhereQuery & "WHERE ARTSATZA.Matchcode >= '" & SqlText(sArtNrFrom) & "' " & "AND ARTSATZA.Matchcode <= '" & SqlText(sArtNrTo) & "' "
                    End Select

                    ' Auswerten
                    lArtikel.AddRange(findArtikel(sWhereQuery, sKatalog, AnzTreffer))
                Else
                    If BEZUG.BezugsArt = DetailverweisBezugsArt.Nichts Then
                        sSearchStrings.Add(BEZUG)
                    End If
                End If
            End If
        Next

        ' 2. Liste abarbeiten, optional mit Sortierung in der Reihenfolge der Liste
        Dim sKatalogeSucheNurKey As New Dictionary(Of String, String)
        Dim sKatalogArtSortierungNach As String = ""
        ' Position counter shared across all catalogs, starting at 1, used as the sort rank of
        ' each key.
        Dim iKatalogArtSortierungNach As Integer = 1
        If sSearchStrings.Count > 0 Then
            ' Schlüssel je Katalog sammeln
            For Each TEXT As cls_ArtVzDetails In sSearchStrings
                If TEXT.Bezugsnummer <> "|" Then
                    If Not sKatalogeSucheNurKey.ContainsKey(TEXT.BezugsKatalog.ToUpper) Then sKatalogeSucheNurKey.Add(TEXT.BezugsKatalog.ToUpper, "")
                    If sKatalogeSucheNurKey(TEXT.BezugsKatalog.ToUpper) <> "" Then sKatalogeSucheNurKey(TEXT.BezugsKatalog.ToUpper) &= ","
                    sKatalogeSucheNurKey(TEXT.BezugsKatalog.ToUpper) &= "'" & SqlText(TEXT.BezugsKatalog & TEXT.Bezugsnummer) & "'"

                    ' Sortierung 
                    If sKatalogArtSortierungNach <> "" Then sKatalogArtSortierungNach = sKatalogArtSortierungNach & ","
                    ' Builds condition/value pairs for Jet's Switch, which returns the value of
                    ' the first true condition: "ARTSATZA.Schluessel='ABCD0815', 1
                    ' ,ARTSATZA.Schluessel='EFGH4711', 2 ". Sorting by it orders rows by their
                    ' position in the input list.
                    sKatalogArtSortierungNach = sKatalogArtSortierungNach & "ARTSATZA.Schluessel='" & SqlText(TEXT.BezugsKatalog & TEXT.Bezugsnummer) & "', " & iKatalogArtSortierungNach.ToString & " "
                    iKatalogArtSortierungNach += 1
                End If
            Next

            ' Abfrage über Katalog
            For Each sKatalogKey As String In sKatalogeSucheNurKey.Keys
                ' One IN query per catalog, with the upper-cased identifier passed on to
                ' findArtikel; the input order can therefore be kept only within each catalog's
                ' block, not across catalogs.
                If sKatalogeSucheNurKey(sKatalogKey) <> "" Then
                    Dim sWhere As String
                    sWhere = "WHERE ARTSATZA.Schluessel IN (" & sKatalogeSucheNurKey(sKatalogKey) & ") "
                    ' Without the flag there is no ORDER BY, and the rows of each catalog come
                    ' back in the database's order.
                    If bListenReihenfolgeBeibehalten Then sWhere = sWhere & "ORDER BY Switch(" & sKatalogArtSortierungNach & ")"

                    lArtikel.AddRange(findArtikel(sWhere, sKatalogKey, AnzTreffer))
                End If
            Next
        End If

        ' Bereinigen
        sKatalogeSucheNurKey = Nothing

        Return lArtikel
    End Function


    ''' <summary>
    ''' Ermittelt die meistgenutzten bzw. zuletzt genutzten Artikel aus der Artikelaufzeichnung.
    ''' </summary>
    ''' <remarks>05.12.2019</remarks>
    Public Shared Function findArtikelSucheTOP(ByVal sKey As String, ByVal sKatalog As String) As List(Of cls_Artikel)

        Dim lArtikel As New List(Of cls_Artikel) 'leere Liste erzeugen

        'Verbindung zur Datenbank einrichten
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0" & "; Data Source=" & clsFunctions.Path2App_Data & FileNamebnMOBArtikelstatistik)
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim sSQL As String = ""

        ' TOP modes rank by how often an article was recorded, LAST modes by newest ID; GLOBAL
        ' covers every catalog, FAVORITEN only sKatalog. Any other key leaves sSQL empty, so
        ' executing the command fails and the Catch shows the message, returning an empty list.
        Select Case sKey
            Case "GLOBALTOP"
                sSQL = "SELECT TOP 100 Artikelaufzeichnung.Bereich AS Bereich, Artikelaufzeichnung.Artikelnummer AS Artikelnummer, COUNT(Artikelaufzeichnung.Artikelnummer) AS Anzahl " &
                       "FROM Artikelaufzeichnung " &
                       "GROUP BY Artikelaufzeichnung.Bereich, Artikelaufzeichnung.Artikelnummer " &
                       "ORDER BY COUNT(Artikelaufzeichnung.Artikelnummer) DESC"
            Case "GLOBALLAST"
                ' The 100 newest records can repeat an article, so after deduplication fewer than
                ' 100 articles may be returned.
                sSQL = "SELECT TOP 100 Artikelaufzeichnung.Bereich, Artikelaufzeichnung.Artikelnummer FROM Artikelaufzeichnung ORDER BY ID DESC"
            Case "FAVORITENTOP"
                sSQL = "SELECT TOP 100 Artikelaufzeichnung.Bereich AS Bereich, Artikelaufzeichnung.Artikelnummer AS Artikelnummer, COUNT(Artikelaufzeichnung.Artikelnummer) AS Anzahl " &
                       "FROM Artikelaufzeichnung " &
                       "WHERE Artikelaufzeichnung.Bereich = '" & SqlText(sKatalog) & "' " &
                       "GROUP BY Artikelaufzeichnung.Bereich, Artikelaufzeichnung.Artikelnummer " &
                       "ORDER BY COUNT(Artikelaufzeichnung.Artikelnummer) DESC"
            Case "FAVORITENLAST"
                sSQL = "SELECT TOP 100 Artikelaufzeichnung.Bereich, Artikelaufzeichnung.Artikelnummer FROM Artikelaufzeichnung " &
                        "WHERE Artikelaufzeichnung.Bereich = '" & SqlText(sKatalog) & "' " &
                        "ORDER BY ID DESC"
            Case Else
        End Select


        cmd = New OleDb.OleDbCommand(sSQL, cn)

        Try
            With cn
                .Open()
                Using Conn = cn
                    dr = cmd.ExecuteReader()
                    If dr.HasRows Then
                        ' Remembers catalog plus article number of each article already added, so
                        ' repeated records add each article only once.
                        Dim gefundenArtikelCollection As New List(Of String)
                        Do While dr.Read()
                            Dim oArtikel As New cls_Artikel

                            Dim sTempKatalog As String = ""
                            Dim sTempArtikelNr As String = ""

                            If Not dr("Bereich") Is DBNull.Value Then
                                sTempKatalog = dr("Bereich").ToString
                            End If

                            If Not dr("Artikelnummer") Is DBNull.Value Then
                                sTempArtikelNr = dr("Artikelnummer").ToString
                            End If

                            ' Records lacking either the catalog or the article number are
                            ' skipped.
                            If sTempKatalog <> "" And sTempArtikelNr <> "" Then
                                'Versuche überhaupt nicht Doppelt gefundene Artikelnummern dazuzufügen.
                                If Not gefundenArtikelCollection.Contains(sTempKatalog & sTempArtikelNr) Then
                                    ' Every distinct pair costs a separate getArtikel call, up to
                                    ' 100 per invocation.
                                    oArtikel = getArtikel(sTempArtikelNr, sTempKatalog)

                                    ' An article is kept only if the lookup returned one with
                                    ' exactly the recorded number; otherwise the pair is not
                                    ' marked, and a later record with the same pair triggers
                                    ' another lookup.
                                    If Not oArtikel Is Nothing AndAlso oArtikel.Artikelnummer = sTempArtikelNr Then
                                        lArtikel.Add(oArtikel)
                                        gefundenArtikelCollection.Add(sTempKatalog & sTempArtikelNr)
                                    End If
                                End If
                            End If

                        Loop
                        gefundenArtikelCollection = Nothing
                    End If
                End Using
            End With
        Catch ex As Exception
            ' Unlike findArtikel, the message includes the SQL text, which helps identify which
            ' mode failed.
            MessageBox.Show("Fehler beim Auslesen der TOP Artikel." & vbNewLine & " Abfrage: " & sSQL & vbNewLine & " Systemmeldung: " & ex.Message, "Datenzugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Return lArtikel
    End Function

    ''' <summary>
    ''' Ermittelt alle Artikel, welche den Pauschalartikeln entsprechen
    ''' </summary>
    ''' <param name="sKey">Wird nicht ausgewertet.</param>
    ''' <param name="lPschArtikel">Liste mit allen Artikelnummmern</param>
    ''' <returns>Liste von gefundenen Artikel</returns>
    Public Shared Function findArtikelSuchePAUSCH(ByVal sKey As String, ByVal lPschArtikel As List(Of clsMOBPauschalartikel)) As List(Of cls_Artikel)
        ' sKey is not evaluated; lPschArtikel must not be Nothing, since its Count is read without
        ' a check.
        Dim lArtikel As New List(Of cls_Artikel) 'leere Liste erzeugen

        'Liste mit allen Katalogkürzeln der Pauschalartikel aufstellen
        Dim catArtNr2Find As New Dictionary(Of String, String)
        Dim PschArtikelSortierungNach As String = ""
        Dim iPschArtikelSortierungNach As Integer = 1
        If lPschArtikel.Count > 0 Then
            'Artikelnummern je Katalog sammeln
            For Each p As clsMOBPauschalartikel In lPschArtikel
                ' sArtikelnr is treated as a full key: its first four characters are the catalog,
                ' e.g. "ABCD0815" goes to catalog "ABCD" with key 'ABCD0815'. Numbers shorter than
                ' four characters are left out of every query.
                If p.sArtikelnr.Length >= 4 Then
                    If Not catArtNr2Find.ContainsKey(p.sArtikelnr.Substring(0, 4).ToUpper) Then catArtNr2Find.Add(p.sArtikelnr.Substring(0, 4).ToUpper, "")
                    If catArtNr2Find(p.sArtikelnr.Substring(0, 4).ToUpper) <> "" Then catArtNr2Find(p.sArtikelnr.Substring(0, 4).ToUpper) &= ","
                    catArtNr2Find(p.sArtikelnr.Substring(0, 4).ToUpper) &= "'" & SqlText(p.sArtikelnr) & "'"
                End If

                'Sortierung 
                If PschArtikelSortierungNach <> "" Then PschArtikelSortierungNach = PschArtikelSortierungNach & ","
                PschArtikelSortierungNach = PschArtikelSortierungNach & "ARTSATZA.Schluessel='" & SqlText(p.sArtikelnr) & "', " & iPschArtikelSortierungNach.ToString & " "
                iPschArtikelSortierungNach += 1
            Next

            'Artikel je Katalog abfragen
            Dim WithSpecificSort As Boolean = False
            For Each sKatalog As String In catArtNr2Find.Keys
                If catArtNr2Find(sKatalog) <> "" Then
                    Dim sWhere As String
                    sWhere = "WHERE ARTSATZA.Schluessel IN (" & catArtNr2Find(sKatalog) & ") "
                    If WithSpecificSort Then sWhere = sWhere & "ORDER BY Switch(" & PschArtikelSortierungNach & ")"

                    'Artikeldaten aus der Datenbank ermitteln
                    lArtikel.AddRange(findArtikel(sWhere, sKatalog, 999))
                End If
            Next
        End If

        catArtNr2Find = Nothing

        Return lArtikel
    End Function

    'Begriffserklärung Referenz, Sachmerkmal, Lagerartikelqualifiaktion
    'Eine Referenz ist ein universeller Querverweis. 
    'Sachmerkmale sind ausschließlich dem Kontext eines Artikels zuzuordnen ( z. B. AV14-7003 gehört immer zu einem FH-Lagerartikel). 
    'Referenzen können demzufolge immer die Nummer des Quartzartikels liefern. 
    'Referenzen haben Qualifikation (in das System LabelXX). 
    'Dabei hat jedes LabelXX-Tag einen definierten Inhalt. 
    'Um einfach zu schauen, ob die gewünschte LabelXX enthalten ist, gibt es die Qualifikation. 
    'Das System generiert sich z. B. aus den aktuell 297 LabelXX Tags ca. 2350 ‚gewünschte‘ Merkmale. 
    'Die Qualifikation repräsentiert die ‚gewünschten‘ Merkmale. 
    'Die Lagerartikelqualifikation stellt damit also eine Daten-Redundanz dar. 
    'Örtliche mobile Lösungen können somit eine Lagerdefinitionssicht auf die ‚gewünschten‘ Merkmale bekommen, 
    'ohne die Quartzlogik im Detail beherrschen zu müssen.

    ''' <summary>
    ''' Ermittelt die Artikel zu den übergebenen Referenzen.
    ''' </summary>
    ''' <param name="lReferenzen">Die Referenzen</param>
    ''' <param name="sKatalogeVerfügbar">Kataloge welche verfügbar sind</param>
    Public Shared Function getArtikelByReferenzen(ByVal lReferenzen As List(Of cls_Referenzen), ByVal AnzTreffer As Integer, ByVal sKatalogeVerfügbar As List(Of String)) As List(Of cls_Artikel)
        Dim lArtikel As New List(Of cls_Artikel) 'leere Liste erzeugen

        ' A Nothing list yields an empty result instead of an exception.
        If lReferenzen Is Nothing Then Return lArtikel

        'Liste mit allen Katalogkürzeln der Referenzen aufstellen
        Dim catArtNr2Find As New Dictionary(Of String, String)
        Dim sRefArtSortierungNach As String = ""
        Dim iRefArtSortierungNach As Integer = 1
        'Liste mit allen Referenzen
        If lReferenzen.Count > 0 Then

            'Katalogkürzel und Referenznummern ermittlen
            For Each r As cls_Referenzen In lReferenzen
                ' Requires at least five characters, i.e. a four-character catalog prefix plus at
                ' least one more: "ABCD1" is queried, "ABCD" is skipped.
                If r.Nummer.Length >= 5 Then
                    If Not catArtNr2Find.ContainsKey(r.Nummer.Substring(0, 4).ToUpper) Then catArtNr2Find.Add(r.Nummer.Substring(0, 4).ToUpper, "")
                    If catArtNr2Find(r.Nummer.Substring(0, 4).ToUpper) <> "" Then catArtNr2Find(r.Nummer.Substring(0, 4).ToUpper) &= ","
                    catArtNr2Find(r.Nummer.Substring(0, 4).ToUpper) &= "'" & SqlText(r.Nummer) & "'"

                    'Sortierung 
                    If sRefArtSortierungNach <> "" Then sRefArtSortierungNach = sRefArtSortierungNach & ","
                    sRefArtSortierungNach = sRefArtSortierungNach & "ARTSATZA.Schluessel='" & SqlText(r.Nummer) & "', " & iRefArtSortierungNach.ToString & " "
                    iRefArtSortierungNach += 1
                End If
            Next

            'Artikel je Katalog abfragen
            For Each sKatalog As String In catArtNr2Find.Keys
                'prüfe ob der Katalog beim Kunden verfügbar ist
                If sKatalogeVerfügbar.Contains(sKatalog) Then
                    If catArtNr2Find(sKatalog) <> "" Then
                        Dim sWhere As String
                        sWhere = "WHERE ARTSATZA.Schluessel IN (" & catArtNr2Find(sKatalog) & ") "

                        'Artikeldaten aus der Datenbank ermitteln
                        lArtikel.AddRange(findArtikel(sWhere, sKatalog, AnzTreffer))
                    End If
                End If
            Next
        End If

        catArtNr2Find = Nothing

        Return lArtikel
    End Function

    ''' <summary>
    ''' Such über die Lagerort Nummer, ausgehend von der Artikel
    ''' </summary>
    ''' <param name="iLagerNr">Die Lagerort Nummer</param>
    ''' <param name="AnzTreffer">Anzahl an treffern</param>
    ''' <param name="sKatalogeVerfügbar">Kataloge welche verfügbar sind</param>
    Public Shared Function findArtikelSucheLager(iLagerNr As Integer, AnzTreffer As Integer, sKatalogeVerfügbar As List(Of String)) As List(Of cls_Artikel)
        Dim lArtikel As New List(Of cls_Artikel)
        Dim lReferenzen As List(Of cls_Referenzen)

        '1. Qualifikationen zum Lagerort suchen 
        '2. Hauptreferenz des Quartzartikels aus Qualifikation (tempLinkId vorhanden in Referenz tempLinkToId) 
        '3. Haupt-ref-Nr = Artikel
        lReferenzen = clsFunctions.getReferenzenHauptreferenzInLagerort(iLagerNr, sKatalogeVerfügbar)

        If Not lReferenzen Is Nothing Then
            lArtikel = clsFunctions.getArtikelByReferenzen(lReferenzen, AnzTreffer, sKatalogeVerfügbar)
        End If

        Return lArtikel
    End Function

    ''' <summary>
    ''' Ermittelt alle Artikel, welche den Suchtext enthalten. Das geschieht über die Qualifikationen, um so über Refernzen zum Artikel zu kommen.
    ''' </summary>
    Public Shared Function findArtikelSucheLagerBySuchtext(ByVal SuchString As String, AnzTreffer As Integer, sKatalogeVerfügbar As List(Of String)) As List(Of cls_Artikel)
        Dim lArtikel As New List(Of cls_Artikel)
        Dim SuchTexte() As String
        Dim sWhereQuery As String

        ' Same word splitting as findArtikelSucheText, but every word is searched in four
        ' qualification columns, including the storage number as text.
        SuchTexte = SuchString.Split(" "c)
        sWhereQuery = "WHERE "
        For Each sSearchstring As String In SuchTexte
            Dim sSuchwort As String = sSearchstring.Replace("'", "''")
            ' Detects the first word by the tail still being exactly "WHERE ", so only the
            ' following words are joined with AND.
            If sWhereQuery <> "WHERE " Then
                sWhereQuery = sWhereQuery & "AND "
            End If

            sWhereQuery = sWhereQuery & "(" &
                "hptl_LagerArtikelQualifikation.LagerNr LIKE '%" & sSuchwort & "%' OR " &
                "hptl_LagerArtikelQualifikation.Kurztext1 LIKE '%" & sSuchwort & "%' OR " &
                "hptl_LagerArtikelQualifikation.Kurztext2 LIKE '%" & sSuchwort & "%' OR " &
                "hptl_LagerArtikelQualifikation.LagerHinweis LIKE '%" & sSuchwort & "%') "
        Next
        sWhereQuery = sWhereQuery & "ORDER BY hptl_LagerArtikelQualifikation.LagerNr ASC"

        Dim LagerArtikelQu As List(Of cls_LagerArtikelQualifikation)
        ' AnzTreffer limits the number of qualifications read here, and it is applied again per
        ' catalog in getArtikelByReferenzen.
        LagerArtikelQu = getLagerArtikelQualifikation(sWhereQuery, AnzTreffer)

        If Not LagerArtikelQu Is Nothing Then
            'Erstelle Liste von Referenznummern, gefunden über die Qualifikationen und deren LinkId
            Dim lReferenzen As New List(Of cls_Referenzen)
            For Each q As cls_LagerArtikelQualifikation In LagerArtikelQu
                Dim rRef As cls_Referenzen
                ' One reference lookup per qualification via its tempLinkId; missing references or
                ' references with an empty Nummer are left out. Duplicate numbers are not removed
                ' here, but an IN list with repeated keys still returns each article once.
                rRef = getReferenzenByLinkIdDistinctInKataloge(q.tempLinkId, sKatalogeVerfügbar)
                If Not rRef Is Nothing Then
                    If rRef.Nummer <> "" Then
                        lReferenzen.Add(rRef)
                    End If
                End If
            Next

            lArtikel = getArtikelByReferenzen(lReferenzen, AnzTreffer, sKatalogeVerfügbar)
        End If

        Return lArtikel
    End Function

    ''' <summary>
    ''' Bereitet einen Wert für die Verwendung als Zeichenkettenliteral in einer Abfrage auf.
    ''' </summary>
    Private Shared Function SqlText(ByVal sWert As String) As String
        ' Nothing becomes an empty string and each single quote is doubled ("O'Neil" → "O''Neil"),
        ' so the value stays one literal; callers still add the surrounding quotes themselves.
        Return If(sWert, "").Replace("'", "''")
    End Function

#End Region

End Class
