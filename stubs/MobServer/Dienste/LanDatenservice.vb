' Stand-in for the company server: the LAN data service behind part 003's proxy de.velvoro.localservice.Service
' (Service.asmx): connection test and read-only SQL against the store.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description

Namespace Global.MobServer

    <WebService([Namespace]:="http://dataservice.alvedor-webportal.de/"),
     WebServiceBinding(Name:="ServiceSoap", [Namespace]:="http://dataservice.alvedor-webportal.de/")>
    Public Class LanDatenservice
        Inherits WebService

        <WebMethod(), SoapDocumentMethod("http://dataservice.alvedor-webportal.de/TestServiceConnection", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function TestServiceConnection() As String
            Return "LAN-Datenservice bereit, " & CInt(Speicher.Wert("SELECT COUNT(*) FROM Kataloge")) & " Kataloge, Serverzeit " & Date.Now.ToString("dd.MM.yyyy HH:mm:ss")
        End Function

        <WebMethod(), SoapDocumentMethod("http://dataservice.alvedor-webportal.de/QuerySelectForDataSet", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function QuerySelectForDataSet(ByVal query As String, ByRef Success As Boolean, ByRef Message As String, ByVal sParam As String) As System.Data.DataSet
            Dim ds = MobService2.Abfrage(query, Message)
            Success = ds IsNot Nothing
            Return ds
        End Function

        <WebMethod(), SoapDocumentMethod("http://dataservice.alvedor-webportal.de/QueryDBSelectForDataSet", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function QueryDBSelectForDataSet(ByVal query As String, ByRef Success As Boolean, ByRef Message As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String) As System.Data.DataSet
            Return QuerySelectForDataSet(query, Success, Message, sParam)
        End Function

    End Class

End Namespace
