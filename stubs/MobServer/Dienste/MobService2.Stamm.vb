' Stand-in for the company server: MobService2, second part - raw SQL, addresses, catalogues, maintenance
' V1/V2, projects, Regie, site stock, stock and bookings, devices (GUMV), material requests, time cache.
Imports System.Text.RegularExpressions
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Namespace Global.MobServer

    Partial Public Class MobService2

        ''' <summary>SQL der Clients (SQL-Server-Form: dbo., TOP n) in SQLite-Form; nur SELECT.</summary>
        Public Shared Function Abfrage(ByVal sQuery As String, ByRef sFehler As String) As DataSet
            Dim s = Regex.Replace(If(sQuery, ""), "\bdbo\.", "", RegexOptions.IgnoreCase).Trim().TrimEnd(";"c)
            If Not Regex.IsMatch(s, "^SELECT\s", RegexOptions.IgnoreCase) OrElse s.Contains(";") Then
                sFehler = "Nur einzelne SELECT-Abfragen sind erlaubt."
                Return Nothing
            End If
            Dim m = Regex.Match(s, "^SELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            If m.Success Then s = "SELECT " & s.Substring(m.Length) & " LIMIT " & m.Groups(1).Value
            Try
                Dim ds As New DataSet("NewDataSet")
                ds.Tables.Add(Speicher.Tabelle(s))
                sFehler = ""
                Return ds
            Catch ex As Exception
                sFehler = ex.Message
                Return Nothing
            End Try
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/QuerySelectForDataSet", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function QuerySelectForDataSet(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal query As String, ByVal sParam As String) As System.Data.DataSet
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim sFehler As String = ""
            Dim ds = Abfrage(query, sFehler)
            If ds Is Nothing Then Fehler(oStateInfo, sFehler)
            Return ds
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/QueryDBSelectForDataSet", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function QueryDBSelectForDataSet(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal query As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String) As System.Data.DataSet
            ' die Artikeldatenbank der Kataloge liegt hier im selben Speicher
            Return QuerySelectForDataSet(AuthCred, oStateInfo, query, sParam)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetArtikelkataloge", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetArtikelkataloge(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MobArtikelKataloge
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobArtikelKataloge With {.ItemsContainer = New MobArtikelKatalog() {}}
            Return New MobArtikelKataloge With {.ItemsContainer = Speicher.Lade(Of MobArtikelKatalog)("SELECT * FROM Kataloge ORDER BY Ordnungszahl, LNr")}
        End Function

        ' ---------------------------------------------------------------- addresses

        Private Function Adressen(ByVal sSql As String, ByVal ParamArray p() As Object) As MobAdresse()
            Dim l = Speicher.Lade(Of MobAdresse)(sSql, p)
            For Each a In l
                ' Ids der Nachschlagewerte, wie das Gerät sie in seine Tabellen schreibt: eine je Ort (PLZ, Ort, Land) und
                ' je Anrede; der Speicher führt keine Postfachadressen (-1: keine).
                a.OrtId = CInt(Speicher.Wert("SELECT MIN(rowid) FROM Adressen WHERE IFNULL(PLZ,'')=@p0 AND IFNULL(Ort,'')=@p1 AND IFNULL(Land,'')=@p2", a.PLZ, a.Ort, a.Land))
                a.AnredeId = CInt(Speicher.Wert("SELECT MIN(rowid) FROM Adressen WHERE IFNULL(Anrede,'')=@p0", a.Anrede))
                a.OrtPstfId = -1
                a.KontakteItemsContainer = Speicher.Lade(Of MobKontakt)("SELECT * FROM Kontakte WHERE AdrNrGes=@p0 ORDER BY KontaktId", a.AdrNrGes)
                a.AnsprechpartnerItemsContainer = Speicher.Lade(Of MobAnsprechpartner)("SELECT * FROM Ansprechpartner WHERE AdrNrGes=@p0 ORDER BY AnsprechpartnerID", a.AdrNrGes)
                a.MontJournHistoryItemsContainer = Speicher.Lade(Of MobAuftrag)("SELECT * FROM Auftraege WHERE AdrNrGes=@p0 AND Geloescht=0 ORDER BY Termin DESC LIMIT 20", a.AdrNrGes)
            Next
            Return l
        End Function

        Private Shared Function Anzahl(ByVal i As Integer) As Integer
            Return If(i <= 0, 500, i)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetAdressen", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetAdressen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String) As MobAdressen
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobAdressen With {.ItemsContainer = New MobAdresse() {}}
            Return New MobAdressen With {.ItemsContainer = Adressen("SELECT * FROM Adressen WHERE AdrNrGes LIKE @p0 OR Name LIKE @p0 OR Vorname LIKE @p0 OR Zusatz LIKE @p0 " &
                                                                    "OR Strasse LIKE @p0 OR PLZ LIKE @p0 OR Ort LIKE @p0 ORDER BY Name LIMIT @p1", "%" & sSuchString & "%", Anzahl(iAnzahlTreffer))}
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetAdresseByAdrNrGes", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetAdresseByAdrNrGes(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAdrNrGes As String) As MobAdresse
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Return Adressen("SELECT * FROM Adressen WHERE AdrNrGes=@p0", sAdrNrGes).FirstOrDefault()
        End Function

        ' ---------------------------------------------------------------- maintenance V1

        Private Function Wartungsanlage(ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean) As MobWartungsanlage
            Dim a = Speicher.LadeEins(Of MobWartungsanlage)("SELECT * FROM Wartungsanlagen WHERE AnlagenNr=@p0", sAnlagenNr)
            If a Is Nothing Then Return Nothing
            a.WartGerätItemsContainer = If(bMitAllenDaten, Speicher.Lade(Of MobWartungGerät)("SELECT * FROM WartungGeraete WHERE AnlagenNr=@p0 ORDER BY SortIndex, idWartGeraete", sAnlagenNr), New MobWartungGerät() {})
            a.WartMessdatenItemsContainer = If(bMitAllenDaten, Speicher.Lade(Of MobWartungMessdaten)("SELECT * FROM WartungMessdaten WHERE AnlagenNr=@p0 ORDER BY Datum DESC", sAnlagenNr), New MobWartungMessdaten() {})
            a.WartAuftragItemsContainer = If(bMitAllenDaten, Speicher.Lade(Of MobWartungAuftrag)("SELECT * FROM Wartungsauftraege WHERE AnlagenNr=@p0 ORDER BY TerminDatum DESC", sAnlagenNr), New MobWartungAuftrag() {})
            a.WartGeräteEbeneItemsContainer = If(bMitAllenDaten, Speicher.Lade(Of MobWartungGeräteEbene)("SELECT * FROM WartungGridMasken WHERE Name=@p0 AND Kennung='A' ORDER BY Ebene", sAnlagenNr), New MobWartungGeräteEbene() {})
            a.WartMessdatenEbeneItemsContainer = If(bMitAllenDaten, Speicher.Lade(Of MobWartungMessdatenEbene)("SELECT * FROM WartungGridMasken WHERE Name=@p0 AND Kennung='W' ORDER BY Ebene", sAnlagenNr), New MobWartungMessdatenEbene() {})
            a.WartVertragItemsContainer = New MobWartungsvertrag() {}
            Return a
        End Function

        Private Function SucheV1(ByVal iAnzahl As Integer, ByVal sSuch As String, ByVal eSuchArt As SuchArt, ByVal bExakt As Boolean) As MobWartungsanlagen
            Dim lSpalten As String()
            Select Case eSuchArt
                Case SuchArt.ANLAGENNR : lSpalten = {"AnlagenNr"}
                Case SuchArt.BEZEICHNUNG : lSpalten = {"Bezeichnung"}
                Case SuchArt.SUCHBEGRIFFANLAGE : lSpalten = {"AnlagenAdr"}
                Case SuchArt.AdresseAnlageFELDER ' die Felder der Anlagenadresse (Name, Straße, PLZ, Ort)
                    lSpalten = {"(SELECT IFNULL(Name,'') || ' ' || IFNULL(Strasse,'') || ' ' || IFNULL(PLZ,'') || ' ' || IFNULL(Ort,'') FROM Adressen WHERE AdrNrGes=Wartungsanlagen.AnlagenAdr)"}
                Case SuchArt.SUCHBEGRIFFRECHNUNG : lSpalten = {"RechnungsAdr"}
                Case SuchArt.SUCHBEGRIFFEIGENTUEMER : lSpalten = {"EigentuemerAdr"}
                Case SuchArt.MONTEUR : lSpalten = {"Monteur"}
                Case SuchArt.TYP : lSpalten = {"Brennstoffart"}
                Case Else : lSpalten = {"AnlagenNr", "Bezeichnung", "AnlagenAdr", "AnlagenOrt", "EigentuemerAdr", "RechnungsAdr", "Monteur", "InfoText"}
            End Select
            Dim sOp = If(bExakt, "=", "LIKE")
            Dim sWert = If(bExakt, sSuch, "%" & sSuch & "%")
            Dim lNr = Speicher.Tabelle("SELECT AnlagenNr FROM Wartungsanlagen WHERE " & String.Join(" OR ", lSpalten.Select(Function(s) s & " " & sOp & " @p0")) &
                                       " ORDER BY AnlagenNr LIMIT @p1", sWert, Anzahl(iAnzahl)).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))
            Return New MobWartungsanlagen With {.ItemsContainer = lNr.Select(Function(n) Wartungsanlage(n, False)).ToArray()}
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetWartungsanlagen", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetWartungsanlagen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArt) As MobWartungsanlagen
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobWartungsanlagen With {.ItemsContainer = New MobWartungsanlage() {}}
            Return SucheV1(iAnzahlTreffer, sSuchString, eSuchArt, False)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetWartungsanlagenExakt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetWartungsanlagenExakt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArt) As MobWartungsanlagen
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobWartungsanlagen With {.ItemsContainer = New MobWartungsanlage() {}}
            Return SucheV1(iAnzahlTreffer, sSuchString, eSuchArt, True)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetWartungsanlage", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetWartungsanlage(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean) As MobWartungsanlage
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim a = Wartungsanlage(sAnlagenNr, bMitAllenDaten)
            If a Is Nothing Then Fehler(oStateInfo, "Die Anlage " & sAnlagenNr & " ist nicht bekannt.")
            Return If(a, New MobWartungsanlage()) ' unbekannt: eine Anlage ohne Nummer (so erkennt der Client "nicht gefunden")
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetWartungsauftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetWartungsauftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAuftragsNr As String) As MobWartungAuftrag
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Return If(Speicher.LadeEins(Of MobWartungAuftrag)("SELECT * FROM Wartungsauftraege WHERE AuftragsNr=@p0", sAuftragsNr), New MobWartungAuftrag()) ' unbekannt: ohne Nummer
        End Function

        Private Function NeuerAnlagenBezug(ByRef oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal iArt As Integer, ByVal sUser As String, ByVal sTabelle As String) As Boolean
            If Speicher.Wert("SELECT AnlagenNr FROM " & sTabelle & " WHERE AnlagenNr=@p0", sNewAnlagenNr) Is Nothing Then Return Fehler(oStateInfo, "Die Anlage " & sNewAnlagenNr & " ist nicht bekannt.")
            Dim n = Speicher.Ausfuehren("UPDATE Wartungsauftraege SET AnlagenNr=@p1, AnlagenArt=@p2, GeaendertUser=@p3, GeaendertDatum=@p4 WHERE AuftragsNr=@p0", sAuftragsNr, sNewAnlagenNr, iArt, sUser, Date.Now)
            n += Speicher.Ausfuehren("UPDATE Auftraege SET WAnlagenNr=@p1, Anlagenart=@p2, Geaendert=1 WHERE VorgangsNr=@p0 OR Montageauftragsnummer=@p0", sAuftragsNr, sNewAnlagenNr, iArt)
            If n = 0 Then Return Fehler(oStateInfo, "Der Auftrag " & sAuftragsNr & " ist nicht bekannt.")
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateWartungsauftragAnlagenBezug", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateWartungsauftragAnlagenBezug(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal sGeaendertUser As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Return NeuerAnlagenBezug(oStateInfo, sAuftragsNr, sNewAnlagenNr, 1, sGeaendertUser, "Wartungsanlagen")
        End Function

        ' ---------------------------------------------------------------- maintenance V2

        Private Function W2Anlage(ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean) As MobW2Anlage
            Dim a = Speicher.LadeEins(Of MobW2Anlage)("SELECT *, Art AS _AnlagenArt FROM W2Anlagen WHERE AnlagenNr=@p0", sAnlagenNr)
            If a Is Nothing Then Return Nothing
            a.WartGeräte = If(bMitAllenDaten, Speicher.Lade(Of MobW2Geraet)("SELECT * FROM W2Geraete WHERE AnlagenNr=@p0 ORDER BY GeraeteId", sAnlagenNr), New MobW2Geraet() {})
            a.WartMessdaten = If(bMitAllenDaten, Speicher.Lade(Of MobW2Messdaten)("SELECT * FROM W2Messdaten WHERE fkAnlagenNr=@p0 ORDER BY Datum DESC", sAnlagenNr), New MobW2Messdaten() {})
            a.WartAllgMessdatenArten = Speicher.Lade(Of MobW2MessdatenArten)("SELECT * FROM W2MessdatenArten ORDER BY Id")
            a.WartGeräteEbenen = Speicher.Lade(Of MobW2GeraeteEbene)("SELECT * FROM W2GeraeteEbenen WHERE fkAnlagenNr=@p0 ORDER BY Id", sAnlagenNr)
            a.WartGeräteGruppen = Speicher.Lade(Of MobW2GeraeteGruppe)("SELECT * FROM W2GeraeteGruppen WHERE fkAnlagenNr=@p0 ORDER BY Id", sAnlagenNr)
            a.WartVerträge = New MobW2Vertrag() {}
            a.WartAdresszuordnungen = New MobW2Adresszuordnungen() {}
            a.WartLogbuch = If(bMitAllenDaten, Speicher.Lade(Of MobW2Logbuch)("SELECT * FROM W2Logbuch WHERE fkAnlagenNr=@p0 ORDER BY Datum DESC", sAnlagenNr), New MobW2Logbuch() {})
            a.WartIntervalle = If(bMitAllenDaten, Speicher.Lade(Of MobW2Intervall)("SELECT * FROM W2Intervalle WHERE fkAnlagenNr=@p0 ORDER BY Id", sAnlagenNr), New MobW2Intervall() {})
            a.WartIntervalleGeraete = If(bMitAllenDaten, Speicher.Lade(Of MobW2IntervalleGeraete)("SELECT * FROM W2IntervalleGeraete WHERE fkIntervallId IN (SELECT Id FROM W2Intervalle WHERE fkAnlagenNr=@p0) ORDER BY Id", sAnlagenNr), New MobW2IntervalleGeraete() {})
            a.WartAllgLogbuchArten = Speicher.Lade(Of MobW2LogbuchArt)("SELECT * FROM W2LogbuchArten ORDER BY Id")
            a.WartAllgAntrittsPrioritaeten = New MobW2AntrittsPrioritaet() {}
            Return a
        End Function

        Private Function SucheV2(ByVal iAnzahl As Integer, ByVal sSuch As String, ByVal eSuchArt As SuchArtW2, ByVal bDetails As Boolean, ByVal bExakt As Boolean) As MobW2Anlage()
            Dim lSpalten As String()
            Select Case eSuchArt
                Case SuchArtW2.AnlagenNummer : lSpalten = {"AnlagenNr"}
                Case SuchArtW2.AnlagenBezeichnung : lSpalten = {"Bezeichnung"}
                Case SuchArtW2.AnlagenAdresseKuerzel : lSpalten = {"AdresseAnlage"}
                Case SuchArtW2.RechnungAdresseKuerzel : lSpalten = {"AdresseRechnung"}
                Case SuchArtW2.EigentuemerAdresseKuerzel : lSpalten = {"AdresseEigentuemer"}
                Case SuchArtW2.AnlagenMonteur : lSpalten = {"Monteur"}
                Case SuchArtW2.Art : lSpalten = {"Art"}
                Case Else : lSpalten = {"AnlagenNr", "Bezeichnung", "AdresseAnlage", "AdresseRechnung", "AdresseEigentuemer", "Monteur", "InfoText"}
            End Select
            Dim sOp = If(bExakt, "=", "LIKE")
            Dim sWert = If(bExakt, sSuch, "%" & sSuch & "%")
            Dim lNr = Speicher.Tabelle("SELECT AnlagenNr FROM W2Anlagen WHERE " & String.Join(" OR ", lSpalten.Select(Function(s) s & " " & sOp & " @p0")) &
                                       " ORDER BY AnlagenNr LIMIT @p1", sWert, Anzahl(iAnzahl)).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))
            Return lNr.Select(Function(n) W2Anlage(n, bDetails)).ToArray()
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetW2Anlagen", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetW2Anlagen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtW2, ByVal bInclDetaildaten As Boolean) As MobW2Anlage()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobW2Anlage() {}
            Return SucheV2(iAnzahlTreffer, sSuchString, eSuchArt, bInclDetaildaten, False)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetW2AnlagenExakt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetW2AnlagenExakt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtW2, ByVal bInclDetaildaten As Boolean) As MobW2Anlage()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobW2Anlage() {}
            Return SucheV2(iAnzahlTreffer, sSuchString, eSuchArt, bInclDetaildaten, True)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetW2Anlage", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetW2Anlage(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean, ByVal iAnlagenArt As Integer) As MobW2Anlage
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim a = W2Anlage(sAnlagenNr, bMitAllenDaten)
            If a Is Nothing Then Fehler(oStateInfo, "Die Anlage " & sAnlagenNr & " ist nicht bekannt.")
            Return If(a, New MobW2Anlage()) ' unbekannt: eine Anlage ohne Nummer
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateW2AuftragAnlagenBezug", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateW2AuftragAnlagenBezug(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal iNewAnlagenArt As Integer, ByVal sGeaendertUser As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Return NeuerAnlagenBezug(oStateInfo, sAuftragsNr, sNewAnlagenNr, iNewAnlagenArt, sGeaendertUser, "W2Anlagen")
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/CheckW2Aktiv", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function CheckW2Aktiv(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Return Speicher.Einstellung("W2Aktiv") = "1"
        End Function

        ' ---------------------------------------------------------------- projects, Regie, site stock

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetRegieauftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetRegieauftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String) As MobRegieAuftrag
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim r = Speicher.LadeEins(Of MobRegieAuftrag)("SELECT * FROM Regieauftraege WHERE ProjNr=@p0", sProjNr)
            ' ein unbekannter Regieauftrag kommt als leerer Regieauftrag (ProjNr "") zurück, wie der Client ihn liest
            If r Is Nothing Then Fehler(oStateInfo, "Der Regieauftrag " & sProjNr & " ist nicht bekannt.")
            Return If(r, New MobRegieAuftrag With {.ProjNr = ""})
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetProjekte", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetProjekte(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtProjekt, ByVal eZustand As Projektstatus, ByRef oProjekte() As MobProjekt) As Boolean
            oProjekte = New MobProjekt() {}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Dim lSpalten As String()
            Select Case eSuchArt
                Case SuchArtProjekt.ProjektNr : lSpalten = {"ProjNr"}
                Case SuchArtProjekt.PBez : lSpalten = {"ProjBezeichnung"}
                Case SuchArtProjekt.Abtr : lSpalten = {"CAST(AbtNr AS TEXT)"}
                Case SuchArtProjekt.Kategorie : lSpalten = {"Kategorie"}
                Case SuchArtProjekt.ProjektAdr : lSpalten = {"ProjAdr"}
                Case SuchArtProjekt.RechnungsAdr : lSpalten = {"RechAdr"}
                Case SuchArtProjekt.AlleAdrFelder : lSpalten = {"ProjAdr", "RechAdr", "Auftraggeber"}
                Case Else : lSpalten = {"ProjNr", "ProjBezeichnung", "ProjAdr", "RechAdr", "Auftraggeber", "Kategorie"}
            End Select
            ' AuftragStatus: 0 unvergeben, 1 vergeben, 2 verrechnet
            Dim sZustand = If(eZustand = Projektstatus.AlleStati, "", " AND AuftragStatus=" & (CInt(eZustand) - 1).ToString())
            oProjekte = Speicher.Lade(Of MobProjekt)("SELECT * FROM Projekte WHERE (" & String.Join(" OR ", lSpalten.Select(Function(s) s & " LIKE @p0")) & ")" & sZustand &
                                                     " ORDER BY ProjNr LIMIT @p1", "%" & sSuchString & "%", Anzahl(iAnzahlTreffer))
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetProjekteListe", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetProjekteListe(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjektNummern() As String, ByRef oProjekte() As MobProjekt) As Boolean
            oProjekte = New MobProjekt() {}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Dim l = If(sProjektNummern, New String() {})
            oProjekte = l.Select(Function(n) Speicher.LadeEins(Of MobProjekt)("SELECT * FROM Projekte WHERE ProjNr=@p0", n)).Where(Function(p) p IsNot Nothing).ToArray()
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetProjekt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetProjekt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String) As MobProjekt
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim p = Speicher.LadeEins(Of MobProjekt)("SELECT * FROM Projekte WHERE ProjNr=@p0", sProjNr)
            ' ein unbekanntes Projekt kommt als leeres Projekt (ProjNr "") zurück, wie der Client es liest
            If p Is Nothing Then Fehler(oStateInfo, "Das Projekt " & sProjNr & " ist nicht bekannt.")
            Return If(p, New MobProjekt With {.ProjNr = ""})
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetProjektExtended3", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetProjektExtended3(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String, ByRef oProjekt As MobProjekt, ByRef oProjektAdressen() As MobProjektAdresse, ByRef oProjektInfos() As MobProjektInfo, ByRef oProjektPositionen() As Position, ByRef oProjektPosMat() As MobProjektPosMat, ByRef oProjektAufmass() As MobProjektAufmass, ByRef oProjektBstLagerBeleg() As MobBstLagerBeleg, ByRef oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByRef oProjektNachtraege() As MobProjektNachtrag, ByRef oProjektAufmassGesamt As MobProjektAufmassGesamt, ByVal sTeilsteuerung As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            oProjekt = Speicher.LadeEins(Of MobProjekt)("SELECT * FROM Projekte WHERE ProjNr=@p0", sProjNr)
            If oProjekt Is Nothing Then Return Fehler(oStateInfo, "Das Projekt " & sProjNr & " ist nicht bekannt.")
            oProjektAdressen = Speicher.Lade(Of MobProjektAdresse)("SELECT * FROM ProjektAdressen WHERE ProjNr=@p0", sProjNr)
            oProjektInfos = Speicher.Lade(Of MobProjektInfo)("SELECT * FROM ProjektInfos WHERE ProjNr=@p0", sProjNr)
            oProjektPositionen = Speicher.Lade(Of Position)("SELECT * FROM ProjektPositionen WHERE PosProj=@p0 ORDER BY PosTitel, PosNr, PosUNr", sProjNr)
            oProjektPosMat = Speicher.Lade(Of MobProjektPosMat)("SELECT * FROM ProjektPosMat WHERE ProjNr=@p0", sProjNr)
            oProjektAufmass = Speicher.Lade(Of MobProjektAufmass)("SELECT * FROM Aufmasse WHERE ProjektNr=@p0 ORDER BY Nummer, Blatt, ID", sProjNr)
            oProjektBstLagerBeleg = Speicher.Lade(Of MobBstLagerBeleg)("SELECT * FROM BstLagerBelege WHERE ProjNr=@p0 ORDER BY BelegDatum", sProjNr)
            oProjektBstLagerBelegBuchungen = Speicher.Lade(Of MobBstLagerBelegBuchung)("SELECT * FROM BstLagerBuchungen WHERE ProjNr=@p0 ORDER BY ID", sProjNr)
            For Each b In oProjektBstLagerBeleg
                b.BelegBuchungen = oProjektBstLagerBelegBuchungen.Where(Function(x) x.ProjektBeleg = b.ProjektBeleg).ToArray()
            Next
            oProjektNachtraege = Speicher.Lade(Of MobProjektNachtrag)("SELECT * FROM ProjektNachtraege WHERE ProjNr=@p0", sProjNr)
            oProjektAufmassGesamt = New MobProjektAufmassGesamt With {
                .oProjektAufmassKopf = New MobProjektAufmassKopf() {}, .oProjektAufmassNr = New MobProjektAufmassNr() {},
                .oProjektAufmassBlatt = New MobProjektAufmassBlatt() {}, .oProjektAufmassErlaeuterungZeilenText = New MobProjektAufmassErlaeuterungZeilenText() {},
                .oProjektAufmassPosition = New MobProjektAufmassPosition() {}, .oProjektAufmassFormel = New MobProjektAufmassFormel() {},
                .oProjektAufmassMassenAufnahme = New MobProjektAufmassMassenAufnahme() {}, .oProjektRaumbuchVerzeichinsStrukturProjekt = New MobProjektRaumbuchVerzeichnisStrukturProjekt() {}}
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetBestellLieferavisProjekt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetBestellLieferavisProjekt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjektnummer As String, ByVal sParam1 As String, ByVal sParam2 As String, ByRef oMobLieferavis() As MobLieferavis) As Boolean
            oMobLieferavis = New MobLieferavis() {}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            oMobLieferavis = Speicher.Lade(Of MobLieferavis)("SELECT * FROM Lieferavise WHERE VorgangsNr=@p0 ORDER BY BestellNr, BestLfdNr", sProjektnummer)
            Return True
        End Function

        Private Function BuchungZuPosition(ByVal iID As Integer, ByVal p As MobPosition, ByVal sUser As String) As Integer
            Return Speicher.Ausfuehren("UPDATE BstLagerBuchungen SET PosKey=@p1, PosNr=@p2, UPosNr=@p3, Titel=@p4, UserAenderung=@p5, DatumAenderung=@p6 WHERE ID=@p0",
                                       iID, p.PosKey, p.PosNr, p.PosUNr, p.PosTitel, sUser, Date.Now)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateBstLagerBuchungWithPosNr", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateBstLagerBuchungWithPosNr(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oBstLagerBuchung As MobBstLagerBelegBuchung, ByVal oPosition As MobPosition, ByVal sUpdateUser As String, ByVal sParam1 As String, ByVal sParam2 As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If oBstLagerBuchung Is Nothing OrElse oPosition Is Nothing OrElse BuchungZuPosition(oBstLagerBuchung.ID, oPosition, sUpdateUser) = 0 Then
                Return Fehler(oStateInfo, "Die Baustellenlager-Buchung ist nicht bekannt.")
            End If
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateBstLagerBuchungWithPosNrAndSplit", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateBstLagerBuchungWithPosNrAndSplit(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oBstLagerBuchung As MobBstLagerBelegBuchung, ByVal oPosition As MobPosition, ByVal dMenge As Decimal, ByVal sUpdateUser As String, ByVal sParam1 As String, ByVal sParam2 As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If oBstLagerBuchung Is Nothing OrElse oPosition Is Nothing Then Return Fehler(oStateInfo, "Keine Buchung übergeben.")
            Dim b = Speicher.LadeEins(Of MobBstLagerBelegBuchung)("SELECT * FROM BstLagerBuchungen WHERE ID=@p0", oBstLagerBuchung.ID)
            If b Is Nothing Then Return Fehler(oStateInfo, "Die Baustellenlager-Buchung ist nicht bekannt.")
            If dMenge <= 0 OrElse dMenge >= CDec(b.Menge) Then
                BuchungZuPosition(b.ID, oPosition, sUpdateUser)
            Else
                ' Teilmenge auf die Position, Rest bleibt auf der alten Buchung
                Speicher.Ausfuehren("UPDATE BstLagerBuchungen SET Menge=Menge-@p1 WHERE ID=@p0", b.ID, CDbl(dMenge))
                b.Menge = CDbl(dMenge)
                BuchungZuPosition(Speicher.Einfuegen("BstLagerBuchungen", b, "ID", Nothing), oPosition, sUpdateUser)
            End If
            Return True
        End Function

        ' ---------------------------------------------------------------- stock

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetLagerOrte", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetLagerOrte(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer) As cls_Lagerorte()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New cls_Lagerorte() {}
            Return Speicher.Lade(Of cls_Lagerorte)("SELECT * FROM Lagerorte ORDER BY ID LIMIT @p0", Anzahl(iAnzTreffer))
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetLagerstrukturCount", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetLagerstrukturCount(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MOBLagerstrukturCount
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MOBLagerstrukturCount
            Return New MOBLagerstrukturCount With {.iLagerorteCount = CInt(Speicher.Wert("SELECT COUNT(*) FROM Lagerorte")),
                                                   .iReferenzenCount = CInt(Speicher.Wert("SELECT COUNT(*) FROM Referenzen"))}
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetLagerstruktur", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetLagerstruktur(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MOBLagerstruktur
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Return New MOBLagerstruktur With {
                .Lager2GHItems = New cls_Lager2GH() {},
                .LagerArtikelQualifikationItems = Speicher.Lade(Of cls_LagerArtikelQualifikation)("SELECT * FROM LagerArtikel ORDER BY LagerNr"),
                .LagerArtikelQuantifikationItems = Speicher.Lade(Of cls_LagerArtikelQuantifikation)("SELECT * FROM LagerBestaende ORDER BY ID"),
                .LagerBestandItems = Speicher.Lade(Of cls_LagerBestand)("SELECT b.ID, b.LagerortID AS LagerID, b.LagerNr, a.MinBestand, a.MaxBestand FROM LagerBestaende b LEFT JOIN LagerArtikel a ON a.LagerNr=b.LagerNr ORDER BY b.ID"),
                .LagerGewichtRohstoffeItems = New cls_LagerGewichtRohstoffe() {},
                .LagerorteItems = Speicher.Lade(Of cls_Lagerorte)("SELECT * FROM Lagerorte ORDER BY ID"),
                .ReferenzenItems = Speicher.Lade(Of cls_Referenzen)("SELECT * FROM Referenzen")}
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetLagerbestandinformationen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetLagerbestandinformationen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal lArtikelnummerkeys() As String) As MOBLagerbestandsinfo()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MOBLagerbestandsinfo() {}
            ' Schlüssel = Katalogkürzel (4 Zeichen, "@@@@" für das Lager) & Lagernummer
            Return If(lArtikelnummerkeys, New String() {}).Select(Function(k) New MOBLagerbestandsinfo With {.ArtikelnummerKey = k,
                .LagerArtikelBeständeItems = Speicher.Lade(Of cls_LagerArtikelQuantifikation)("SELECT * FROM LagerBestaende WHERE LagerNr=@p0 ORDER BY LagerortID", If(k.Length > 4, k.Substring(4), ""))}).ToArray()
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetLagerinventurinfos", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetLagerinventurinfos(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal lVzIds() As Integer) As MOBLagerInventurInfoQualifiziert()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MOBLagerInventurInfoQualifiziert() {}
            Return Speicher.Lade(Of cls_LagerArtikelQuantifikation)("SELECT * FROM LagerBestaende WHERE LagerortID IN " & Liste(lVzIds) & " ORDER BY LagerNr").Select(
                Function(q) New MOBLagerInventurInfoQualifiziert With {.LagerArtikelQuantifikation = q,
                    .LagerArtikelQualifikation = Speicher.LadeEins(Of cls_LagerArtikelQualifikation)("SELECT * FROM LagerArtikel WHERE LagerNr=@p0", q.LagerNr)}).ToArray()
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetLagerartikelByTextsuche", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetLagerartikelByTextsuche(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sSuchtext As String, ByVal iAnzTreffer As Integer, ByVal lLagerOrtEingrenzung() As Integer) As cls_LagerArtikelQualifikation()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New cls_LagerArtikelQualifikation() {}
            Dim sOrte = If(lLagerOrtEingrenzung Is Nothing OrElse lLagerOrtEingrenzung.Length = 0, "",
                           " AND LagerNr IN (SELECT LagerNr FROM LagerBestaende WHERE LagerortID IN " & Liste(lLagerOrtEingrenzung) & ")")
            Return Speicher.Lade(Of cls_LagerArtikelQualifikation)("SELECT * FROM LagerArtikel WHERE (LagerNr LIKE @p0 OR Kurztext1 LIKE @p0 OR Kurztext2 LIKE @p0 OR Infotext LIKE @p0)" &
                                                                   sOrte & " ORDER BY LagerNr LIMIT @p1", "%" & sSuchtext & "%", Anzahl(iAnzTreffer))
        End Function

        ''' <summary>Bestand eines Artikels an einem Lagerort (Name oder ID) ändern; legt die Bestandszeile bei Bedarf an.</summary>
        Private Shared Function Lagerort(ByVal sLager As String) As Object
            Return Speicher.Wert("SELECT ID FROM Lagerorte WHERE Lagername=@p0 OR CAST(ID AS TEXT)=@p0", sLager)
        End Function

        Private Shared Function Bestand(ByVal sLager As String, ByVal sLagerNr As String, ByVal dMenge As Decimal, ByVal bSetzen As Boolean) As String
            Dim vOrt = Lagerort(sLager)
            If vOrt Is Nothing Then Return "Lagerort " & sLager & " unbekannt"
            If Speicher.Wert("SELECT LagerNr FROM LagerArtikel WHERE LagerNr=@p0", sLagerNr) Is Nothing Then Return "Artikel " & sLagerNr & " unbekannt"
            Speicher.Ausfuehren("INSERT INTO LagerBestaende (LagerortID, LagerNr, LagerBestand) SELECT @p0, @p1, 0 WHERE NOT EXISTS (SELECT 1 FROM LagerBestaende WHERE LagerortID=@p0 AND LagerNr=@p1)", vOrt, sLagerNr)
            If bSetzen Then
                Speicher.Ausfuehren("UPDATE LagerBestaende SET LagerBestand=@p2, InventurBestand=@p2, InventurDatum=@p3 WHERE LagerortID=@p0 AND LagerNr=@p1", vOrt, sLagerNr, CDbl(dMenge), Date.Now)
            Else
                Speicher.Ausfuehren("UPDATE LagerBestaende SET LagerBestand=LagerBestand+@p2, " & If(dMenge < 0, "DateLastOut", "DateLastIn") & "=@p3 WHERE LagerortID=@p0 AND LagerNr=@p1",
                                    vOrt, sLagerNr, CDbl(dMenge), Date.Now)
            End If
            Return ""
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/ReturnBuchungsautomatXML", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function ReturnBuchungsautomatXML(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef retBAXML As cls_BuchungsAutomatXML) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If retBAXML Is Nothing OrElse String.IsNullOrEmpty(retBAXML.BAXML) Then Return Fehler(oStateInfo, "Keine Buchungen übergeben.")
            Dim lLog As New List(Of String)
            Dim iOk = 0
            Try
                Dim x = XDocument.Parse(retBAXML.BAXML)
                For Each e In x.Root.Elements()
                    Dim f = Function(n As String) If(e.Elements().FirstOrDefault(Function(c) c.Name.LocalName = n)?.Value, "")
                    Dim dMenge As Decimal = 0
                    Decimal.TryParse(f("Buchungsmenge"), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, dMenge)
                    Dim sFehler As String = ""
                    Select Case e.Name.LocalName
                        Case "BuchungHauptlagerAufVorgang"
                            sFehler = Bestand(f("Lager"), f("BuchungsNr"), -dMenge, False)
                            If sFehler = "" AndAlso Speicher.Wert("SELECT ProjNr FROM Projekte WHERE ProjNr=@p0", f("VorgangsNr")) IsNot Nothing Then
                                Dim a = Speicher.Tabelle("SELECT * FROM LagerArtikel WHERE LagerNr=@p0", f("BuchungsNr")).Rows(0)
                                Speicher.Ausfuehren("INSERT OR IGNORE INTO BstLagerBelege (ProjektBeleg, ProjNr, BelegNr, BelegBez, BelegDatum, Herkunft, DatumErfasst, UserErfasst) VALUES (@p0,@p1,@p2,'Lagerentnahme',@p3,'Lager',@p3,@p4)",
                                                    f("VorgangsNr") & "|" & f("BelegNr"), f("VorgangsNr"), f("BelegNr"), Date.Now, retBAXML.BAErstelltVon)
                                Speicher.Ausfuehren("INSERT INTO BstLagerBuchungen (ProjektBeleg, ProjNr, BelegNr, ArtNr, Kurztext1, Kurztext2, MengenEinh, Menge, LagerNr, Herkunft, DatumBuchung, DatumErfasst, UserErfasst) " &
                                                    "VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,'Lager',@p9,@p9,@p10)",
                                                    f("VorgangsNr") & "|" & f("BelegNr"), f("VorgangsNr"), f("BelegNr"), f("BuchungsNr"), a("Kurztext1"), a("Kurztext2"), a("MengenEH"), CDbl(dMenge), f("BuchungsNr"), Date.Now, retBAXML.BAErstelltVon)
                            End If
                        Case "BuchungSchwund"
                            sFehler = Bestand(f("Lager"), f("BuchungsNr"), -dMenge, False)
                        Case "UmBuchungHauptlagerNebenlager"
                            ' ohne bekanntes Ziel wird auch nichts abgebucht
                            If Lagerort(f("AufLager")) Is Nothing Then sFehler = "Lagerort " & f("AufLager") & " unbekannt"
                            If sFehler = "" Then sFehler = Bestand(f("VonLager"), f("BuchungsNr"), -dMenge, False)
                            If sFehler = "" Then sFehler = Bestand(f("AufLager"), f("BuchungsNr"), dMenge, False)
                        Case "Inventur"
                            sFehler = Bestand(f("Lager"), f("BuchungsNr"), dMenge, True)
                        Case "GeraeteAusgabe"
                            ' an den Monteur PersNr: AusgPersNr = seine Nummer, AusgMitarbeiter = sein Kürzel
                            Dim vKZ = Speicher.Wert("SELECT AdrKuerzel FROM Monteure WHERE CAST(PersonalNr AS TEXT)=@p0", f("PersNr"))
                            If vKZ Is Nothing Then
                                sFehler = "Monteur " & f("PersNr") & " unbekannt"
                            ElseIf Speicher.Ausfuehren("UPDATE GumvGeraete SET AusgPersNr=@p1, AusgMitarbeiter=@p5, AusgLagerort=@p2, AusgOrt=1, AusgDatum=@p3, Edituser=@p4, Editdate=@p3 WHERE Geraetenummer=@p0",
                                                   f("GeraeteNr"), CInt(f("PersNr")), f("VorgangsNr"), Date.Now, f("BenutzerKuerzel"), vKZ) = 0 Then
                                sFehler = "Gerät " & f("GeraeteNr") & " unbekannt"
                            End If
                        Case "GeraeteRueckgabe"
                            Dim iZustand As Integer = 0
                            Integer.TryParse(f("Zustand"), iZustand)
                            If Speicher.Ausfuehren("UPDATE GumvGeraete SET AusgPersNr=0, AusgMitarbeiter='', AusgLagerort=@p1, AusgOrt=0, Zustand=@p2, AusgDatum=@p3, Edituser=@p4, Editdate=@p3 WHERE Geraetenummer=@p0",
                                                   f("GeraeteNr"), f("Ort"), iZustand, Date.Now, f("BenutzerKuerzel")) = 0 Then sFehler = "Gerät " & f("GeraeteNr") & " unbekannt"
                        Case "Protokoll"
                            Continue For
                        Case Else
                            sFehler = "Buchungsart " & e.Name.LocalName & " wird nicht verarbeitet"
                    End Select
                    If sFehler = "" Then iOk += 1 Else lLog.Add(e.Name.LocalName & ": " & sFehler)
                Next
            Catch ex As Exception
                lLog.Add("XML nicht lesbar: " & ex.Message)
            End Try
            retBAXML.BAVerarbeitetErfolg = lLog.Count = 0
            retBAXML.BAVerarbeitungsStatus = 2
            retBAXML.BAVerarbeitetErfolgHinweis = iOk & " Buchung(en) verarbeitet" & If(lLog.Count > 0, ", " & lLog.Count & " mit Fehler", "")
            retBAXML.BAVerarbeitetErfolgLog = String.Join(vbCrLf, lLog)
            retBAXML.ID = Speicher.Einfuegen("Buchungsautomat", retBAXML, "ID", Nothing)
            If lLog.Count > 0 Then Fehler(oStateInfo, retBAXML.BAVerarbeitetErfolgHinweis & vbCrLf & retBAXML.BAVerarbeitetErfolgLog)
            Return retBAXML.BAVerarbeitetErfolg
        End Function

        ' ---------------------------------------------------------------- devices (GUMV)

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetGumvGruppen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGumvGruppen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String) As cls_GumvGeraetegruppen()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New cls_GumvGeraetegruppen() {}
            Return Speicher.Lade(Of cls_GumvGeraetegruppen)("SELECT * FROM GumvGruppen ORDER BY Geraetegruppeid LIMIT @p0", Anzahl(iAnzTreffer))
        End Function

        ''' <summary>iAbfrageTyp 0: Geräte beim Mitarbeiter sAbfrageWert (Personalnr.); 1: Geräte auf dem Vorgang/der Baustelle sAbfrageWert; sonst alle.</summary>
        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetGumvGeräte", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGumvGeräte(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String) As cls_GumvStammdaten()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New cls_GumvStammdaten() {}
            Dim sWo = If(iAbfrageTyp = 0, " AND CAST(AusgPersNr AS TEXT)=@p1", If(iAbfrageTyp = 1, " AND AusgLagerort=@p1", ""))
            Return Speicher.Lade(Of cls_GumvStammdaten)("SELECT * FROM GumvGeraete WHERE Ausgemustert=0" & sWo & " ORDER BY Geraetenummer LIMIT @p0", Anzahl(iAnzTreffer), sAbfrageWert)
        End Function

        ''' <summary>Suche über alle Geräte: freie Suche in den Texten, exakte Gerätenummer, nur lagernde (nicht ausgegeben, nicht in Reparatur).</summary>
        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetGumvGeräteBySuche", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGumvGeräteBySuche(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal sSuchwertFreieSuche As String, ByVal sSuchwertNummerExakt As String, ByVal bNurLagernd As Boolean, ByVal sParam1 As String, ByVal sParam2 As String) As cls_GumvStammdaten()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New cls_GumvStammdaten() {}
            Dim sWo = If(String.IsNullOrEmpty(sSuchwertNummerExakt), "", " AND Geraetenummer=@p2") &
                      If(String.IsNullOrEmpty(sSuchwertFreieSuche), "", " AND (Geraetenummer LIKE @p1 OR Geraetename LIKE @p1 OR Kurztext2 LIKE @p1 OR Seriennummer LIKE @p1 " &
                                                                        "OR Hersteller LIKE @p1 OR Typ LIKE @p1 OR Kategorie LIKE @p1 OR Infotext LIKE @p1)") &
                      If(bNurLagernd, " AND AusgOrt=0 AND inReparatur=0", "")
            Return Speicher.Lade(Of cls_GumvStammdaten)("SELECT * FROM GumvGeraete WHERE Ausgemustert=0" & sWo & " ORDER BY Geraetenummer LIMIT @p0",
                                                        Anzahl(iAnzTreffer), "%" & sSuchwertFreieSuche & "%", sSuchwertNummerExakt)
        End Function

        ' ---------------------------------------------------------------- material requests

        Private Function BMContainer(ByVal sWo As String, ByVal ParamArray p() As Object) As MobBedarfsMeldungenContainer
            Return New MobBedarfsMeldungenContainer With {.BedarfsmeldungenItemsContainer = Speicher.Lade(Of MobBedarfsMeldung)("SELECT * FROM Bedarfsmeldungen WHERE " & sWo, p).Select(
                Function(m) New MobBedarfsMeldungContainer With {.myBM = m,
                    .PositionenItemsContainer = Speicher.Lade(Of MobBedarfsPosition)("SELECT * FROM Bedarfspositionen WHERE fk_IDBedarfsmeldung=@p0 ORDER BY ID", m.BedarfsmeldungID)}).ToArray()}
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/ReturnBedarfsMeldung2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function ReturnBedarfsMeldung2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retBedarfsMeldung As MobBedarfsMeldungContainer, ByVal sIxvilinUser As String) As MobBedarfsMeldungTransferLog
            Dim t As New MobBedarfsMeldungTransferLog
            If Not Angemeldet(AuthCred, oStateInfo) Then t.TransferMessage = oStateInfo.Message : Return t
            If retBedarfsMeldung Is Nothing OrElse retBedarfsMeldung.myBM Is Nothing Then t.TransferMessage = "Keine Bedarfsmeldung übergeben." : Return t
            Dim m = retBedarfsMeldung.myBM
            Dim iID = m.BedarfsmeldungID
            If iID > 0 AndAlso Speicher.Wert("SELECT BedarfsmeldungID FROM Bedarfsmeldungen WHERE BedarfsmeldungID=@p0", iID) IsNot Nothing Then
                Speicher.Aktualisiere("Bedarfsmeldungen", m, "BedarfsmeldungID", iID, "Bestaetigt")
            Else
                iID = Speicher.Einfuegen("Bedarfsmeldungen", m, "BedarfsmeldungID", Nothing, "GemeldetAm", Date.Now, "GemeldetVon", sIxvilinUser, "Status", Math.Max(m.Status, 1))
                If String.IsNullOrEmpty(m.Nummer) Then Speicher.Ausfuehren("UPDATE Bedarfsmeldungen SET Nummer=@p1 WHERE BedarfsmeldungID=@p0", iID, "BM-" & iID)
            End If
            Speicher.Ausfuehren("DELETE FROM Bedarfspositionen WHERE fk_IDBedarfsmeldung=@p0", iID)
            For Each p In If(retBedarfsMeldung.PositionenItemsContainer, New MobBedarfsPosition() {})
                Speicher.Einfuegen("Bedarfspositionen", p, "ID", Nothing, "fk_IDBedarfsmeldung", iID)
                t._02_EingefuegtePositionen += 1
            Next
            t._01_BedarfsmeldugsdatenEingefuegt = True
            t.MobileID = m.MobileID
            t.BedarfsmeldungID = iID
            t.Bedarfsmeldungsnummer = CStr(Speicher.Wert("SELECT Nummer FROM Bedarfsmeldungen WHERE BedarfsmeldungID=@p0", iID))
            t.MobStatusAktuell = CInt(Speicher.Wert("SELECT Status FROM Bedarfsmeldungen WHERE BedarfsmeldungID=@p0", iID))
            t.TransferSuccess = True
            t.TransferMessage = ""
            Return t
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/ConfirmNewBedarfsMeldung", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function ConfirmNewBedarfsMeldung(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iBedarfsmeldungID As Integer) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If Speicher.Ausfuehren("UPDATE Bedarfsmeldungen SET Bestaetigt=1 WHERE BedarfsmeldungID=@p0", iBedarfsmeldungID) > 0 Then Return True
            Return Fehler(oStateInfo, "Die Bedarfsmeldung " & iBedarfsmeldungID & " ist nicht bekannt.")
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetBedarfsmeldungenCheck2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetBedarfsmeldungenCheck2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal getBMIDs() As Integer) As MobBedarfsMeldungenContainer
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobBedarfsMeldungenContainer With {.BedarfsmeldungenItemsContainer = New MobBedarfsMeldungContainer() {}}
            Return BMContainer("BedarfsmeldungID IN " & Liste(getBMIDs) & " ORDER BY BedarfsmeldungID")
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetBedarfsmeldungenFuerVorgang2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetBedarfsmeldungenFuerVorgang2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String) As MobBedarfsMeldungenContainer
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobBedarfsMeldungenContainer With {.BedarfsmeldungenItemsContainer = New MobBedarfsMeldungContainer() {}}
            Return BMContainer("VorgangsArt=@p0 AND VorgangsNr=@p1 ORDER BY BedarfsmeldungID DESC LIMIT @p2", iVorgangsArt, sVorgangsNr, Anzahl(iAnzTreffer))
        End Function

        ' ---------------------------------------------------------------- time cache (booked hours)

        ''' <summary>Gebuchte Zeiten aus den Rückmeldungen: Aufträge (Art 0) und Zeitmeldungen (andere Arten).</summary>
        Private Sub Zeiten(ByVal sWo As String, ByVal p() As Object, ByRef lAuftraege() As MobZeitCache, ByRef lZeitmeldungen() As MobZeitCache)
            Const sSelect = "SELECT z.ID, z.MontJournID AS fk_HerkunftID, a.MontageauftragsART AS fk_HerkunftArt, a.Montageauftragsnummer AS fk_HerkunftBeleg, " &
                            "z.PersonalNr, z.Name, z.StdBzwAnzahl, z.Lohnart AS LohnArt, z.Datum, z.VorgangsArt, z.VorgangsNr, z.WAnlagenNr, z.KoArt, z.KTR, z.KST, " &
                            "z.Bemerkung, z.PosKey, z.Createuser AS UserErfasst, z.Createdate AS DatumErfasst, CAST(ROUND(z.StdBzwAnzahl*60) AS INTEGER) AS Minuten, " &
                            "datetime(date(z.Datum) || ' ' || z.Von) AS ZeitVon, datetime(date(z.Datum) || ' ' || z.Bis) AS ZeitBis " &
                            "FROM Arbeitszeiten z LEFT JOIN Auftraege a ON a.MontJournID=z.MontJournID WHERE "
            lAuftraege = Speicher.Lade(Of MobZeitCache)(sSelect & "z.MontJournID>0 AND COALESCE(a.MontageauftragsART,0)=0 AND " & sWo & " ORDER BY z.Datum, z.ID", p)
            lZeitmeldungen = Speicher.Lade(Of MobZeitCache)(sSelect & "(COALESCE(z.MontJournID,0)=0 OR COALESCE(a.MontageauftragsART,0)<>0) AND " & sWo & " ORDER BY z.Datum, z.ID", p)
        End Sub

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetZeitCachePerson", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetZeitCachePerson(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByRef ZeitCachesMontJournItemsContainer() As MobZeitCache, ByRef ZeitCachesArbeitszeitItemsContainer() As MobZeitCache) As Boolean
            ZeitCachesMontJournItemsContainer = New MobZeitCache() {} : ZeitCachesArbeitszeitItemsContainer = New MobZeitCache() {}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Zeiten("z.PersonalNr=@p0 AND date(z.Datum) BETWEEN date(@p1) AND date(@p2)", {iPersonalNr, DatumVon, DatumBis}, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetZeitCachePersonSonstige", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetZeitCachePersonSonstige(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByVal iLohnarten() As Integer, ByRef ZeitCachesMontJournItemsContainer() As MobZeitCache, ByRef ZeitCachesArbeitszeitItemsContainer() As MobZeitCache, ByRef PersonalJahreswerte() As MobPersonalJahreswert) As Boolean
            ZeitCachesMontJournItemsContainer = New MobZeitCache() {} : ZeitCachesArbeitszeitItemsContainer = New MobZeitCache() {}
            PersonalJahreswerte = New MobPersonalJahreswert() {}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Dim sLohnarten = If(iLohnarten Is Nothing OrElse iLohnarten.Length = 0, "", " AND z.Lohnart IN " & Liste(iLohnarten))
            Zeiten("z.PersonalNr=@p0 AND date(z.Datum) BETWEEN date(@p1) AND date(@p2)" & sLohnarten, {iPersonalNr, DatumVon, DatumBis}, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer)
            PersonalJahreswerte = Speicher.Lade(Of MobPersonalJahreswert)("SELECT * FROM PersonalJahreswerte WHERE PersonalNummer=@p0 AND Jahreszahl BETWEEN @p1 AND @p2 ORDER BY Jahreszahl",
                                                                          iPersonalNr, DatumVon.Year, DatumBis.Year)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetZeitCacheVorgang", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetZeitCacheVorgang(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByRef ZeitCachesMontJournItemsContainer() As MobZeitCache, ByRef ZeitCachesArbeitszeitItemsContainer() As MobZeitCache) As Boolean
            ZeitCachesMontJournItemsContainer = New MobZeitCache() {} : ZeitCachesArbeitszeitItemsContainer = New MobZeitCache() {}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Zeiten("z.VorgangsArt=@p0 AND z.VorgangsNr=@p1 AND date(z.Datum) BETWEEN date(@p2) AND date(@p3)", {iVorgangsArt, sVorgangsNr, DatumVon, DatumBis},
                   ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer)
            Return True
        End Function

    End Class

End Namespace
