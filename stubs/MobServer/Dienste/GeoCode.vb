' Stand-in for the map server behind part 020's proxy de.alvedor_online.webservice.GeoCode (GeoCode.asmx):
' an address becomes the point the store holds for it (Adressen.Latitude/Longitude), and the map page
' shows that point with the store's addresses around it.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description
Imports System.Xml.Serialization

Namespace Global.MobServer

    <XmlType([Namespace]:="http://webservice.alvedor-online.de/")>
    Public Class GeoCodeAddress
        Public Property Strasse As String
        Public Property PLZ As String
        Public Property Ort As String
        Public Property Country As String
        Public Property AdrNrGes As String
        Public Property Name As String
        Public Property Betreff As String
    End Class

    <XmlType([Namespace]:="http://webservice.alvedor-online.de/")>
    Public Class GeoCodeLocation
        Public Property Address As GeoCodeAddress
        Public Property Point As GeoCodePoint
    End Class

    <XmlType([Namespace]:="http://webservice.alvedor-online.de/")>
    Public Class GeoCodePoint
        Public Property Latitude As Double
        Public Property LatitudeDegrees As Integer
        Public Property LatitudeMinutes As Integer
        Public Property LatitudeSeconds As Double
        Public Property Longitude As Double
        Public Property LongitudeDegrees As Integer
        Public Property LongitudeMinutes As Integer
        Public Property LongitudeSeconds As Double

        ''' <summary>Der Punkt mit Grad, Minuten und Sekunden zu den Dezimalgraden.</summary>
        Public Shared Function Aus(ByVal dLat As Double, ByVal dLon As Double) As GeoCodePoint
            Dim p As New GeoCodePoint With {.Latitude = dLat, .Longitude = dLon}
            Teile(dLat, p.LatitudeDegrees, p.LatitudeMinutes, p.LatitudeSeconds)
            Teile(dLon, p.LongitudeDegrees, p.LongitudeMinutes, p.LongitudeSeconds)
            Return p
        End Function

        Private Shared Sub Teile(ByVal d As Double, ByRef g As Integer, ByRef m As Integer, ByRef s As Double)
            g = CInt(Math.Truncate(d))
            Dim r = Math.Round(Math.Abs(d - g) * 60, 9)
            m = CInt(Math.Truncate(r))
            s = Math.Round((r - m) * 60, 2)
        End Sub
    End Class

    <WebService([Namespace]:="http://webservice.alvedor-online.de/"),
     WebServiceBinding(Name:="GeoCodeSoap", [Namespace]:="http://webservice.alvedor-online.de/")>
    Public Class GeoCode
        Inherits WebService

        ''' <summary>Die Adresse des Speichers: nach AdrNrGes, sonst nach Straße und PLZ oder Ort; mit ihrem Punkt.</summary>
        <WebMethod(), SoapDocumentMethod("http://webservice.alvedor-online.de/GeoCodeAddress", RequestNamespace:="http://webservice.alvedor-online.de/", ResponseNamespace:="http://webservice.alvedor-online.de/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GeoCodeAddress(ByVal oAddress As GeoCodeAddress, ByVal sParam As String, ByRef sMessage As String) As GeoCodePoint
            sMessage = ""
            If oAddress Is Nothing Then sMessage = "Keine Adresse übergeben." : Return Nothing
            Dim dt = Speicher.Tabelle("SELECT Latitude, Longitude FROM Adressen WHERE (AdrNrGes=@p0 OR (lower(Strasse)=lower(@p1) AND (PLZ=@p2 OR lower(Ort)=lower(@p3)))) " &
                                      "AND Latitude IS NOT NULL AND Longitude IS NOT NULL ORDER BY AdrNrGes=@p0 DESC LIMIT 1",
                                      If(oAddress.AdrNrGes, ""), If(oAddress.Strasse, "").Trim(), If(oAddress.PLZ, "").Trim(), If(oAddress.Ort, "").Trim())
            If dt.Rows.Count = 0 Then
                sMessage = "Zu " & String.Join(", ", {oAddress.Strasse, (oAddress.PLZ & " " & oAddress.Ort).Trim()}.Where(Function(s) Not String.IsNullOrEmpty(s))) & " ist kein Ort bekannt."
                Return Nothing
            End If
            Return GeoCodePoint.Aus(CDbl(dt.Rows(0)("Latitude")), CDbl(dt.Rows(0)("Longitude")))
        End Function

        ''' <summary>Die Kartenseite: der Punkt der Adresse und die Adressen des Speichers im Umkreis von 50 km, nach Entfernung.</summary>
        <WebMethod(), SoapDocumentMethod("http://webservice.alvedor-online.de/openAddressInMap", RequestNamespace:="http://webservice.alvedor-online.de/", ResponseNamespace:="http://webservice.alvedor-online.de/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function openAddressInMap(ByVal oLocation As GeoCodeLocation, ByRef sHTMLCode As String, ByVal sParam As String, ByRef sMessage As String) As Boolean
            sMessage = ""
            sHTMLCode = ""
            If oLocation Is Nothing OrElse oLocation.Point Is Nothing Then sMessage = "Kein Ort übergeben." : Return False
            Dim p = GeoCodePoint.Aus(oLocation.Point.Latitude, oLocation.Point.Longitude)
            Dim a = If(oLocation.Address, New GeoCodeAddress)
            Dim km = Function(r As DataRow) 6371 * Math.Acos(Math.Min(1, Math.Sin(p.Latitude * Math.PI / 180) * Math.Sin(CDbl(r("Latitude")) * Math.PI / 180) +
                                                                    Math.Cos(p.Latitude * Math.PI / 180) * Math.Cos(CDbl(r("Latitude")) * Math.PI / 180) *
                                                                    Math.Cos((CDbl(r("Longitude")) - p.Longitude) * Math.PI / 180)))
            Dim lNah = Speicher.Tabelle("SELECT AdrNrGes, Name, Vorname, Strasse, PLZ, Ort, Latitude, Longitude FROM Adressen WHERE Latitude IS NOT NULL AND Longitude IS NOT NULL").Rows.Cast(Of DataRow)().
                Select(Function(r) New With {.r = r, .km = km(r)}).Where(Function(x) x.km <= 50 AndAlso CStr(x.r("AdrNrGes")) <> If(a.AdrNrGes, "")).OrderBy(Function(x) x.km)
            Dim h = Function(s As String) Grosshandel.Html(s)
            Dim g = Function(i As Integer, m As Integer, s As Double) i & "° " & m & "' " & s.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & """"
            Dim sb As New Text.StringBuilder
            sb.Append("<html><head><meta charset=""utf-8""><title>Karte</title></head><body><h2>").Append(h(If(a.Name, ""))).Append("</h2><p>")
            sb.Append(h(If(a.Strasse, ""))).Append("<br>").Append(h((a.PLZ & " " & a.Ort).Trim())).Append(If(String.IsNullOrEmpty(a.Country), "", "<br>" & h(a.Country))).Append("</p>")
            sb.Append("<p>Breite ").Append(p.Latitude.ToString("0.000000", Globalization.CultureInfo.InvariantCulture)).Append(" (").Append(g(p.LatitudeDegrees, p.LatitudeMinutes, p.LatitudeSeconds))
            sb.Append("), Länge ").Append(p.Longitude.ToString("0.000000", Globalization.CultureInfo.InvariantCulture)).Append(" (").Append(g(p.LongitudeDegrees, p.LongitudeMinutes, p.LongitudeSeconds)).Append(")</p>")
            sb.Append("<h3>In der Nähe</h3><table border=""1""><tr><th>Adresse</th><th>Name</th><th>Anschrift</th><th>km</th></tr>")
            For Each x In lNah
                sb.Append("<tr><td>").Append(h(x.r("AdrNrGes").ToString())).Append("</td><td>").Append(h((x.r("Vorname").ToString() & " " & x.r("Name").ToString()).Trim()))
                sb.Append("</td><td>").Append(h(x.r("Strasse").ToString() & ", " & x.r("PLZ").ToString() & " " & x.r("Ort").ToString()))
                sb.Append("</td><td>").Append(x.km.ToString("0.0", Globalization.CultureInfo.InvariantCulture)).Append("</td></tr>")
            Next
            sb.Append("</table></body></html>")
            sHTMLCode = sb.ToString()
            Return True
        End Function

    End Class

End Namespace
