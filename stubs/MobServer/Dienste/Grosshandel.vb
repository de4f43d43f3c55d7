' Stand-in for the wholesaler services behind part 002's proxies: the IDS directory
' (wsanwenderindividuelleauskuenfte: oci/OCI_Request_7/AnwenderIndividuelleAuskuenfte.asmx,
' wsanwenderindividuelleauskuenfteSHKGH20: services/AnwenderIndividuelleAuskuenfte), the shop relay
' (wsservice.Service: oci/OCI_Request_7/Service.asmx) and the wholesaler's shop that takes a basket
' (oci/OCI_Request_7/Shop.ashx). A wholesaler is a catalogue of the store (UnternehmensID/HaendlerId =
' Kataloge.LNr, login = its OCI* columns); its shop lists the catalogue's articles (ARTSATZA) and the
' basket goes back as an IDS 2.0 basket (Warenkorb) built from them.
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description
Imports System.Xml.Serialization

Namespace Global.MobServer

    ' ---------------------------------------------------------------- wire types (as in part 002's proxies)

    <XmlType([Namespace]:="http://service.shk-connect.de")>
    Public Class GetIndividuelleAuskunft
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Schnittstellenversion As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Softwarename As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Softwarepasswort As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property UnternehmensID As Integer
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Kundennummer As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Benutzername As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Passwort As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Prozesscode As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Version As String
    End Class

    <XmlType([Namespace]:="http://service.shk-connect.de")>
    Public Class Prozess
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Prozesscode As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property URL As String
    End Class

    <XmlType([Namespace]:="http://service.shk-connect.de")>
    Public Class Status
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Code As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Meldung As String
    End Class

    <XmlType([Namespace]:="http://service.shk-connect.de")>
    Public Class GetIndividuelleAuskunftResponse
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Schnittstellenversion As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Serverkennung As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Status As Status
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property Prozessliste As Prozess()
    End Class

    <XmlType([Namespace]:="http://webservice.shop-service.example/OCI_Request")>
    Public Class WarenkorbContainerIDS
        Public Property ID As Long
        Public Property RequestID As Long
        Public Property Rueckgabezeitpunkt As Date
        Public Property Grosshaendler As String
        Public Property Kundennummer As String
        Public Property Name_Kunde As String
        Public Property Warenkorb_Data As String
    End Class

    ' ---------------------------------------------------------------- the wholesaler (catalogue) and its login

    Public Class Grosshandel

        ''' <summary>Der Katalog des Großhändlers, wenn Kundennummer oder Benutzer und das Passwort zu seinem Zugang passen; sonst Nothing und sFehler.</summary>
        Public Shared Function Haendler(ByVal iLNr As Integer, ByVal sKdNr As String, ByVal sBenutzer As String, ByVal sPasswort As String, ByRef sFehler As String) As DataRow
            Dim dt = Speicher.Tabelle("SELECT * FROM Kataloge WHERE LNr=@p0", iLNr)
            If dt.Rows.Count = 0 Then sFehler = "Der Großhändler " & iLNr & " ist nicht bekannt." : Return Nothing
            Dim r = dt.Rows(0)
            Dim f = Function(s As String) If(IsDBNull(r(s)), "", CStr(r(s)))
            If f("OCIPasswort") = "" OrElse f("OCIPasswort") <> sPasswort OrElse Not (f("OCIKDNummer") = sKdNr OrElse f("OCIUSERName") = sBenutzer) Then
                sFehler = "Zugangsdaten beim Großhändler " & f("KatB") & " ungültig."
                Return Nothing
            End If
            sFehler = ""
            Return r
        End Function

        ''' <summary>Das Verzeichnis: der Prozess (Warenkorb) des Großhändlers mit der Adresse seines Shops.</summary>
        Public Shared Function Auskunft(ByVal a As GetIndividuelleAuskunft) As GetIndividuelleAuskunftResponse
            Dim o As New GetIndividuelleAuskunftResponse With {.Schnittstellenversion = If(a?.Schnittstellenversion, ""), .Serverkennung = "MobServer",
                                                               .Status = New Status, .Prozessliste = New Prozess() {}}
            Dim sFehler As String = "Keine Anfrage übergeben."
            If a IsNot Nothing AndAlso Haendler(a.UnternehmensID, a.Kundennummer, a.Benutzername, a.Passwort, sFehler) IsNot Nothing Then
                Dim u = HttpContext.Current.Request.Url
                o.Prozessliste = {New Prozess With {.Prozesscode = If(String.IsNullOrEmpty(a.Prozesscode), "WKE", a.Prozesscode),
                                                    .URL = u.Scheme & "://" & u.Authority & "/oci/OCI_Request_7/Shop.ashx"}}
                o.Status.Code = "0" : o.Status.Meldung = "OK"
            Else
                o.Status.Code = "1" : o.Status.Meldung = sFehler
            End If
            Return o
        End Function

        Public Shared Function Html(ByVal s As String) As String
            Return HttpUtility.HtmlEncode(If(s, ""))
        End Function

    End Class

    ' ---------------------------------------------------------------- the directory, two forms

    <WebService([Namespace]:="http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/"),
     WebServiceBinding(Name:="AnwenderIndividuelleAuskuenfteSoap", [Namespace]:="http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/")>
    Public Class IdsVerzeichnis
        Inherits WebService

        <WebMethod(), SoapDocumentMethod("http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/GetIndividuelleAuskunft", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetIndividuelleAuskunft(ByVal myParam As GetIndividuelleAuskunft) As GetIndividuelleAuskunftResponse
            Return Grosshandel.Auskunft(myParam)
        End Function

    End Class

    <WebService([Namespace]:="http://service.shk-connect.de"),
     WebServiceBinding(Name:="AnwenderIndividuelleAuskuenfteBeanBinding", [Namespace]:="http://service.shk-connect.de"),
     SoapDocumentService(RoutingStyle:=SoapServiceRoutingStyle.RequestElement)>
    Public Class IdsVerzeichnisShk
        Inherits WebService

        <WebMethod(), SoapDocumentMethod("", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Bare)>
        Public Function GetIndividuelleAuskunft(<XmlElement("GetIndividuelleAuskunft", [Namespace]:="http://service.shk-connect.de")> ByVal GetIndividuelleAuskunft1 As GetIndividuelleAuskunft) As <XmlElement("GetIndividuelleAuskunftAntwort", [Namespace]:="http://service.shk-connect.de")> GetIndividuelleAuskunftResponse
            Return Grosshandel.Auskunft(GetIndividuelleAuskunft1)
        End Function

    End Class

    ' ---------------------------------------------------------------- the relay: shop request, basket back

    <WebService([Namespace]:="http://webservice.alvedor-online.de/OCI_Request"),
     WebServiceBinding(Name:="ServiceSoap", [Namespace]:="http://webservice.alvedor-online.de/OCI_Request")>
    Public Class IdsDienst
        Inherits WebService

        ''' <summary>
        ''' Legt die Anfrage an und gibt die Shop-Seite des Großhändlers zurück: seine Artikel (bei
        ''' sSuchbegriff nur die passenden) mit Mengenfeldern; das Formular geht an sShopURL (Shop.ashx).
        ''' </summary>
        Private Function Anfrage(ByVal sUser As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String,
                                 ByVal shaURL As String, ByVal sSuchbegriff As String, ByRef RequestId As Integer, ByRef WebHTMLCode As String,
                                 ByRef iMillisecPolling As Integer, ByRef RequestPassword As String) As Boolean
            Dim sFehler As String = ""
            Dim k = Grosshandel.Haendler(CInt(dHaendlerId), shaKdNr, shaBenutzer, shaPasswort, sFehler)
            If k Is Nothing Then WebHTMLCode = sFehler : Return False
            RequestPassword = Guid.NewGuid().ToString("N").Substring(0, 12)
            RequestId = Speicher.Einfuegen("IdsAnfragen", Nothing, "Passwort", RequestPassword, "KatalogLNr", k("LNr"), "Kundennummer", shaKdNr,
                                           "Benutzer", sUser, "Suchbegriff", sSuchbegriff, "Erstellt", Date.Now)
            iMillisecPolling = 10000
            Dim lArtikel = Speicher.Tabelle("SELECT a.*, b.BruttoPreis FROM ARTSATZA a LEFT JOIN ARTSATZB b ON b.Schluessel=a.Schluessel WHERE a.Bereich=@p0 AND (@p1='' OR a.Artikelnummer LIKE @p2 OR a.Kurztext1 LIKE @p2 OR a.Kurztext2 LIKE @p2 OR a.EANNr=@p1) " &
                                            "ORDER BY a.Artikelnummer", k("KatZ"), If(sSuchbegriff, ""), "%" & sSuchbegriff & "%")
            Dim sb As New Text.StringBuilder
            sb.Append("<html><head><meta charset=""utf-8""><title>").Append(Grosshandel.Html(CStr(k("KatB")))).Append(" - Shop</title></head><body>")
            sb.Append("<h2>").Append(Grosshandel.Html(CStr(k("KatB")))).Append("</h2><p>Kunde ").Append(Grosshandel.Html(shaKdNr)).Append(", Anfrage ").Append(RequestId)
            If Not String.IsNullOrEmpty(sSuchbegriff) Then sb.Append(", Suche &quot;").Append(Grosshandel.Html(sSuchbegriff)).Append("&quot;")
            sb.Append("</p><form method=""post"" action=""").Append(Grosshandel.Html(shaURL)).Append(""">")
            sb.Append("<input type=""hidden"" name=""RequestId"" value=""").Append(RequestId).Append(""">")
            sb.Append("<input type=""hidden"" name=""RequestPassword"" value=""").Append(RequestPassword).Append(""">")
            sb.Append("<table border=""1""><tr><th>Artikel</th><th>Text</th><th>Einheit</th><th>Preis</th><th>Menge</th></tr>")
            For Each r As DataRow In lArtikel.Rows
                sb.Append("<tr><td>").Append(Grosshandel.Html(r("Artikelnummer").ToString())).Append("</td><td>").Append(Grosshandel.Html(r("Kurztext1").ToString() & " " & r("Kurztext2").ToString()))
                sb.Append("</td><td>").Append(Grosshandel.Html(r("Mengeneinheit").ToString())).Append("</td><td>").Append(CDec(r("BruttoPreis")).ToString("0.00"))
                sb.Append("</td><td><input name=""m_").Append(Grosshandel.Html(r("Artikelnummer").ToString())).Append(""" value=""0"" size=""5""></td></tr>")
            Next
            sb.Append("</table><p><input type=""submit"" value=""Warenkorb übertragen""></p></form></body></html>")
            WebHTMLCode = sb.ToString()
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://webservice.alvedor-online.de/OCI_Request/IDSGetRequestIdWKE", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function IDSGetRequestIdWKE(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByRef RequestId As Integer, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByRef iMillisecPolling As Integer, ByRef RequestPassword As String) As Boolean
            Return Anfrage(User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, "", RequestId, WebHTMLCode, iMillisecPolling, RequestPassword)
        End Function

        <WebMethod(), SoapDocumentMethod("http://webservice.alvedor-online.de/OCI_Request/IDSArtikelsuche", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function IDSArtikelsuche(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal SearchTerm As String, ByRef RequestId As Integer, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByRef iMillisecPolling As Integer, ByRef RequestPassword As String) As Boolean
            Return Anfrage(User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, SearchTerm, RequestId, WebHTMLCode, iMillisecPolling, RequestPassword)
        End Function

        <WebMethod(), SoapDocumentMethod("http://webservice.alvedor-online.de/OCI_Request/CheckPositionsDatenReadyIDS", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function CheckPositionsDatenReadyIDS(ByVal RequestId As Long, ByVal RequestPassword As String) As Boolean
            Return Speicher.Wert("SELECT RequestId FROM IdsAnfragen WHERE RequestId=@p0 AND Passwort=@p1 AND Warenkorb IS NOT NULL", RequestId, RequestPassword) IsNot Nothing
        End Function

        <WebMethod(), SoapDocumentMethod("http://webservice.alvedor-online.de/OCI_Request/GetPositionsDatenIDS", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetPositionsDatenIDS(ByVal RequestId As Long, ByVal RequestPassword As String) As WarenkorbContainerIDS
            Return Speicher.LadeEins(Of WarenkorbContainerIDS)("SELECT a.RequestId AS ID, a.RequestId AS RequestID, a.Rueckgabe AS Rueckgabezeitpunkt, k.KatB AS Grosshaendler, " &
                                                              "a.Kundennummer, a.Benutzer AS Name_Kunde, a.Warenkorb AS Warenkorb_Data FROM IdsAnfragen a JOIN Kataloge k ON k.LNr=a.KatalogLNr " &
                                                              "WHERE a.RequestId=@p0 AND a.Passwort=@p1 AND a.Warenkorb IS NOT NULL", RequestId, RequestPassword)
        End Function

    End Class

    ' ---------------------------------------------------------------- the shop: takes the basket of a request

    ''' <summary>Shop.ashx: nimmt das Formular der Shop-Seite (RequestId, RequestPassword, m_Artikelnummer = Menge) und legt den Warenkorb (IDS 2.0) zur Anfrage ab.</summary>
    Public Class IdsShop
        Implements IHttpHandler

        Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
            Get
                Return True
            End Get
        End Property

        Public Sub ProcessRequest(ByVal ctx As HttpContext) Implements IHttpHandler.ProcessRequest
            Dim req = ctx.Request
            Dim iID As Integer
            Integer.TryParse(req("RequestId"), iID)
            Dim dt = Speicher.Tabelle("SELECT a.*, k.KatZ, k.KatB FROM IdsAnfragen a JOIN Kataloge k ON k.LNr=a.KatalogLNr WHERE a.RequestId=@p0 AND a.Passwort=@p1", iID, req("RequestPassword"))
            ctx.Response.ContentType = "text/html"
            If dt.Rows.Count = 0 Then
                ctx.Response.StatusCode = 404
                ctx.Response.Write("<html><body>Die Anfrage ist nicht bekannt.</body></html>")
                Return
            End If
            Dim w As XNamespace = "http://www.itek.de/Shop-Anbindung/Warenkorb/"
            Dim oOrder As New XElement(w + "Order")
            For Each sFeld In req.Form.AllKeys.Where(Function(s) s IsNot Nothing AndAlso s.StartsWith("m_"))
                Dim dMenge As Decimal
                If Not Decimal.TryParse(req.Form(sFeld).Replace(",", "."), System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, dMenge) OrElse dMenge <= 0 Then Continue For
                Dim a = Speicher.Tabelle("SELECT a.*, b.BruttoPreis, b.Preiseinheit, l.Langtext FROM ARTSATZA a JOIN ARTSATZB b ON b.Schluessel=a.Schluessel LEFT JOIN LANGTEXT l ON l.LangtextNr=a.Bereich || 'T' || a.LangtextNr WHERE a.Bereich=@p0 AND a.Artikelnummer=@p1",
                                         dt.Rows(0)("KatZ"), sFeld.Substring(2))
                If a.Rows.Count = 0 Then Continue For
                Dim r = a.Rows(0)
                Dim dPreis = CDec(r("BruttoPreis")), dBasis = Math.Max(1D, CDec(r("Preiseinheit")))
                Dim sEinheit = r("Mengeneinheit").ToString()
                Select Case sEinheit.ToLowerInvariant()
                    Case "stk", "stck" : sEinheit = "PCE"
                    Case "m" : sEinheit = "MTR"
                End Select
                Dim z = Function(d As Decimal) d.ToString("0.####", System.Globalization.CultureInfo.InvariantCulture)
                oOrder.Add(New XElement(w + "OrderItem",
                    New XElement(w + "ArtNo", r("Artikelnummer")), New XElement(w + "Qty", z(dMenge)), New XElement(w + "QU", sEinheit),
                    New XElement(w + "Kurztext", (r("Kurztext1").ToString() & " " & r("Kurztext2").ToString()).Trim()), New XElement(w + "Langtext", If(IsDBNull(r("Langtext")), "", r("Langtext"))),
                    New XElement(w + "OfferPrice", z(dPreis)), New XElement(w + "NetPrice", z(Math.Round(dPreis * dMenge / dBasis, 2))),
                    New XElement(w + "PriceBasis", z(dBasis)), New XElement(w + "VAT", "19")))
            Next
            Dim iPos = oOrder.Elements().Count()
            Dim oKorb As New XElement(w + "Warenkorb",
                New XElement(w + "WarenkorbInfo", New XElement(w + "Date", Date.Now.ToString("yyyy-MM-dd")), New XElement(w + "Time", Date.Now.ToString("HH:mm:ss")),
                             New XElement(w + "RueckgabeKZ", "Warenkorbrückgabe"), New XElement(w + "Version", "2.0")), oOrder)
            Speicher.Ausfuehren("UPDATE IdsAnfragen SET Warenkorb=@p1, Rueckgabe=@p2 WHERE RequestId=@p0", iID,
                                "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & oKorb.ToString(), Date.Now)
            ctx.Response.Write("<html><head><meta charset=""utf-8""></head><body>Der Warenkorb mit " & iPos & " Position(en) wurde an " &
                               Grosshandel.Html(CStr(dt.Rows(0)("KatB"))) & " übertragen (Anfrage " & iID & "). Sie können das Fenster schließen.</body></html>")
        End Sub

    End Class

End Namespace
