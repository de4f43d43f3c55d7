' Stand-in for the company server: the pinboard service behind part 003's proxy de.velvoro.bubo.BuBoService
' (BuBoService.asmx): boards and who subscribes to them, from the store.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description
Imports ALVEDOR.MOB.melriTix.de.velvoro.bubo

Namespace Global.MobServer

    <WebService([Namespace]:="http://www.service-host.example/BuBoService"),
     WebServiceBinding(Name:="BuBoServiceSoap", [Namespace]:="http://www.service-host.example/BuBoService")>
    Public Class BuBoService
        Inherits WebService

        Private sFirma As String
        Private sKZ As String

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
            sFirma = CStr(dt.Rows(0)("FirmenId"))
            sKZ = CStr(dt.Rows(0)("UserID"))
            oStateInfo.state = True
            oStateInfo.Message = ""
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/getBuboByGuid", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function getBuboByGuid(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oGuid As System.Guid) As BuBo
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim b = Speicher.LadeEins(Of BuBo)("SELECT * FROM BuBos WHERE ID=@p0", oGuid)
            If b Is Nothing Then
                oStateInfo.state = False
                oStateInfo.Message = "Die Pinnwand ist nicht bekannt."
            End If
            Return b
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/getBuboByVorgang", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function getBuboByVorgang(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String) As BuBo
            If Not Angemeldet(AuthCred, oStateInfo) Then Return Nothing
            Dim b = Speicher.LadeEins(Of BuBo)("SELECT * FROM BuBos WHERE Firmen_ID=@p0 AND VorgangsArt=@p1 AND VorgangsNr=@p2", sFirma, iVorgangsArt, sVorgangsNr)
            If b Is Nothing Then
                oStateInfo.state = False
                oStateInfo.Message = "Für den Vorgang gibt es keine Pinnwand."
            End If
            Return b
        End Function

        ''' <summary>Die letzten iAnzahlLetzte Einträge der Pinnwand bis dDtEintraegeBis, die neuesten zuerst.</summary>
        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/getBuboEintraege", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function getBuboEintraege(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal BuBoId As System.Guid, ByVal iAnzahlLetzte As Integer, ByVal dDtEintraegeBis As Date) As BuBoEintrag()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New BuBoEintrag() {}
            Return Speicher.Lade(Of BuBoEintrag)("SELECT * FROM BuBoEintraege WHERE fk_BuBoID=@p0 AND ErstelltAm<=@p1 ORDER BY ErstelltAm DESC LIMIT @p2",
                                                 BuBoId, dDtEintraegeBis, If(iAnzahlLetzte > 0, iAnzahlLetzte, 500))
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/insertBuBo", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function insertBuBo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oBuBo As BuBo) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            If oBuBo Is Nothing Then
                oStateInfo.state = False
                oStateInfo.Message = "Keine Pinnwand übergeben."
                Return False
            End If
            ' je Vorgang eine Pinnwand: gibt es sie schon, gilt die vorhandene
            Dim vorhanden = If(String.IsNullOrEmpty(oBuBo.VorgangsNr), Nothing,
                               Speicher.LadeEins(Of BuBo)("SELECT * FROM BuBos WHERE Firmen_ID=@p0 AND VorgangsArt=@p1 AND VorgangsNr=@p2", sFirma, oBuBo.VorgangsArt, oBuBo.VorgangsNr))
            If vorhanden IsNot Nothing Then
                oBuBo = vorhanden
                Return True
            End If
            If oBuBo.ID = Guid.Empty Then oBuBo.ID = Guid.NewGuid()
            oBuBo.Firmen_ID = sFirma
            oBuBo.ErstelltAm = Date.Now
            oBuBo.ErstelltVon = AuthCred.Username
            If String.IsNullOrEmpty(oBuBo.ErstelltVonKZ) Then oBuBo.ErstelltVonKZ = sKZ
            Speicher.Einfuegen("BuBos", oBuBo)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/insertBuBoEintragTextnachricht", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function insertBuBoEintragTextnachricht(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oBuBoEintrag As BuBoEintrag) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Dim e = oBuBoEintrag
            Dim vFirma = If(e Is Nothing, Nothing, Speicher.Wert("SELECT Firmen_ID FROM BuBos WHERE ID=@p0", e.fk_BuBoID))
            If vFirma Is Nothing OrElse String.IsNullOrEmpty(e.NachrichtenText) Then
                oStateInfo.state = False
                oStateInfo.Message = If(vFirma Is Nothing, "Die Pinnwand ist nicht bekannt.", "Die Nachricht ist leer.")
                Return False
            End If
            If e.ID = Guid.Empty Then e.ID = Guid.NewGuid()
            e.Firmen_ID = CStr(vFirma)
            e.Type = 0 ' Textnachricht
            e.ErstelltAm = Date.Now
            e.ErstelltVon = AuthCred.Username
            If String.IsNullOrEmpty(e.ErstelltVonKZ) Then e.ErstelltVonKZ = sKZ
            Speicher.Einfuegen("BuBoEintraege", e)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/getBuboUserAbosByBuBo", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function getBuboUserAbosByBuBo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal BuBoId As System.Guid) As BuBoUserAboAktiv()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New BuBoUserAboAktiv() {}
            Return Speicher.Lade(Of BuBoUserAboAktiv)("SELECT * FROM BuBoUserAbos WHERE fk_BuBoID=@p0 ORDER BY ErstelltAm", BuBoId)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/getBuboUserAbosByUser", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function getBuboUserAbosByUser(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sUserName As String) As BuBoUserAboAktiv()
            If Not Angemeldet(AuthCred, oStateInfo) Then Return New BuBoUserAboAktiv() {}
            Return Speicher.Lade(Of BuBoUserAboAktiv)("SELECT * FROM BuBoUserAbos WHERE UserName=@p0 ORDER BY ErstelltAm", sUserName)
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/insertBuBoUserAbo", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function insertBuBoUserAbo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oBuboUserAboAktiv As BuBoUserAboAktiv) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Dim a = oBuboUserAboAktiv
            If a Is Nothing OrElse Speicher.Wert("SELECT ID FROM BuBos WHERE ID=@p0", a.fk_BuBoID) Is Nothing Then
                oStateInfo.state = False
                oStateInfo.Message = "Die Pinnwand ist nicht bekannt."
                Return False
            End If
            Dim vDa = Speicher.Wert("SELECT ID FROM BuBoUserAbos WHERE fk_BuBoID=@p0 AND UserName=@p1", a.fk_BuBoID, a.UserName)
            If vDa IsNot Nothing Then
                a.ID = New Guid(CStr(vDa)) ' schon abonniert
                Return True
            End If
            If a.ID = Guid.Empty Then a.ID = Guid.NewGuid()
            a.Firmen_ID = sFirma
            a.ErstelltAm = Date.Now
            a.ErstelltVon = AuthCred.Username
            Speicher.Einfuegen("BuBoUserAbos", a)
            Return True
        End Function

        <WebMethod(), SoapDocumentMethod("http://www.service-host.example/BuBoService/deleteBuBoUserAbo", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function deleteBuBoUserAbo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal UserAboGuid As System.Guid) As Boolean
            If Not Angemeldet(AuthCred, oStateInfo) Then Return False
            Return Speicher.Ausfuehren("DELETE FROM BuBoUserAbos WHERE ID=@p0", UserAboGuid) > 0
        End Function

    End Class

End Namespace
