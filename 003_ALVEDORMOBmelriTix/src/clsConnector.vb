' Wraps the web service clients for the main system, for a local LAN data service and for one
' further service. The constructor fills their credentials from clsSettings, forces TLS 1.2 and
' chooses the main service URL, so it must run before any call. The test and query methods reuse
' objService and objAuth and set a timeout for each call. They report failures with message boxes
' instead of throwing. getArtKatalogPfadDetailsByPfad only parses its string argument.
Imports System.Data.SqlClient
Imports System.IO.Ports

Public Class clsConnector
    ' Öffentliche Feldvariablen
    Public objSettings As clsSettings
    Public objService As New de.velvoro.mob.MobService2
    Public objAuth As New de.velvoro.mob.MobCredentials
    Public objServiceLocalData As New de.velvoro.localservice.Service
    Public objServiceBuBo As New de.velvoro.bubo.BuBoService
    Public objAuthBuBo As New de.velvoro.bubo.MobCredentials


    ' Methoden
    Public Sub New(ByRef myObjSettings As clsSettings)
        MyBase.New()
        objSettings = myObjSettings
        objAuth.Username = objSettings.Benutzername
        ' The encrypted password from the settings is turned into clear text through clsFunctions
        ' and placed in the request credentials.
        objAuth.Password = clsFunctions.getPasswortClearText(objSettings.PasswortCrypt, objSettings)
        objAuth.Keyphrase = "YOUR_MOB_KEYPHRASE"
        objAuth.DeviceId = objSettings.DeviceID

        ' This is a static setting, so it applies to all later connections in the application, not
        ' only to this instance.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

        ' When the override is on and the client rejects the configured URL, the user sees a
        ' warning and a local address is used instead. When the override is off, the fixed cloud
        ' address is used.
        If objSettings.OverrideDefaultMobServiceURI = True Then ' Defaulteinstellung überschreiben?
            Try
                objService.Url = objSettings.MobServiceURI
            Catch ex As Exception
                MessageBox.Show("Die URL " & objSettings.MobServiceURI & " aus Ihren Einstellungen ist keine gültige URL. Der Aufbau von Verbindungen zum Hauptsystem ist somit nicht möglich.", "Ungültige URL", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                objService.Url = "http://localhost/Service.asmx"
            End Try
        Else
            ' Allgemeine Cloud-Lösung
            objService.Url = "https://www.mobservice.example/MobService2.asmx"

        End If

        objAuthBuBo.Username = objSettings.Benutzername
        objAuthBuBo.Password = clsFunctions.getPasswortClearText(objSettings.PasswortCrypt, objSettings)
        objAuthBuBo.Keyphrase = "YOUR_BUBO_KEYPHRASE"
        objAuthBuBo.DeviceId = objSettings.DeviceID

    End Sub

    ''' <summary>
    ''' Uses the version call as a connectivity check, and sMessage is only overwritten when the
    ''' service returns a message. If the call throws and UseIEDFUESettings is 1, a browser control
    ''' is loaded and given five seconds before one retry, so that system network settings can take
    ''' effect. If that setting is off, or the retry also fails, an error is shown and the method
    ''' returns False. Otherwise the result is the state flag, which starts as True, so only the
    ''' service can set it to False.
    ''' </summary>
    Public Function testZugriff(ByRef sMessage As String) As Boolean
        Dim objState As New de.velvoro.mob.MobStateInfo
        objState.Message = ""
        objState.state = True
        Try
            objService.Timeout = 15000
            objService.DataServiceVersion(objAuth, objState)
            If Not objState.Message Is Nothing Then
                sMessage = objState.Message
            End If
        Catch ex As Exception

            Try
                ' Noch mal versuchen:
                If objSettings.UseIEDFUESettings = 1 Then
                    'Wenn IE-Netzwerkeinstellungen gewählt sind, werden sie vor dem erneuten Versuch geladen.
                    Using ctrlIE As New ctrlIE
                        ctrlIE.WebBrowser1.Navigate("https://www.mobservice.example")
                        Application.DoEvents()
                        ' This blocks the UI thread. The DoEvents calls around it process pending
                        ' window messages so the navigation can run.
                        System.Threading.Thread.Sleep(5000)
                        Application.DoEvents()
                    End Using


                    objService.Timeout = 15000
                    objService.DataServiceVersion(objAuth, objState)
                    If Not objState.Message Is Nothing Then
                        sMessage = objState.Message
                    End If

                Else
                    MessageBox.Show("Fehler beim Zugriff auf den Webservice." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Meldung: " & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Int. Meldung: " & objState.Message, "Kein Zugriff auf Webservice", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return False
                End If

            Catch ex2 As Exception
                MessageBox.Show("Fehler beim Zugriff auf den Webservice über DFÜ." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Meldung: " & Chr(13) & Chr(10) & ex2.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Int. Meldung: " & objState.Message, "Kein Zugriff auf Webservice", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return False
            End Try

        End Try
        Return objState.state

    End Function


    ''' <summary>
    ''' The address is assigned on every call and stays on objServiceLocalData afterwards. An empty
    ''' reply counts as failure. Exceptions, including a rejected address, show an error and return
    ''' False.
    ''' </summary>
    Public Function testZugriffLocalDataservice(ByVal dataservice_Adress As String) As Boolean
        Dim bReturn As Boolean = True
        Try
            objServiceLocalData.Url = dataservice_Adress
            Dim strResult As String = ""
            objServiceLocalData.Timeout = 20000
            strResult = objServiceLocalData.TestServiceConnection()
            If strResult = "" Then
                bReturn = False
            End If
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf den lokalen LAN-Webservice." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Meldung: " & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10), "Kein Zugriff auf lokalen LAN-Webservice", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
        Return bReturn

    End Function

    ''' <summary>
    ''' On failure the same error text is both shown and returned. Callers therefore always get a
    ''' string and can only tell an error from a result by its content.
    ''' </summary>
    Public Function checkVerbindungstest() As String
        Dim objState As New de.velvoro.mob.MobStateInfo
        objState.Message = ""
        objState.state = True
        Dim sResult As String = ""
        Try
            objService.Timeout = 25000
            sResult = objService.CheckVerbindungstest(objAuth, objState)
        Catch ex As Exception

            MessageBox.Show("Fehler beim Zugriff auf den Webservice." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Meldung: " & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Int. Meldung: " & objState.Message, "Kein Zugriff auf Webservice", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return "Fehler beim Zugriff auf den Webservice." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Meldung: " & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Int. Meldung: " & objState.Message
        End Try

        Return sResult


    End Function

    ''' <summary>
    ''' Splits the path at '|': position 1 is the SQL server, 2 the database, 4 the user and 5 the
    ''' password, while positions 0 and 3 are skipped. For example, "N|srv|db||usr|pw" fills all
    ''' four outputs. Missing positions leave their ByRef arguments unchanged, extra positions are
    ''' ignored, and the result is always True.
    ''' </summary>
    Public Function getArtKatalogPfadDetailsByPfad(ByVal sPfad As String, ByRef sSQLServer As String, ByRef sSQLDB As String, ByRef sSQLUser As String, ByRef sSQLPW As String) As Boolean
        Dim bResult As Boolean = True
        ' sPfad zerteilen
        Dim sTmp() As String
        sTmp = sPfad.Split(Chr(124))
        Dim i As Integer = 0
        For Each sSegment In sTmp
            Select Case i
                Case 0 ' --> Netzwerkname
                Case 1 ' --> SQLServer
                    sSQLServer = sSegment
                Case 2 ' --> DB
                    sSQLDB = sSegment
                Case 3 ' --> Leer
                Case 4 ' --> SQLUser
                    sSQLUser = sSegment
                Case 5 ' --> SQLPW
                    sSQLPW = sSegment
            End Select
            i = i + 1
        Next
        Return bResult
    End Function


End Class
