' Stand-in for the company server: the host. Listens with HttpListener on 127.0.0.1 and hands each
' request to ASP.NET in this process (ApplicationHost + SimpleWorkerRequest), which runs the .asmx
' services from the site folder's bin/.
' Aufruf: mono MobServerHost.exe [Port] [Site-Ordner]   (Vorgabe: 8095, ./site neben der exe)
Imports System.Net
Imports System.Web.Hosting

Module Programm

    Private oHost As AspNetHost
    Private sSite As String

    Sub Main(ByVal args() As String)
        Dim iPort As Integer = 8095
        If args.Length > 0 Then iPort = CInt(args(0))
        sSite = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "site")
        If args.Length > 1 Then sSite = args(1)
        sSite = IO.Path.GetFullPath(sSite)

        oHost = CType(ApplicationHost.CreateApplicationHost(GetType(AspNetHost), "/", sSite), AspNetHost)

        Dim oListener As New HttpListener
        oListener.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
        oListener.Start()
        Console.WriteLine("MobServer hört auf http://127.0.0.1:" & iPort & "/ (Site " & sSite & ")")
        Do
            Dim ctx = oListener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Beantworte(ctx))
        Loop
    End Sub

    Private Sub Beantworte(ByVal ctx As HttpListenerContext)
        Try
            Dim req = ctx.Request
            Dim ms As New IO.MemoryStream
            req.InputStream.CopyTo(ms)
            Dim lHeader As New List(Of String)
            For Each sName As String In req.Headers.AllKeys
                lHeader.Add(sName)
                lHeader.Add(req.Headers(sName))
            Next
            Dim iStatus As Integer, sStatusText As String = Nothing, sAntwortHeader() As String = Nothing
            Dim sQuery = req.Url.Query.TrimStart("?"c)
            ' ein Dienst ohne Endung (services/AnwenderIndividuelleAuskuenfte) ist die .asmx gleichen Namens
            Dim sPfad = req.Url.AbsolutePath
            If IO.Path.GetExtension(sPfad) = "" AndAlso IO.File.Exists(IO.Path.Combine(sSite, sPfad.Trim("/"c) & ".asmx")) Then sPfad &= ".asmx"
            Dim bAntwort = oHost.Verarbeite(req.HttpMethod, sPfad, sQuery, lHeader.ToArray(), ms.ToArray(), iStatus, sStatusText, sAntwortHeader)
            Dim res = ctx.Response
            res.StatusCode = iStatus
            For i = 0 To sAntwortHeader.Length - 2 Step 2
                Select Case sAntwortHeader(i).ToLowerInvariant()
                    Case "content-type" : res.ContentType = sAntwortHeader(i + 1)
                    Case "content-length", "transfer-encoding", "connection", "server", "date", "keep-alive"
                    Case Else : res.AddHeader(sAntwortHeader(i), sAntwortHeader(i + 1))
                End Select
            Next
            res.ContentLength64 = bAntwort.Length
            res.OutputStream.Write(bAntwort, 0, bAntwort.Length)
            res.Close()
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
            Try
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            Catch
            End Try
        End Try
    End Sub

End Module
