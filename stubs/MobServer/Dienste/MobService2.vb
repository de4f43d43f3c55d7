' Stand-in for the company server: the web service behind part 003's proxy de.velvoro.mob.MobService2
' (MobService2.asmx). Each method has the proxy's name, SOAP action and namespaces; answers come from
' the store (Speicher) and from what devices sent before. This file: sign-in data, connection test,
' orders. MobService2.Stamm.vb: the rest.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Namespace Global.MobServer

    <WebService([Namespace]:="http://www.velvoro.de/MobService2"),
     WebServiceBinding(Name:="MobService2Soap", [Namespace]:="http://www.velvoro.de/MobService2")>
    Partial Public Class MobService2
        Inherits WebService

        ''' <summary>Die Zeile des angemeldeten Benutzers (Tabelle Benutzer).</summary>
        Private oBenutzer As DataRow

        Private ReadOnly Property PersNr As Integer
            Get
                Return If(IsDBNull(oBenutzer("PersonalNr")), 0, CInt(oBenutzer("PersonalNr")))
            End Get
        End Property

        Private ReadOnly Property Login As String
            Get
                Return CStr(oBenutzer("Login"))
            End Get
        End Property

        ''' <summary>
        ''' Prüft die Anmeldedaten gegen die Benutzer des Speichers und füllt oStateInfo: state, Message
        ''' (leer, wenn alles gut ist), ServerTimeStamp und oStatusAbgleich (Stand des Geräts + Vorgaben
        ''' der Zentrale).
        ''' </summary>
        Private Function Angemeldet(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As Boolean
            If oStateInfo Is Nothing Then oStateInfo = New MobStateInfo
            oStateInfo.ServerTimeStamp = Date.Now
            Dim dt As DataTable = Nothing
            If AuthCred IsNot Nothing Then dt = Speicher.Tabelle("SELECT * FROM Benutzer WHERE Login=@p0 AND Passwort=@p1", AuthCred.Username, AuthCred.Password)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                oStateInfo.state = False
                oStateInfo.Message = "Anmeldung abgelehnt: Benutzername oder Passwort ist falsch."
                Return False
            End If
            oBenutzer = dt.Rows(0)
            oStateInfo.state = True
            oStateInfo.Message = ""
            oStateInfo.oStatusAbgleich = StatusAbgleich(oStateInfo.oStatusAbgleich)
            Return True
        End Function

        Private Function Fehler(ByRef oStateInfo As MobStateInfo, ByVal sMeldung As String) As Boolean
            oStateInfo.state = False
            oStateInfo.Message = sMeldung
            Return False
        End Function

        ''' <summary>Mob*: was das Gerät zuletzt gemeldet hat; Allg*/Acc*: aus den Einstellungen der Zentrale.</summary>
        Private Function StatusAbgleich(ByVal oVomGeraet As MobStatusAbgleich) As MobStatusAbgleich
            Dim o = Speicher.LadeEins(Of MobStatusAbgleich)("SELECT * FROM Geraetestatus WHERE Login=@p0", Login)
            If o Is Nothing Then o = If(oVomGeraet, New MobStatusAbgleich)
            o.MobUser = Login
            Dim r = EinstellungenZeile()
            For Each sName In {"AllgOffizielleVersion", "AllgOffizielleVersionDownloadLink", "AllgNachricht", "AccFreigegebeneVersion",
                               "AccFreigegebeneVersionDownloadLink", "AccBenachrichtigung"}
                o.GetType().GetProperty(sName).SetValue(o, If(r.Table.Columns.Contains(sName), CStr(r(sName)), ""), Nothing)
            Next
            If r.Table.Columns.Contains("AccBenachrichtigungBis") Then o.AccBenachrichtigungBis = CDate(Speicher.Wandle(r("AccBenachrichtigungBis"), GetType(Date)))
            If r.Table.Columns.Contains("AccLetzteEinstAenderung") Then o.AccLetzteEinstAenderung = CDate(Speicher.Wandle(r("AccLetzteEinstAenderung"), GetType(Date)))
            Dim vKat = Speicher.Wert("SELECT MAX(EditDate) FROM Kataloge")
            If vKat IsNot Nothing Then o.AccLetzteKatalogAktualisierung = CDate(Speicher.Wandle(vKat, GetType(Date)))
            Return o
        End Function

        ''' <summary>Die Tabelle Einstellungen (Name/Wert) als eine Zeile mit einer Spalte je Name.</summary>
        Private Shared Function EinstellungenZeile() As DataRow
            Dim dt As New DataTable
            Dim lPaare = Speicher.Tabelle("SELECT Name, Wert FROM Einstellungen")
            For Each p As DataRow In lPaare.Rows
                dt.Columns.Add(CStr(p("Name")), GetType(String))
            Next
            Dim r = dt.NewRow()
            For Each p As DataRow In lPaare.Rows
                r(CStr(p("Name"))) = If(IsDBNull(p("Wert")), "", CStr(p("Wert")))
            Next
            dt.Rows.Add(r)
            Return r
        End Function

        Private Shared Function Zahlen(ByVal s As String) As Integer()
            If String.IsNullOrEmpty(s) Then Return New Integer() {}
            Return s.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) CInt(x.Trim())).ToArray()
        End Function

        Private Shared Function Liste(ByVal l As IEnumerable(Of Integer)) As String
            ' für IN (...): nur Zahlen, daher ohne Parameter sicher
            If l Is Nothing OrElse Not l.Any() Then Return "(NULL)"
            Return "(" & String.Join(",", l.Select(Function(i) i.ToString(Globalization.CultureInfo.InvariantCulture))) & ")"
        End Function

        Private Sub Log(ByVal iMontJournID As Integer, ByVal sBenutzer As String, ByVal sEintrag As String, ByVal iVorher As Integer, ByVal iNachher As Integer)
            Speicher.Ausfuehren("INSERT INTO Auftragslog (fk_MontAuftragID, Zeitpunkt, Benutzer, LogEintrag, LogMOBStatusVorher, LogMOBStatusNachher) VALUES (@p0,@p1,@p2,@p3,@p4,@p5)",
                                iMontJournID, Date.Now, sBenutzer, sEintrag, iVorher, iNachher)
        End Sub

        ' ---------------------------------------------------------------- connection test, sign-in

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/DataServiceVersion", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function DataServiceVersion(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As String
            If Not Angemeldet(AuthCred, oStateInfo) Then Return ""
            Return Speicher.Einstellung("DSVersionNummer")
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/CheckVerbindungstest", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function CheckVerbindungstest(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo) As String
            If Not Angemeldet(AuthCred, oStateInfo) Then Return "Verbindung hergestellt, " & oStateInfo.Message
            Dim iOffen = CInt(Speicher.Wert("SELECT COUNT(*) FROM Auftraege WHERE Hauptmonteur=@p0 AND MOBStatus=-1 AND Geloescht=0", PersNr))
            Return "Verbindung zum Hauptsystem in Ordnung." & vbCrLf & "Benutzer: " & Login & " (Personalnr. " & PersNr & ")" & vbCrLf &
                   "Serverzeit: " & Date.Now.ToString("dd.MM.yyyy HH:mm:ss") & vbCrLf & "Neue Aufträge: " & iOffen
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/CheckAppKrzlAndServerForAccount", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function CheckAppKrzlAndServerForAccount(ByVal AuthCred As MobCredentials, ByVal sAccount As String, ByRef sAppKuerzel As String, ByRef sAppServer As String, ByRef oStateInfo As MobStateInfo) As String
            If Not Angemeldet(AuthCred, oStateInfo) Then Return ""
            Dim sFirma = If(IsDBNull(oBenutzer("FirmenId")), "", CStr(oBenutzer("FirmenId")))
            If Not String.IsNullOrEmpty(sAccount) AndAlso Not String.Equals(sAccount, sFirma, StringComparison.OrdinalIgnoreCase) Then
                Fehler(oStateInfo, "Das Konto " & sAccount & " ist auf diesem Server nicht bekannt.")
                Return ""
            End If
            sAppKuerzel = Speicher.Einstellung("AppKuerzel")
            Dim u = Context.Request.Url
            sAppServer = u.Scheme & "://" & u.Authority
            Return sFirma
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetGrunddaten", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGrunddaten(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MobGrunddaten
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim g As New MobGrunddaten
            Speicher.Fuelle(g, oBenutzer)
            g.Benutzername = Login
            g.ALVEDORUserId = CStr(oBenutzer("UserID"))
            g.EigenerIxviLinUser = Speicher.LadeEins(Of IxvilinUser)("SELECT * FROM Benutzer WHERE ID=@p0", oBenutzer("ID"))
            g.EigenerMonteur = Speicher.LadeEins(Of Monteur)("SELECT * FROM Monteure WHERE PersonalNr=@p0", PersNr)
            g.IxvilinBenutzerItems = Speicher.Lade(Of IxvilinUser)("SELECT * FROM Benutzer ORDER BY ID")
            g.IxvilinMonteureItems = Speicher.Lade(Of Monteur)("SELECT * FROM Monteure ORDER BY PersonalNr")
            g.IxvilinGeräteItems = Speicher.Lade(Of Gerät)("SELECT * FROM Geraete ORDER BY Geraetenummer")
            g.LohnartenItems = Speicher.Lade(Of Lohnart)("SELECT * FROM Lohnarten ORDER BY LohnartID")
            g.ErlGrpItems = Speicher.Lade(Of ErlGrp)("SELECT * FROM ErlGrp ORDER BY AbtNr")
            g.FeiertageItems = Speicher.Lade(Of Feiertag)("SELECT * FROM Feiertage ORDER BY Datum")
            g.RegelarbeitszeitenItems = Speicher.Lade(Of RegelArbeitsZeit)("SELECT * FROM Regelarbeitszeiten ORDER BY ID")
            Dim lT As New List(Of Tätigkeit)
            For Each r As DataRow In Speicher.Tabelle("SELECT * FROM Taetigkeiten WHERE Inaktiv=0 ORDER BY Id").Rows
                Dim t As New Tätigkeit
                Speicher.Fuelle(t, r)
                t.Lohnarten = Zahlen(CStr(If(IsDBNull(r("Lohnarten")), "", r("Lohnarten"))))
                lT.Add(t)
            Next
            g.TätigkeitenItems = lT.ToArray()
            Return g
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/SetStatus", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function SetStatus(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As Boolean
            Dim oGemeldet = If(oStateInfo Is Nothing, Nothing, oStateInfo.oStatusAbgleich)
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If oGemeldet IsNot Nothing Then
                Speicher.Ausfuehren("INSERT OR IGNORE INTO Geraetestatus (Login) VALUES (@p0)", Login)
                Speicher.Ausfuehren("UPDATE Geraetestatus SET MobDeviceId=@p1, MobAccount=@p2, MobAktuelleVersion=@p3, MobLetzteEinstPruefung=@p4, " &
                                    "MobLetzteKatalogAktualisierung=@p5, MobLetzterDatenabgleichMA=@p6, MobLetzterStatusabgleichMA=@p7 WHERE Login=@p0",
                                    Login, If(oGemeldet.MobDeviceId, AuthCred.DeviceId), oGemeldet.MobAccount, oGemeldet.MobAktuelleVersion, oGemeldet.MobLetzteEinstPruefung,
                                    oGemeldet.MobLetzteKatalogAktualisierung, oGemeldet.MobLetzterDatenabgleichMA, oGemeldet.MobLetzterStatusabgleichMA)
            End If
            oStateInfo.oStatusAbgleich = StatusAbgleich(oGemeldet)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/SetGrunddatenInfoPersVerwaltung", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function SetGrunddatenInfoPersVerwaltung(ByVal AuthCred As MobCredentials, ByVal iPersNr As Integer, ByRef oStateInfo As MobStateInfo) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If iPersNr <> PersNr Then Return Fehler(oStateInfo, "Die Personalnummer " & iPersNr & " gehört nicht zum Benutzer " & Login & ".")
            Speicher.Ausfuehren("INSERT OR IGNORE INTO Geraetestatus (Login) VALUES (@p0)", Login)
            Speicher.Ausfuehren("UPDATE Geraetestatus SET AngemeldetPersNr=@p1, AngemeldetAm=@p2, MobDeviceId=@p3 WHERE Login=@p0", Login, iPersNr, Date.Now, AuthCred.DeviceId)
            Speicher.Ausfuehren("UPDATE Monteure SET mobDeviceID=@p1 WHERE PersonalNr=@p0", iPersNr, AuthCred.DeviceId)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetMobSettingsAndFormulare", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetMobSettingsAndFormulare(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MobSettingsAndFormulare
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim o As New MobSettingsAndFormulare
            Dim r = EinstellungenZeile()
            Speicher.Fuelle(o, r)
            ' {server} = die Adresse, unter der dieser Server gerade erreicht wird
            Dim u = Context.Request.Url
            If o.LANConnection IsNot Nothing Then o.LANConnection = o.LANConnection.Replace("{server}", u.Scheme & "://" & u.Authority & "/")
            For Each sListe In {"ArbZtenInAuswahl", "FahZtenInAuswahl", "ZMLAInAuswahl"}
                o.GetType().GetProperty(sListe).SetValue(o, Zahlen(If(r.Table.Columns.Contains(sListe), CStr(r(sListe)), "")), Nothing)
            Next
            For Each sTyp In [Enum].GetNames(GetType(MOBFormularTyp))
                o.GetType().GetProperty("Formulare_" & sTyp & "Items").SetValue(o,
                    Speicher.Lade(Of MobFormular)("SELECT * FROM Formulare WHERE FormularTyp=@p0 ORDER BY ID", sTyp), Nothing)
            Next
            Return o
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetAccountUserInfo", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetAccountUserInfo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As ICUser()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New ICUser() {}
            ' BenutzerId: der Anmeldename (wie BuBoUserAboAktiv.UserName); IXVILINUser: das Kürzel
            Return Speicher.Lade(Of ICUser)("SELECT Login AS BenutzerId, FirmenId AS FK_FirmenId, IstMaster AS IsMasterUser, UserID AS IXVILINUser, " &
                                            "MOB_MobMonteur, MOB_MobZeitmeldung, MOB_MobBedarfsmeldung, UserRights AS MontStrg_Benutzer, " &
                                            "CAST(PersonalNr AS TEXT) AS MontStrg_Monteure FROM Benutzer WHERE FirmenId=@p0 ORDER BY ID", oBenutzer("FirmenId"))
        End Function

        ' ---------------------------------------------------------------- orders: download and confirm

        ''' <summary>Ein Auftrag mit allem, was das Gerät zum Arbeiten braucht.</summary>
        Private Function AuftragContainer(ByVal iMontJournID As Integer) As MobAuftragContainer
            Dim c As New MobAuftragContainer
            c.myAuftrag = Speicher.LadeEins(Of MobAuftrag)("SELECT * FROM Auftraege WHERE MontJournID=@p0", iMontJournID)
            If c.myAuftrag Is Nothing Then Return Nothing
            c.PositionenItemsContainer = Speicher.Lade(Of MobPosition)("SELECT * FROM Positionen WHERE MontJournID=@p0 ORDER BY ID", iMontJournID)
            c.Termin = Speicher.LadeEins(Of MobTermin)("SELECT * FROM Termine WHERE MontJournID=@p0 OR TerminID=@p1 ORDER BY TerminID", iMontJournID, c.myAuftrag.TerminId)
            If c.Termin IsNot Nothing Then c.Termin.TerminPersItemContainer = TerminPersonal(c.Termin.TerminID)
            c.ArbeitszeitenItemsContainer = Speicher.Lade(Of MobArbeitszeit)("SELECT *, MontJournID AS fk_MontAuftragID FROM Arbeitszeiten WHERE MontJournID=@p0 ORDER BY ID", iMontJournID)
            c.AuftragLogItemsContainer = New MobAuftragLog() {}
            c.Base64ItemsContainer = New MobBase64Item() {}
            c.AufmassItemsContainer = Speicher.Lade(Of MobAufmass)("SELECT * FROM Aufmasse WHERE fk_MontJournID=@p0 ORDER BY ID", iMontJournID)
            Dim sVorgang = c.myAuftrag.VorgangsNr
            If Not String.IsNullOrEmpty(sVorgang) Then
                c.VorgProjekt = Speicher.LadeEins(Of MobProjekt)("SELECT * FROM Projekte WHERE ProjNr=@p0", sVorgang)
                c.VorgRegie = Speicher.LadeEins(Of MobRegieAuftrag)("SELECT * FROM Regieauftraege WHERE ProjNr=@p0", sVorgang)
            End If
            If Not String.IsNullOrEmpty(c.myAuftrag.WAnlagenNr) Then
                c.VorgWartung = Wartungsanlage(c.myAuftrag.WAnlagenNr, True)
                c.VorgWartung2 = W2Anlage(c.myAuftrag.WAnlagenNr, True)
            End If
            c.Adressen = New MobAdressen With {.ItemsContainer = Adressen("SELECT * FROM Adressen WHERE AdrNrGes IN (@p0,@p1)", c.myAuftrag.AdrNrGes, c.myAuftrag.RechAdrNrGes)}
            Return c
        End Function

        Private Function Container(ByVal lIDs As IEnumerable(Of Integer)) As MobAufträgeContainer
            Return New MobAufträgeContainer With {.TransferSuccess = True, .TransferMessage = "",
                .MobAuftragContainerItemsContainer = lIDs.Select(Function(i) AuftragContainer(i)).Where(Function(c) c IsNot Nothing).ToArray()}
        End Function

        Private Function IDs(ByVal sSql As String, ByVal ParamArray p() As Object) As List(Of Integer)
            Return Speicher.Tabelle(sSql, p).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetNewAuftragNext", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetNewAuftragNext(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iPersNr As Integer) As MobAufträgeContainer
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobAufträgeContainer With {.TransferSuccess = False, .TransferMessage = oStateInfo.Message}
            ' der nächste neue (noch nicht bestätigte) Auftrag des Monteurs
            Return Container(IDs("SELECT MontJournID FROM Auftraege WHERE Hauptmonteur=@p0 AND MOBStatus=-1 AND Geloescht=0 ORDER BY Termin, MontJournID LIMIT 1", iPersNr))
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/GetAuftragByMontJournID", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetAuftragByMontJournID(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iMontJournID As Integer) As MobAufträgeContainer
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobAufträgeContainer With {.TransferSuccess = False, .TransferMessage = oStateInfo.Message}
            Return Container(IDs("SELECT MontJournID FROM Auftraege WHERE MontJournID=@p0 AND Geloescht=0", iMontJournID))
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.mobservice.example/MobService2/GetAufträgeByStatus", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetAufträgeByStatus(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iStatus As Integer, ByVal iMontageauftragsART As Integer, ByVal sParam1 As String) As MobAufträgeContainer
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobAufträgeContainer With {.TransferSuccess = False, .TransferMessage = oStateInfo.Message}
            ' alle freigegebenen Aufträge mit diesem Status und dieser Art, gleich welchem Monteur sie zuletzt gehörten
            ' (Status 10: der Arbeitsvorrat, aus dem jeder übernehmen kann)
            Return Container(IDs("SELECT MontJournID FROM Auftraege WHERE MOBStatus=@p0 AND MontageauftragsART=@p1 AND Geloescht=0 ORDER BY Termin, MontJournID",
                                 iStatus, iMontageauftragsART))
        End Function

        Private Function Bestaetige(ByVal iMontJournID As Integer, ByVal sUser As String, ByVal sEintrag As String, ByVal iVorher As Integer, ByVal iNachher As Integer) As Boolean
            ' Die Bestätigung nach einer Delegation (-1) holt einen in den Arbeitsvorrat zurückgegebenen Auftrag (10) nicht heraus.
            If Speicher.Ausfuehren("UPDATE Auftraege SET MOBStatus=CASE WHEN @p1=-1 AND MOBStatus=10 THEN 10 ELSE @p1 END WHERE MontJournID=@p0", iMontJournID, iNachher) = 0 Then Return False
            Log(iMontJournID, sUser, sEintrag, iVorher, iNachher)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/ConfirmNewAufträge", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function ConfirmNewAufträge(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iMontJournIDs() As Integer, ByVal sMobLobUser As String, ByVal sMobLogEintrag As String, ByVal iMobLogStatusVorher As Integer, ByVal iMobLogStatusNachher As Integer) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Dim bAlle = True
            For Each i In If(iMontJournIDs, New Integer() {})
                bAlle = Bestaetige(i, sMobLobUser, sMobLogEintrag, iMobLogStatusVorher, iMobLogStatusNachher) And bAlle
            Next
            If Not bAlle Then Fehler(oStateInfo, "Nicht alle Aufträge sind im Hauptsystem bekannt.")
            Return bAlle
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/ConfirmNewAuftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function ConfirmNewAuftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iMontJournID As Integer, ByVal sMobLobUser As String, ByVal sMobLogEintrag As String, ByVal iMobLogStatusVorher As Integer, ByVal iMobLogStatusNachher As Integer) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If Bestaetige(iMontJournID, sMobLobUser, sMobLogEintrag, iMobLogStatusVorher, iMobLogStatusNachher) Then Return True
            Return Fehler(oStateInfo, "Der Auftrag " & iMontJournID & " ist im Hauptsystem nicht bekannt.")
        End Function

        ' ---------------------------------------------------------------- orders: upload, delegate

        ''' <summary>
        ''' Speichert, was das Gerät zu einem Auftrag schickt: Kopf, Positionen, Zeiten, Aufmaß, Wartungsdaten
        ''' und das Ganze als XML. Ein Auftrag ohne MontJournID wird neu angelegt.
        ''' </summary>
        Private Function Speichere(ByVal c As MobAuftragContainer, ByVal sArt As String, ByVal sUser As String) As MobAuftragTransferLog
            Dim t As New MobAuftragTransferLog
            If c Is Nothing OrElse c.myAuftrag Is Nothing Then
                t.TransferMessage = "Kein Auftrag übergeben."
                Return t
            End If
            Dim a = c.myAuftrag
            Dim iID = a.MontJournID
            If iID <= 0 OrElse Speicher.Wert("SELECT MontJournID FROM Auftraege WHERE MontJournID=@p0", iID) Is Nothing Then
                iID = Speicher.Einfuegen("Auftraege", a, "MontJournID", Nothing, "Hauptmonteur", If(a.Hauptmonteur > 0, a.Hauptmonteur, PersNr), "CreateDate", Date.Now)
                If String.IsNullOrEmpty(a.Montageauftragsnummer) Then Speicher.Ausfuehren("UPDATE Auftraege SET Montageauftragsnummer=@p1 WHERE MontJournID=@p0", iID, "MA-" & iID)
            Else
                Speicher.Aktualisiere("Auftraege", a, "MontJournID", iID, "Hauptmonteur", "Geloescht", "Geaendert", "CreateUser", "CreateDate")
            End If
            ' Ein Auftrag mit Adressnummer kommt ohne Adresstext (frmAuftragNeu): er nimmt Anschrift und Hauptkontakte der Adresse.
            Speicher.Ausfuehren("UPDATE Auftraege SET (Name, Vorname, Zusatz, Strasse, PLZ, Ort, Kontakt1, Kontakt2, Kontakt3) = (SELECT Name, Vorname, Zusatz, Strasse, PLZ, Ort, " &
                                "(SELECT Kontakt FROM Kontakte WHERE KontaktId=Kontakt1Id), (SELECT Kontakt FROM Kontakte WHERE KontaktId=Kontakt2Id), (SELECT Kontakt FROM Kontakte WHERE KontaktId=Kontakt3Id) " &
                                "FROM Adressen WHERE Adressen.AdrNrGes=Auftraege.AdrNrGes) WHERE MontJournID=@p0 AND IFNULL(Name,'') || IFNULL(Strasse,'') || IFNULL(Ort,'') = '' " &
                                "AND AdrNrGes IN (SELECT AdrNrGes FROM Adressen)", iID)
            t._01_AuftragsdatenEingefuegt = True
            If c.Termin IsNot Nothing AndAlso c.Termin.TerminID > 0 Then
                t._02_TermindatenAktualisiert = Speicher.Ausfuehren("UPDATE Termine SET TerminVon=@p1, TerminBis=@p2, Beschreibung=@p3 WHERE TerminID=@p0",
                                                                    c.Termin.TerminID, c.Termin.TerminVon, c.Termin.TerminBis, c.Termin.Beschreibung) > 0
            End If
            If c.PositionenItemsContainer IsNot Nothing Then
                Speicher.Ausfuehren("DELETE FROM Positionen WHERE MontJournID=@p0", iID)
                For Each p In c.PositionenItemsContainer
                    Speicher.Einfuegen("Positionen", p, "ID", Nothing, "MontJournID", iID)
                Next
                t._03_EingefuegtePositionen = c.PositionenItemsContainer.Length
            End If
            t._03a_EingefuegtePositionLagerbuchung = If(c.PositionLagerItemsContainer, New MobPositionLager() {}).Length
            If c.ArbeitszeitenItemsContainer IsNot Nothing Then
                Speicher.Ausfuehren("DELETE FROM Arbeitszeiten WHERE MontJournID=@p0", iID)
                For Each z In c.ArbeitszeitenItemsContainer
                    ' das Gerät schickt die Uhrzeiten als AutoLogDatumVon/-Bis; Von/Bis ("HH:mm") liest es beim Auftragsabruf
                    Speicher.Einfuegen("Arbeitszeiten", z, "ID", Nothing, "MontJournID", iID, "VorgangsArt", a.VorgangsArt, "VorgangsNr", a.VorgangsNr, "WAnlagenNr", a.WAnlagenNr,
                                       "Von", z.AutoLogDatumVon.ToString("HH:mm", Globalization.CultureInfo.InvariantCulture), "Bis", z.AutoLogDatumBis.ToString("HH:mm", Globalization.CultureInfo.InvariantCulture))
                Next
                t._04_EingefuegteArbeitszeiten = c.ArbeitszeitenItemsContainer.Length
            End If
            For Each l In If(c.AuftragLogItemsContainer, New MobAuftragLog() {})
                Speicher.Einfuegen("Auftragslog", l, "ID", Nothing, "fk_MontAuftragID", iID)
                t._05_EingefuegteLogeintraege += 1
            Next
            t._06_EingefuegteBase64Items = If(c.Base64ItemsContainer, New MobBase64Item() {}).Length
            For Each m In If(c.WartMessdatenINSERTs, New MobWartungMessdaten() {})
                Speicher.Ausfuehren("INSERT OR REPLACE INTO WartungMessdaten (MDatenKey, AnlagenNr, Datum, Messdaten) VALUES (@p0,@p1,@p2,@p3)",
                                    If(m.MDatenKey, Guid.NewGuid().ToString()), m.AnlagenNr, m.Datum, m.Messdaten)
                t._07_EingefuegteWartMessdatenINSERTs += 1
            Next
            For Each g In If(c.WartGeraeteINSERTs, New MobWartungGerät() {})
                Speicher.Einfuegen("WartungGeraete", g, "idWartGeraete", Nothing)
                t._08_EingefuegteWartGeraeteINSERTs += 1
            Next
            For Each g In If(c.WartGeraeteUPDATEs, New MobWartungGerät() {})
                t._09_EingefuegteWartGeraeteUPDATEs += Speicher.Aktualisiere("WartungGeraete", g, "idWartGeraete", g.idWartGeraete)
            Next
            For Each m In If(c.W2MessdatenINSERTs, New MobW2Messdaten() {})
                Speicher.Einfuegen("W2Messdaten", m, "Id", Nothing)
                t._07_EingefuegteWartMessdatenINSERTs += 1
            Next
            ' neue Ebenen/Gruppen des Geräts (negative Ids) bekommen Ids des Servers; neue Geräte zeigen dann auf diese
            Dim dEbenen As New Dictionary(Of Integer, Integer), dGruppen As New Dictionary(Of Integer, Integer)
            For Each oEb In If(c.W2GeraeteEbenenINSERTs, New MobW2GeraeteEbene() {})
                dEbenen(oEb.Id) = Speicher.Einfuegen("W2GeraeteEbenen", oEb, "Id", Nothing, "fkAnlagenNr", a.WAnlagenNr)
            Next
            For Each oGr In If(c.W2GeraeteGruppenINSERTs, New MobW2GeraeteGruppe() {})
                dGruppen(oGr.Id) = Speicher.Einfuegen("W2GeraeteGruppen", oGr, "Id", Nothing, "fkAnlagenNr", a.WAnlagenNr,
                                                      "fkEbeneId", If(dEbenen.ContainsKey(oGr.fkEbeneId), dEbenen(oGr.fkEbeneId), oGr.fkEbeneId))
            Next
            For Each g In If(c.W2GeraeteINSERTs, New MobW2Geraet() {})
                Speicher.Einfuegen("W2Geraete", g, "GeraeteId", Nothing, "AnlagenNr", a.WAnlagenNr,
                                   "fkEbeneId", If(dEbenen.ContainsKey(g.fkEbeneId), dEbenen(g.fkEbeneId), g.fkEbeneId),
                                   "fkGruppeId", If(dGruppen.ContainsKey(g.fkGruppeId), dGruppen(g.fkGruppeId), g.fkGruppeId))
                t._08_EingefuegteWartGeraeteINSERTs += 1
            Next
            ' geänderte Felder der Anlage (Rufname, Einsatzinfos, ...): gespeichert und, wo die Anlage das Feld führt, übernommen
            Dim lAnlagenFelder = Speicher.Tabelle("PRAGMA table_info(W2Anlagen)").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name"))).ToList()
            For Each u In If(c.W2AnlagenUPDATEs, New MobW2AnlagenUpdate() {})
                Speicher.Ausfuehren("DELETE FROM W2AnlagenUpdates WHERE GUID=@p0", u.GUID)
                Speicher.Einfuegen("W2AnlagenUpdates", u)
                Dim sFeld = lAnlagenFelder.FirstOrDefault(Function(s) String.Equals(s, u.FieldName, StringComparison.OrdinalIgnoreCase))
                If sFeld IsNot Nothing Then
                    Speicher.Ausfuehren("UPDATE W2Anlagen SET " & sFeld & "=@p1, GeaendertUser=@p2, GeaendertDatum=@p3 WHERE AnlagenNr=@p0", u.AnlagenNr, u.FieldVal, u.GeaendertVon, u.GeaendertAm)
                End If
            Next
            For Each g In If(c.W2GeraeteUPDATEs, New MobW2Geraet() {})
                t._09_EingefuegteWartGeraeteUPDATEs += Speicher.Aktualisiere("W2Geraete", g, "GeraeteId", g.GeraeteId, "AnlagenNr")
            Next
            If c.AufmassItemsContainer IsNot Nothing Then
                Speicher.Ausfuehren("DELETE FROM Aufmasse WHERE fk_MontJournID=@p0", iID)
                For Each z In c.AufmassItemsContainer
                    Speicher.Einfuegen("Aufmasse", z, "ID", Nothing, "fk_MontJournID", iID, "ProjektNr", If(z.ProjektNr, a.VorgangsNr))
                Next
                t._10_EingefuegteAufmasszeilen = c.AufmassItemsContainer.Length
            End If
            Speicher.Ausfuehren("INSERT INTO Rueckmeldungen (MontJournID, Art, Benutzer, Zeitpunkt, Xml) VALUES (@p0,@p1,@p2,@p3,@p4)", iID, sArt, sUser, Date.Now, Speicher.AlsXml(c))
            Log(iID, sUser, sArt & " vom Gerät empfangen", a.MOBStatus, a.MOBStatus)
            t.MontJournID = iID
            t.MobileID = a.MobileID
            t.Montageauftragsnummer = CStr(Speicher.Wert("SELECT Montageauftragsnummer FROM Auftraege WHERE MontJournID=@p0", iID))
            t.MobStatusAktuell = CInt(Speicher.Wert("SELECT MOBStatus FROM Auftraege WHERE MontJournID=@p0", iID))
            t.TransferSuccess = True
            t.TransferMessage = ""
            Return t
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/ReturnAuftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function ReturnAuftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String) As MobAuftragTransferLog
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobAuftragTransferLog With {.TransferMessage = oStateInfo.Message}
            Return Speichere(retAuftrag, "Rückgabe", sIxvilinUser)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/SynchAuftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function SynchAuftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String) As MobAuftragTransferLog
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobAuftragTransferLog With {.TransferMessage = oStateInfo.Message}
            Return Speichere(retAuftrag, "Synchronisation", sIxvilinUser)
        End Function

        ''' <summary>
        ''' Speichert den Auftrag und gibt ihn dem Monteur iPersonalId als neuen Auftrag (MOBStatus -1); eine Rückgabe
        ''' in den Arbeitsvorrat (iStatus 10) behält diesen Status, dort kann ihn jeder übernehmen.
        ''' </summary>
        Private Function Delegiere(ByRef oStateInfo As MobStateInfo, ByVal c As MobAuftragContainer, ByVal sUser As String, ByVal iPersonalId As Integer, ByVal sArt As String, ByVal iStatus As Integer) As MobAuftragTransferLog
            Dim sName = CStr(Speicher.Wert("SELECT Name FROM Monteure WHERE PersonalNr=@p0", iPersonalId))
            If sName Is Nothing Then
                Fehler(oStateInfo, "Der Monteur mit der Personalnummer " & iPersonalId & " ist nicht bekannt.")
                Return New MobAuftragTransferLog With {.TransferMessage = oStateInfo.Message}
            End If
            Dim t = Speichere(c, sArt, sUser)
            If t.TransferSuccess Then
                Dim iVorher = t.MobStatusAktuell
                Dim iNachher = If(iStatus = 10, 10, -1)
                Speicher.Ausfuehren("UPDATE Auftraege SET Hauptmonteur=@p1, MOBStatus=@p2 WHERE MontJournID=@p0", t.MontJournID, iPersonalId, iNachher)
                Speicher.Ausfuehren("UPDATE TerminPers SET PersNr=@p1 WHERE fkTerminId=(SELECT TerminId FROM Auftraege WHERE MontJournID=@p0) AND PersArt=0", t.MontJournID, iPersonalId.ToString())
                Log(t.MontJournID, sUser, If(iNachher = 10, "Auftrag in den Arbeitsvorrat zurückgegeben, zuletzt bei ", "Auftrag delegiert an ") & sName & " (" & iPersonalId & ")", iVorher, iNachher)
                t.MobStatusAktuell = iNachher
            End If
            Return t
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/DelegiereAuftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function DelegiereAuftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal iPersonalId As Integer, ByVal iStatusNachAbschluss As Integer) As MobAuftragTransferLog
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobAuftragTransferLog With {.TransferMessage = oStateInfo.Message}
            Return Delegiere(oStateInfo, retAuftrag, sIxvilinUser, iPersonalId, "Delegation", iStatusNachAbschluss)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/DelegiereAuftragNurOnline", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function DelegiereAuftragNurOnline(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal iPersonalId As Integer, ByVal iStatusNachAbschluss As Integer) As MobAuftragTransferLog
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New MobAuftragTransferLog With {.TransferMessage = oStateInfo.Message}
            Return Delegiere(oStateInfo, retAuftrag, sIxvilinUser, iPersonalId, "Delegation (nur online)", iStatusNachAbschluss)
        End Function

        ' ---------------------------------------------------------------- orders: checks, appointments, header data

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/CheckAufträgeInclPersNr", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function CheckAufträgeInclPersNr(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal checkAuftragsIDs() As Integer, ByVal iPersNr As Integer) As MobAuftragCheckLog
            Dim o As New MobAuftragCheckLog With {.MontJournIDs = If(checkAuftragsIDs, New Integer() {}), .MontJournIDsEntzogen = New Integer() {}, .MontJournIDsGeloescht = New Integer() {}}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return o
            Dim lGibt = IDs("SELECT MontJournID FROM Auftraege WHERE Geloescht=0 AND MontJournID IN " & Liste(o.MontJournIDs))
            Dim lMeine = IDs("SELECT MontJournID FROM Auftraege WHERE Geloescht=0 AND Hauptmonteur=@p0 AND MontJournID IN " & Liste(o.MontJournIDs), iPersNr)
            o.MontJournIDsGeloescht = o.MontJournIDs.Where(Function(i) i > 0 AndAlso Not lGibt.Contains(i)).ToArray()
            o.MontJournIDsEntzogen = lGibt.Where(Function(i) Not lMeine.Contains(i)).ToArray()
            Return o
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/CheckTerminVerschiebungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function CheckTerminVerschiebungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal checkTerminIDs() As Integer) As MobTerminVerschiebungCheckLog
            Dim o As New MobTerminVerschiebungCheckLog With {.TerminIDs = If(checkTerminIDs, New Integer() {}), .MontJournIDs = New Integer() {}, .MontStrgTerminVerschiebungenMM = New MobTerminVerschiebungMM() {}}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return o
            o.MontStrgTerminVerschiebungenMM = Speicher.Lade(Of MobTerminVerschiebungMM)("SELECT * FROM TerminVerschiebungen WHERE MMSync=0 AND fkTerminID IN " & Liste(o.TerminIDs) & " ORDER BY AutoID")
            o.MontJournIDs = o.MontStrgTerminVerschiebungenMM.Select(Function(v) v.fkMontJournID).Distinct().ToArray()
            Return o
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/ConfirmTerminVerschiebungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function ConfirmTerminVerschiebungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal confirmVerschiebungAutoIDs() As Integer, ByVal sEdituser As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Speicher.Ausfuehren("UPDATE TerminVerschiebungen SET MMSync=1, MMSyncAm=@p0, Edituser=@p1 WHERE AutoID IN " & Liste(confirmVerschiebungAutoIDs), Date.Now, sEdituser)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/CheckAuftragsAenderungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function CheckAuftragsAenderungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal checkMontJournIDs() As Integer) As MobTerminVerschiebungCheckLog
            Dim o As New MobTerminVerschiebungCheckLog With {.TerminIDs = New Integer() {}, .MontJournIDs = New Integer() {}, .MontStrgTerminVerschiebungenMM = New MobTerminVerschiebungMM() {}}
            If Not Angemeldet(AuthCred, oStateInfo) Then Return o
            ' Je Änderung an den Aufträgen des Geräts ein Eintrag: offene Terminverschiebungen, die nach dem Download
            ' (Bestätigung aus Status -1 im Auftragslog) angelegt wurden (ActionKey aus der Zeile, 0 = Termin verschoben),
            ' im Büro geänderte Aufträge (Geaendert=1: 1 = Details) und entzogene (gelöscht oder einem anderen Monteur
            ' zugeteilt: 2). "AutoID + 0": kein Schlüssel beim Laden, die Einträge ohne Zeile haben alle AutoID 0.
            Dim sIn = Liste(checkMontJournIDs)
            Const sEntzogen = "(Geloescht=1 OR (@p0>0 AND IFNULL(Hauptmonteur,0)<>@p0))"
            o.MontStrgTerminVerschiebungenMM = Speicher.Lade(Of MobTerminVerschiebungMM)(
                "SELECT AutoID + 0 AS AutoID, fkTerminID, fkMontJournID, Hauptmonteur, TerminVonAlt, TerminBisAlt, TerminVonNeu, TerminBisNeu, Beschreibung, Createuser, Createdate, ActionKey " &
                "FROM TerminVerschiebungen WHERE MMSync=0 AND fkMontJournID IN " & sIn & " AND IFNULL(Createdate > (SELECT MAX(Zeitpunkt) FROM Auftragslog " &
                "WHERE fk_MontAuftragID=TerminVerschiebungen.fkMontJournID AND LogMOBStatusVorher=-1), 1) UNION ALL " &
                "SELECT 0, TerminId, MontJournID, Hauptmonteur, Termin, TerminBis, Termin, TerminBis, 'Auftragsdaten im Büro geändert', EditUser, COALESCE(EditDate, CreateDate), 1 " &
                "FROM Auftraege WHERE Geaendert=1 AND NOT " & sEntzogen & " AND MontJournID IN " & sIn & " UNION ALL " &
                "SELECT 0, TerminId, MontJournID, Hauptmonteur, Termin, TerminBis, Termin, TerminBis, " &
                "CASE WHEN Geloescht=1 THEN 'Auftrag im Hauptsystem gelöscht' ELSE 'Auftrag einem anderen Monteur zugeteilt' END, EditUser, " &
                "(SELECT MAX(Zeitpunkt) FROM Auftragslog WHERE fk_MontAuftragID=Auftraege.MontJournID), 2 " &
                "FROM Auftraege WHERE " & sEntzogen & " AND MontJournID IN " & sIn, PersNr)
            o.MontJournIDs = o.MontStrgTerminVerschiebungenMM.Select(Function(v) v.fkMontJournID).Distinct().ToArray()
            Return o
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/ConfirmAuftragsAenderungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function ConfirmAuftragsAenderungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal confirmCheckLogs As MobTerminVerschiebungCheckLog, ByVal sEdituser As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If confirmCheckLogs Is Nothing Then Return True
            For Each i In If(confirmCheckLogs.MontJournIDs, New Integer() {})
                If Speicher.Ausfuehren("UPDATE Auftraege SET Geaendert=0 WHERE MontJournID=@p0", i) > 0 Then Log(i, sEdituser, "Änderung vom Gerät übernommen", -2, -2)
            Next
            ' die quittierten Einträge aus CheckAuftragsAenderungen
            For Each v In If(confirmCheckLogs.MontStrgTerminVerschiebungenMM, New MobTerminVerschiebungMM() {})
                If v.AutoID > 0 Then Speicher.Ausfuehren("UPDATE TerminVerschiebungen SET MMSync=1, MMSyncAm=@p1, Edituser=@p2 WHERE AutoID=@p0", v.AutoID, Date.Now, sEdituser)
                If v.ActionKey = 1 Then Speicher.Ausfuehren("UPDATE Auftraege SET Geaendert=0 WHERE MontJournID=@p0", v.fkMontJournID)
                Log(v.fkMontJournID, sEdituser, "Änderung (Action-Key " & v.ActionKey & ") vom Gerät " & If(v.MMAenderungAkzeptiert, "übernommen", "abgelehnt") &
                    If(String.IsNullOrEmpty(v.MMAenderungBemerkung), "", ": " & v.MMAenderungBemerkung), -2, -2)
            Next
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateTermine", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateTermine(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal aUpdateTermine() As MobTermin) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Dim bAlle = True
            For Each t In If(aUpdateTermine, New MobTermin() {})
                Dim n = Speicher.Ausfuehren("UPDATE Termine SET TerminVon=@p1, TerminBis=@p2, Beschreibung=@p3, Kurzbezeichnung=@p4, Edituser=@p5, Editdate=@p6 WHERE TerminID=@p0",
                                            t.TerminID, t.TerminVon, t.TerminBis, t.Beschreibung, t.Kurzbezeichnung, Login, Date.Now)
                Speicher.Ausfuehren("UPDATE Auftraege SET Termin=@p1, TerminBis=@p2 WHERE TerminId=@p0", t.TerminID, t.TerminVon, t.TerminBis)
                bAlle = bAlle And n > 0
            Next
            If Not bAlle Then Fehler(oStateInfo, "Nicht alle Termine sind im Hauptsystem bekannt.")
            Return bAlle
        End Function

        ''' <summary>Das Personal eines Termins (wie der Termin es mitführt: Download und neu angelegte Termine).</summary>
        Private Shared Function TerminPersonal(ByVal iTerminID As Integer) As MobTerminPers()
            Return Speicher.Lade(Of MobTerminPers)("SELECT * FROM TerminPers WHERE fkTerminId=@p0", iTerminID)
        End Function

        Private Function NeuerTermin(ByVal t As MobTermin, ByVal iMontJournID As Integer, ByVal iPersonalNr As Integer) As Integer
            Dim iID = Speicher.Einfuegen("Termine", t, "TerminID", Nothing, "MontJournID", iMontJournID, "Createuser", Login, "Createdate", Date.Now)
            Speicher.Ausfuehren("INSERT INTO TerminPers (fkTerminId, PersNr, PersArt) VALUES (@p0,@p1,0)", iID, iPersonalNr.ToString())
            t.TerminID = iID
            t.TerminPersItemContainer = TerminPersonal(iID)
            Return iID
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/InsertTermin", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function InsertTermin(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oInsertTermin As MobTermin, ByVal iPersonalNr As Integer) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If oInsertTermin Is Nothing Then Return Fehler(oStateInfo, "Kein Termin übergeben.")
            NeuerTermin(oInsertTermin, 0, iPersonalNr)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/InsertAuftragAndTermin", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function InsertAuftragAndTermin(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oInsertAuftrag As MobAuftragContainer, ByRef oInsertTermin As MobTermin, ByVal iPersonalNr As Integer) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If oInsertAuftrag Is Nothing OrElse oInsertAuftrag.myAuftrag Is Nothing Then Return Fehler(oStateInfo, "Kein Auftrag übergeben.")
            ' ein auf dem Gerät angelegter Auftrag: neu im Hauptsystem, liegt schon beim Monteur (MOBStatus 0)
            oInsertAuftrag.myAuftrag.MontJournID = 0
            oInsertAuftrag.myAuftrag.Hauptmonteur = iPersonalNr
            Dim t = Speichere(oInsertAuftrag, "Neuanlage", Login)
            Dim iID = t.MontJournID
            Speicher.Ausfuehren("UPDATE Auftraege SET MOBStatus=0 WHERE MontJournID=@p0", iID)
            If oInsertTermin IsNot Nothing Then
                NeuerTermin(oInsertTermin, iID, iPersonalNr)
                Speicher.Ausfuehren("UPDATE Auftraege SET TerminId=@p1, Termin=@p2, TerminBis=@p3 WHERE MontJournID=@p0", iID, oInsertTermin.TerminID, oInsertTermin.TerminVon, oInsertTermin.TerminBis)
            End If
            oInsertAuftrag.myAuftrag = Speicher.LadeEins(Of MobAuftrag)("SELECT * FROM Auftraege WHERE MontJournID=@p0", iID)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateAuftragMOBStatus", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateAuftragMOBStatus(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sMontJournIDPipeMOBStatusPipeIntBem() As String, ByVal sUserId As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Dim bAlle = True
            For Each s In If(sMontJournIDPipeMOBStatusPipeIntBem, New String() {})
                Dim t = s.Split("|"c)
                Dim iID As Integer, iStatus As Integer
                If t.Length < 2 OrElse Not Integer.TryParse(t(0), iID) OrElse Not Integer.TryParse(t(1), iStatus) Then bAlle = False : Continue For
                Dim vVorher = Speicher.Wert("SELECT MOBStatus FROM Auftraege WHERE MontJournID=@p0", iID)
                If vVorher Is Nothing Then bAlle = False : Continue For
                Speicher.Ausfuehren("UPDATE Auftraege SET MOBStatus=@p1, IntBem=COALESCE(@p2, IntBem) WHERE MontJournID=@p0", iID, iStatus, If(t.Length > 2, t(2), Nothing))
                Log(iID, sUserId, "Status vom Gerät", CInt(vVorher), iStatus)
            Next
            If Not bAlle Then Fehler(oStateInfo, "Nicht alle Statusmeldungen konnten übernommen werden.")
            Return bAlle
        End Function

        Private Function Kopfdaten(ByRef oStateInfo As MobStateInfo, ByVal a As MobAuftrag, ByVal sEditUser As String, ByVal bNurBemerkung As Boolean) As Boolean
            If a Is Nothing OrElse Speicher.Wert("SELECT MontJournID FROM Auftraege WHERE MontJournID=@p0", a.MontJournID) Is Nothing Then
                Return Fehler(oStateInfo, "Der Auftrag ist im Hauptsystem nicht bekannt.")
            End If
            If bNurBemerkung Then
                Speicher.Ausfuehren("UPDATE Auftraege SET Bemerkung=@p1, EditUser=@p2, EditDate=@p3 WHERE MontJournID=@p0", a.MontJournID, a.Bemerkung, sEditUser, Date.Now)
            Else
                a.EditUser = sEditUser
                a.EditDate = Date.Now
                Speicher.Aktualisiere("Auftraege", a, "MontJournID", a.MontJournID, "Hauptmonteur", "MOBStatus", "Geloescht", "Geaendert", "MobileID", "CreateUser", "CreateDate")
            End If
            Log(a.MontJournID, sEditUser, If(bNurBemerkung, "Bemerkung", "Kopfdaten") & " vom Gerät geändert", a.MOBStatus, a.MOBStatus)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateAuftragMOBKopfdaten", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateAuftragMOBKopfdaten(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Return Kopfdaten(oStateInfo, oMOBAuftrag, sEditUser, False)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateAuftragMOBKopfdatenV2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateAuftragMOBKopfdatenV2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Return Kopfdaten(oStateInfo, oMOBAuftrag, sEditUser, False)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.velvoro.de/MobService2/UpdateAuftragMOBKopfdatenBemerkung", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function UpdateAuftragMOBKopfdatenBemerkung(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Return Kopfdaten(oStateInfo, oMOBAuftrag, sEditUser, True)
        End Function

    End Class

End Namespace
