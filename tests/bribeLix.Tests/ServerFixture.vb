Imports System.Net
Imports ALVEDOR.MOB.melriTix

' Tests against the company-server stand-in (stubs/MobServer) share this collection: one server for the
' run, its tests one after another. Use: <Collection("MobServer")> on the class, ServerFixture in its
' constructor.
<CollectionDefinition("MobServer")>
Public Class MobServerCollection
    Implements ICollectionFixture(Of ServerFixture)
End Class

''' <summary>
''' Lays out the stand-in's site as stubs/MobServer/start.sh does (the build made the host through the
''' test project's ProjectReference), starts "mono MobServerHost.exe port site" on a free port of
''' 127.0.0.1 with a fresh store, waits until it answers and stops it at the end.
''' </summary>
Public Class ServerFixture
    Implements IDisposable

    ''' <summary>"http://127.0.0.1:port/"; the services are MobService2.asmx, BuBoService.asmx, Service.asmx.</summary>
    Public ReadOnly BaseUrl As String

    Private ReadOnly sSite As String
    Private ReadOnly oProzess As Process
    Private ReadOnly sbAusgabe As New Text.StringBuilder

    Public Sub New()
        Dim sSep As Char = IO.Path.DirectorySeparatorChar
        Dim sBasis As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(sSep)
        Dim sKonfig As String = IO.Path.GetFileName(sBasis) ' Debug/Release, wie das Testprojekt
        Dim sStub As String = sBasis
        While Not IO.Directory.Exists(IO.Path.Combine(sStub, "stubs", "MobServer", "site"))
            sStub = IO.Path.GetDirectoryName(sStub)
            If sStub Is Nothing Then Throw New InvalidOperationException("stubs/MobServer nicht gefunden über " & sBasis)
        End While
        sStub = IO.Path.Combine(sStub, "stubs", "MobServer")
        Dim sAus As String = IO.Path.Combine(sStub, "Host", "bin", sKonfig)

        sSite = IO.Path.Combine(IO.Path.GetTempPath(), "MobServerTest_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(sSite, "bin"))
        IO.Directory.CreateDirectory(IO.Path.Combine(sSite, "App_Data"))
        Dim sSiteQuelle As String = IO.Path.Combine(sStub, "site")
        For Each sDatei As String In IO.Directory.GetFiles(sSiteQuelle, "*", IO.SearchOption.AllDirectories)
            Dim sZiel As String = IO.Path.Combine(sSite, sDatei.Substring(sSiteQuelle.Length + 1))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sZiel))
            IO.File.Copy(sDatei, sZiel)
        Next
        IO.File.Copy(IO.Path.Combine(sAus, "MobServer.dll"), IO.Path.Combine(sSite, "bin", "MobServer.dll"))
        For Each sDatei As String In {"schema.sql", "seed.sql"}
            IO.File.Copy(IO.Path.Combine(sStub, "sql", sDatei), IO.Path.Combine(sSite, "App_Data", sDatei))
        Next

        Dim iPort As Integer
        Dim oFrei As New Sockets.TcpListener(IPAddress.Loopback, 0)
        oFrei.Start()
        iPort = CType(oFrei.LocalEndpoint, IPEndPoint).Port
        oFrei.Stop()
        BaseUrl = "http://127.0.0.1:" & iPort & "/"

        Dim psi As New ProcessStartInfo("mono", """" & IO.Path.Combine(sAus, "MobServerHost.exe") & """ " & iPort & " """ & sSite & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        oProzess = Process.Start(psi)
        AddHandler oProzess.OutputDataReceived, AddressOf Mitschreiben
        AddHandler oProzess.ErrorDataReceived, AddressOf Mitschreiben
        oProzess.BeginOutputReadLine()
        oProzess.BeginErrorReadLine()
        ' endet der Testlauf ohne Dispose (abgebrochen), beendet dieser Wächter den Server
        Process.Start(New ProcessStartInfo("/bin/sh", "-c ""while kill -0 " & Process.GetCurrentProcess().Id & " 2>/dev/null; do sleep 2; done; kill " & oProzess.Id & """") With {.UseShellExecute = False})

        ' bereit, sobald MobService2.asmx antwortet (die erste Anfrage übersetzt die Site)
        Dim dtEnde As DateTime = DateTime.Now.AddSeconds(90)
        Do
            If oProzess.HasExited Then Throw New InvalidOperationException("MobServer beendet: " & Ausgabe())
            Try
                Dim req = CType(WebRequest.Create(BaseUrl & "MobService2.asmx"), HttpWebRequest)
                req.Timeout = 30000
                Using res = CType(req.GetResponse(), HttpWebResponse)
                    If res.StatusCode = HttpStatusCode.OK Then Exit Do
                End Using
            Catch ex As WebException
                If DateTime.Now > dtEnde Then
                    Dispose()
                    Throw New TimeoutException("MobServer antwortet nicht: " & ex.Message & " " & Ausgabe())
                End If
                Threading.Thread.Sleep(200)
            End Try
        Loop
    End Sub

    ''' <summary>Der Speicher des Servers wie neu (schema.sql + seed.sql): er wird bei der nächsten Anfrage neu angelegt.</summary>
    Public Sub NeuerSpeicher()
        IO.File.Delete(IO.Path.Combine(sSite, "App_Data", "MobServer.db"))
    End Sub

    ''' <summary>Ändert den Speicher des Servers, wie die Zentrale es täte (Werte als @p0, @p1, ...).</summary>
    Public Sub Aendere(ByVal sSql As String, ParamArray args() As Object)
        Using oCon As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(sSite, "App_Data", "MobServer.db") & ";Version=3"), oCmd As New Mono.Data.Sqlite.SqliteCommand(sSql, oCon)
            For i As Integer = 0 To args.Length - 1
                oCmd.Parameters.AddWithValue("@p" & i, args(i))
            Next
            oCon.Open()
            oCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Einstellungen eines Geräts, dessen Serveradressen auf diesen Server zeigen; das Passwort verschlüsselt wie gespeichert.</summary>
    Public Function Einstellungen(ByVal sBenutzer As String, ByVal sPasswort As String) As clsSettings
        Dim o As New clsSettings With {.Benutzername = sBenutzer, .DeviceID = "TESTGERAET-" & sBenutzer, .OverrideDefaultMobServiceURI = True,
            .MobServiceURI = BaseUrl & "MobService2.asmx", .LANDataserviceURI = BaseUrl & "Service.asmx"}
        clsFunctions.setPasswortClearText(sPasswort, o)
        Return o
    End Function

    ''' <summary>Ein clsConnector über Einstellungen(sBenutzer, sPasswort); auch der LAN-Dienst und BuBo zeigen auf diesen Server.</summary>
    Public Function Connector(ByVal sBenutzer As String, ByVal sPasswort As String) As clsConnector
        Dim o As New clsConnector(Einstellungen(sBenutzer, sPasswort))
        o.objServiceLocalData.Url = BaseUrl & "Service.asmx"
        o.objServiceBuBo.Url = BaseUrl & "BuBoService.asmx"
        Return o
    End Function

    Private Sub Mitschreiben(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        SyncLock sbAusgabe
            If e.Data IsNot Nothing Then sbAusgabe.AppendLine(e.Data)
        End SyncLock
    End Sub

    Private Function Ausgabe() As String
        SyncLock sbAusgabe
            Return sbAusgabe.ToString()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not oProzess.HasExited Then
                oProzess.Kill()
                oProzess.WaitForExit(10000)
            End If
        Catch ex As InvalidOperationException
        End Try
        Try
            IO.Directory.Delete(sSite, True)
        Catch ex As IO.IOException
        End Try
    End Sub

End Class
