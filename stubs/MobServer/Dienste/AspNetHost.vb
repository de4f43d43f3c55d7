' Stand-in for the company server: the part that lives in the ASP.NET application domain.
' The host exe (../Host) hands each HTTP request over; ASP.NET runs the .asmx services in bin/.
Imports System.Web
Imports System.Web.Hosting

Namespace Global.MobServer

    ''' <summary>Im ASP.NET-AppDomain: nimmt eine Anfrage des Hosts an und gibt die Antwort zurück.</summary>
    Public Class AspNetHost
        Inherits MarshalByRefObject

        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing ' lebt so lange wie der Host
        End Function

        Public Function Verarbeite(ByVal sVerb As String, ByVal sPfad As String, ByVal sQuery As String, ByVal sHeader() As String,
                                   ByVal bBody() As Byte, ByRef iStatus As Integer, ByRef sStatusText As String,
                                   ByRef sAntwortHeader() As String) As Byte()
            Dim wr As New MobWorkerRequest(sVerb, sPfad, sQuery, sHeader, bBody)
            HttpRuntime.ProcessRequest(wr)
            wr.Fertig.WaitOne()
            iStatus = wr.Status
            sStatusText = wr.StatusText
            sAntwortHeader = wr.AntwortHeader.ToArray()
            Return wr.Antwort.ToArray()
        End Function
    End Class

    ''' <summary>Eine Anfrage mit vorab gelesenem Body; sammelt Status, Header und Antwort.</summary>
    Public Class MobWorkerRequest
        Inherits SimpleWorkerRequest

        Private ReadOnly sVerb As String
        Private ReadOnly sPfad As String
        Private ReadOnly sHeaderListe() As String
        Private ReadOnly bBody() As Byte
        Public Status As Integer = 200
        Public StatusText As String = "OK"
        Public ReadOnly AntwortHeader As New List(Of String)
        Public ReadOnly Antwort As New IO.MemoryStream
        Public ReadOnly Fertig As New Threading.ManualResetEvent(False)

        Public Sub New(ByVal verb As String, ByVal pfad As String, ByVal query As String, ByVal header() As String, ByVal body() As Byte)
            MyBase.New(pfad.TrimStart("/"c), query, Nothing)
            sVerb = verb
            sPfad = "/" & pfad.TrimStart("/"c)
            sHeaderListe = header
            bBody = If(body, New Byte() {})
        End Sub

        ''' <summary>
        ''' SimpleWorkerRequest always reports GET. Here the verb passed in by the host is reported,
        ''' so a SOAP POST reaches the .asmx services as a POST.
        ''' </summary>
        Public Overrides Function GetHttpVerbName() As String
            Return sVerb
        End Function

        ' Der ganze Pfad ist die Datei (SimpleWorkerRequest nähme ab dem ersten "/" den Rest als PathInfo,
        ' z.B. bei oci/OCI_Request_7/Service.asmx).
        Public Overrides Function GetUriPath() As String
            Return sPfad
        End Function

        Public Overrides Function GetFilePath() As String
            Return sPfad
        End Function

        Public Overrides Function GetPathInfo() As String
            Return ""
        End Function

        Public Overrides Function GetFilePathTranslated() As String
            Return IO.Path.Combine(HttpRuntime.AppDomainAppPath, sPfad.TrimStart("/"c).Replace("/"c, IO.Path.DirectorySeparatorChar))
        End Function

        Private Function Header(ByVal sName As String) As String
            ' sHeaderListe: Name, Wert, Name, Wert ...
            For i = 0 To sHeaderListe.Length - 2 Step 2
                If String.Equals(sHeaderListe(i), sName, StringComparison.OrdinalIgnoreCase) Then Return sHeaderListe(i + 1)
            Next
            Return Nothing
        End Function

        ' Name und Port aus dem Host-Header, damit Request.Url die Adresse trägt, unter der der Client fragt.
        Public Overrides Function GetServerName() As String
            Dim sHost = If(Header("Host"), "127.0.0.1")
            Return If(sHost.Contains(":"), sHost.Substring(0, sHost.LastIndexOf(":"c)), sHost)
        End Function

        Public Overrides Function GetLocalPort() As Integer
            Dim sHost = If(Header("Host"), "")
            Dim iPort As Integer
            If sHost.Contains(":") AndAlso Integer.TryParse(sHost.Substring(sHost.LastIndexOf(":"c) + 1), iPort) Then Return iPort
            Return 80
        End Function

        Public Overrides Function GetKnownRequestHeader(ByVal index As Integer) As String
            Return Header(GetKnownRequestHeaderName(index))
        End Function

        Public Overrides Function GetUnknownRequestHeader(ByVal name As String) As String
            Return Header(name)
        End Function

        Public Overrides Function GetUnknownRequestHeaders() As String()()
            Dim l As New List(Of String())
            For i = 0 To sHeaderListe.Length - 2 Step 2
                If GetKnownRequestHeaderIndex(sHeaderListe(i)) < 0 Then l.Add(New String() {sHeaderListe(i), sHeaderListe(i + 1)})
            Next
            Return l.ToArray()
        End Function

        ''' <summary>
        ''' SimpleWorkerRequest preloads no body. Here the whole body is handed over at once, so
        ''' ReadEntityBody never has more bytes to give.
        ''' </summary>
        Public Overrides Function GetPreloadedEntityBody() As Byte()
            Return bBody
        End Function

        Public Overrides Function IsEntireEntityBodyIsPreloaded() As Boolean
            Return True
        End Function

        Public Overrides Function GetTotalEntityBodyLength() As Integer
            Return bBody.Length
        End Function

        Public Overrides Function ReadEntityBody(ByVal buffer() As Byte, ByVal size As Integer) As Integer
            Return 0
        End Function

        ''' <summary>
        ''' These response hooks are empty in SimpleWorkerRequest. Here the status and headers are
        ''' kept for Verarbeite, with headers stored as a flat list of name and value pairs.
        ''' </summary>
        Public Overrides Sub SendStatus(ByVal statusCode As Integer, ByVal statusDescription As String)
            Status = statusCode
            StatusText = statusDescription
        End Sub

        Public Overrides Sub SendKnownResponseHeader(ByVal index As Integer, ByVal value As String)
            AntwortHeader.Add(GetKnownResponseHeaderName(index))
            AntwortHeader.Add(value)
        End Sub

        Public Overrides Sub SendUnknownResponseHeader(ByVal name As String, ByVal value As String)
            AntwortHeader.Add(name)
            AntwortHeader.Add(value)
        End Sub

        Public Overrides Sub SendResponseFromMemory(ByVal data() As Byte, ByVal length As Integer)
            Antwort.Write(data, 0, length)
        End Sub

        Public Overrides Sub SendResponseFromFile(ByVal filename As String, ByVal offset As Long, ByVal length As Long)
            Using fs = IO.File.OpenRead(filename)
                If length < 0 Then length = fs.Length - offset
                Dim b(CInt(length) - 1) As Byte
                fs.Seek(offset, IO.SeekOrigin.Begin)
                fs.Read(b, 0, b.Length)
                Antwort.Write(b, 0, b.Length)
            End Using
        End Sub

        Public Overrides Sub FlushResponse(ByVal finalFlush As Boolean)
        End Sub

        ''' <summary>
        ''' EndOfRequest is empty in SimpleWorkerRequest. Here it releases the wait in Verarbeite,
        ''' so Verarbeite reads the collected answer only after ASP.NET has ended the request.
        ''' </summary>
        Public Overrides Sub EndOfRequest()
            Fertig.Set()
        End Sub
    End Class

End Namespace
