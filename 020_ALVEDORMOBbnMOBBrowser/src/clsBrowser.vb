Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Opens pages of an online portal inside a browser form, either as a classic web page reached
''' through an auto-login URL or through a web-app URL, chosen by the target screen and the online
''' module setting. Callers first hand over settings and connector through init or
''' initAndGetFormHandle. Then a navigate overload drives the embedded form, or openAndNavigateModal
''' creates a form if needed and shows it as a dialog. The two URL builders read the shared
''' settings. The web-app builder also asks the connector's service for the account's app short name
''' and load-balancer address. Dispose closes the form and clears it so a later modal call builds a
''' fresh one.
''' </summary>
Public Class clsBrowser
    Implements intMOB


    ''' <summary>
    ''' Screen codes run from 0 to 16, and the two aliases at the end reuse existing values. The
    ''' numeric suffix in a name does not always match the portal prefix that getURLByLoginTarget
    ''' sends, so check the Select there rather than the name.
    ''' </summary>
    Enum elogintarget
        Adressverwaltung_Uebersicht_03 = 0
        Terminverwaltung_Benutzerkalender_04 = 1
        Aktivitaetenverwaltung_Vorlage_05 = 2
        Wartung_Uebersicht_06 = 3
        Projekt_Uebersicht_07 = 4
        Regie_Uebersicht_08 = 5
        Archiv_Uebersicht_11 = 6
        Bestellungen_Uebersicht_12 = 7
        Adresse_Detail_03 = 8
        Wartung_Anlage_Detail_05 = 9
        Wartung_Auftrag_Detail_05 = 10
        Projekt_Detail_07 = 11
        Regie_Detail_08 = 12
        Archiv_ZuVorgang_11 = 13
        Bestellungen_ZuVorgang_11 = 14
        Bestellung_Detail_11 = 15
        Aktivitaetenverwaltung_ZuVorgang_12 = 16
        ' Namen der Aufrufer: Bestellung zur Bestellnummer, Online-Ansicht zu "ART|Nr" (Vorgang, Montageauftrag, Adresse, Anlage)
        ALVEDORSearchBestellungOrderReadByOrderReadFilial = Bestellung_Detail_11 : Waelogintarget_WAUFTRAG = Archiv_ZuVorgang_11
    End Enum


    ''' <summary>
    ''' Set only by init. Every URL builder and navigate(LoginTarget) read it outside any Try, so
    ''' init must run before them or they fail on Nothing.
    ''' </summary>
    Friend objSettings As clsSettings
    Friend objConnector As clsConnector

    ''' <summary>
    ''' Stays Nothing until initAndGetFormHandle or openAndNavigateModal creates the form. Every
    ''' navigate overload returns False while it is Nothing.
    ''' </summary>
    Public WithEvents myFrmBrowser As frmBrowser

    ''' <summary>
    ''' Only stores the two references, and the result is always True.
    ''' </summary>
    Public Function init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As Boolean Implements intMOB.init
        Dim bMobInit As Boolean = True

        objSettings = myObjSettings
        objConnector = myObjConnector

        Return bMobInit
    End Function

    ''' <summary>
    ''' Builds the form with True as its third argument and hides its control box, then returns it
    ''' to the caller to host. A later openAndNavigateModal reuses this same form instead of
    ''' creating one.
    ''' </summary>
    Public Function initAndGetFormHandle(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As frmBrowser
        init(myObjSettings, myObjConnector)
        myFrmBrowser = New frmBrowser(objSettings, objConnector, True)
        myFrmBrowser.ControlBox = False
        Return myFrmBrowser
    End Function

    ''' <summary>
    ''' Returns False when no form exists or when the browser control throws; the exception itself
    ''' is swallowed.
    ''' </summary>
    Public Function navigate(ByVal newURL As String) As Boolean
        Dim bReturnValue As Boolean = True

        If Not myFrmBrowser Is Nothing Then
            Try
                myFrmBrowser.WebBrowser1.Navigate(newURL)

            Catch ex As Exception
                bReturnValue = False

            End Try

        Else
            bReturnValue = False

        End If

        Return bReturnValue

    End Function

    ''' <summary>
    ''' Uses the web-app path only when AllgOnlineModulArt is 0 and getbnAppURLByLoginTarget sets
    ''' its flag. Any other setting value leaves the flag False and loads the classic auto-login
    ''' URL. The web-app builder gets an empty parameter here, so Adresse_Detail_03 becomes an
    ''' address search with an empty term.
    ''' </summary>
    Public Function navigate(ByVal LoginTarget As clsBrowser.elogintarget) As Boolean
        Dim bReturnValue As Boolean = True

        Dim bBnAppNutzung As Boolean = False
        Dim sBnAppURL As String = ""
        If objSettings.AllgOnlineModulArt = 0 Then
            sBnAppURL = getbnAppURLByLoginTarget(LoginTarget, "", bBnAppNutzung)
        Else
            If objSettings.AllgOnlineModulArt = 1 Then
                bBnAppNutzung = False
            End If

        End If

        If Not myFrmBrowser Is Nothing Then
            Try
                If Not bBnAppNutzung Then
                    myFrmBrowser.WebBrowser1.Navigate(getURLByLoginTarget(LoginTarget, ""))
                Else
                    myFrmBrowser.setBnAppNutzungTrue(sBnAppURL)
                End If


            Catch ex As Exception
                bReturnValue = False

            End Try

        Else
            bReturnValue = False

        End If

        Return bReturnValue

    End Function

    ''' <summary>
    ''' Always takes the classic auto-login route, whatever AllgOnlineModulArt says, and passes the
    ''' target parameter through to the URL.
    ''' </summary>
    Public Function navigate(ByVal LoginTarget As clsBrowser.elogintarget, ByVal sTargetParam As String) As Boolean
        Dim bReturnValue As Boolean = True

        If Not myFrmBrowser Is Nothing Then
            Try
                myFrmBrowser.WebBrowser1.Navigate(getURLByLoginTarget(LoginTarget, sTargetParam))

            Catch ex As Exception
                bReturnValue = False

            End Try

        Else
            bReturnValue = False

        End If

        Return bReturnValue

    End Function

    ''' <summary>
    ''' Creates the form with False as its third argument only when none exists, so a form from
    ''' initAndGetFormHandle or an earlier call is reused. ShowDialog blocks until the user closes
    ''' it.
    ''' </summary>
    Public Function openAndNavigateModal(ByVal LoginTarget As clsBrowser.elogintarget, ByVal sTargetParam As String) As Boolean
        Dim bReturnValue As Boolean = True

        If myFrmBrowser Is Nothing Then
            myFrmBrowser = New frmBrowser(objSettings, objConnector, False)
        End If

        Dim bBnAppNutzung As Boolean = False
        Dim sBnAppURL As String = ""

        If Not myFrmBrowser Is Nothing Then

            If objSettings.AllgOnlineModulArt = 0 Then
                sBnAppURL = getbnAppURLByLoginTarget(LoginTarget, sTargetParam, bBnAppNutzung)
            Else
                If objSettings.AllgOnlineModulArt = 1 Then
                    bBnAppNutzung = False
                End If

            End If

            Try
                ' Built before the branch, even when the web-app URL is used instead; it is only
                ' navigated to on the classic path.
                Dim newURL As String = getURLByLoginTarget(LoginTarget, sTargetParam)
                If Not bBnAppNutzung Then
                    myFrmBrowser.WebBrowser1.Navigate(newURL)
                Else
                    myFrmBrowser.setBnAppNutzungTrue(sBnAppURL)
                End If
                myFrmBrowser.ShowDialog()
            Catch ex As Exception
                bReturnValue = False
            End Try

        Else
            bReturnValue = False

        End If

        Return bReturnValue

    End Function

    ''' <summary>
    ''' Does nothing for a Nothing address; otherwise the map server class opens the map using the
    ''' current settings.
    ''' </summary>
    Public Sub openMap(ByVal oAdresse As bnMOBBasis.cls_Adresse)
        Dim myKartenServer As New clsAdressKartenServer

        If Not oAdresse Is Nothing Then
            myKartenServer.openMap(oAdresse, objSettings)
        End If

    End Sub

    Public Sub openMap(ByVal AdrNrGes As String, ByVal Name As String, ByVal Strasse As String, ByVal PLZ As String, ByVal Ort As String, ByVal Land As String)
        Dim myKartenServer As New clsAdressKartenServer

        myKartenServer.openMap(AdrNrGes, Name, Strasse, PLZ, Ort, Land, objSettings)

    End Sub

    ''' <summary>
    ''' Builds the query in a fixed order: user, pw, login=1, then the optional logintarget and
    ''' targetparam. The password is decrypted from settings and re-encoded with Crypt, giving two
    ''' hex digits per character. Aktivitaetenverwaltung_ZuVorgang_12 has no case, so no logintarget
    ''' is added for it.
    ''' </summary>
    Private Function getURLByLoginTarget(ByVal LoginTarget As clsBrowser.elogintarget, ByVal TargetParam As String) As String
        Dim sURL As String = ""

        ' The override flag decides between the configured URI and the built-in default. An empty
        ' configured URI still gets the query appended.
        If objSettings.OverrideDefaultMobAutoLoginURI Then
            sURL = objSettings.MobAutoLoginURI
        Else
            sURL = "https://www.portal.example/MobAutoLogin.aspx"
        End If

        sURL = sURL & "?"

        sURL = sURL & "user=" & objSettings.Benutzername
        sURL = sURL & "&pw=" & Crypt(clsFunctions.getPasswortClearText(objSettings.PasswortCrypt, objSettings), "YOUR_LOGIN_KEY", True)
        sURL = sURL & "&login=1"

        Dim sLoginTarget As String = ""
        Select Case LoginTarget
            Case elogintarget.Adressverwaltung_Uebersicht_03
                sLoginTarget = "03_Adressverwaltung_Uebersicht"
            Case elogintarget.Adresse_Detail_03
                sLoginTarget = "03_Adresse_Detail"
            Case elogintarget.Terminverwaltung_Benutzerkalender_04
                sLoginTarget = "04_Terminverwaltung_Benutzerkalender"
            Case elogintarget.Aktivitaetenverwaltung_Vorlage_05
                sLoginTarget = "05_Aktivitaetenverwaltung_Vorlage"
            Case elogintarget.Wartung_Uebersicht_06
                sLoginTarget = "06_Wartung_Uebersicht"
            Case elogintarget.Wartung_Anlage_Detail_05
                sLoginTarget = "06_Wartung_Anlage_Detail"
            Case elogintarget.Wartung_Auftrag_Detail_05
                sLoginTarget = "06_Wartung_Auftrag_Detail"
            Case elogintarget.Projekt_Uebersicht_07
                sLoginTarget = "07_Projekt_Uebersicht"
            Case elogintarget.Projekt_Detail_07
                sLoginTarget = "07_Projekt_Detail"
            Case elogintarget.Regie_Uebersicht_08
                sLoginTarget = "08_Regie_Uebersicht"
            Case elogintarget.Regie_Detail_08
                sLoginTarget = "08_Regie_Detail"
            Case elogintarget.Archiv_Uebersicht_11
                sLoginTarget = "11_Archiv_Uebersicht"
            Case elogintarget.Archiv_ZuVorgang_11
                sLoginTarget = "11_Archiv_ZuVorgang"
            Case elogintarget.Bestellungen_Uebersicht_12
                sLoginTarget = "12_Bestellungen_Uebersicht"
            Case elogintarget.Bestellungen_ZuVorgang_11
                sLoginTarget = "12_Bestellungen_ZuVorgang"
            Case elogintarget.Bestellung_Detail_11
                sLoginTarget = "12_Bestellung_Detail"

        End Select

        If sLoginTarget <> "" Then
            sURL = sURL & "&logintarget=" & sLoginTarget
        End If

        ' The parameter is escaped, so for example "ADRESSE|4711" is sent as "ADRESSE%7C4711".
        If TargetParam <> "" Then
            sURL = sURL & "&targetparam=" & Uri.EscapeDataString(TargetParam)
        End If

        Return sURL

    End Function

    ''' <summary>
    ''' Returns the web-app URL and reports through bBnAppNutzung whether the target has a web-app
    ''' page. If it returns False, callers fall back to the classic URL. Both short names start as
    ''' the company ID from settings.
    ''' </summary>
    Private Function getbnAppURLByLoginTarget(ByVal LoginTarget As clsBrowser.elogintarget, ByVal sTargetParam As String, ByRef bBnAppNutzung As Boolean) As String
        Dim sBnAppURL As String = ""
        Dim myBnAppServerInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        myBnAppServerInfo.state = True
        Dim sAppKrzlLicenseKey As String = objSettings.ALVEDORFirmenID
        Dim sAppKrzlLogin As String = objSettings.ALVEDORFirmenID
        Dim sLoadBalURL As String = ""
        ' A failing service call shows a warning and continues with the values the variables hold
        ' at that point, so the overrides and defaults below still produce a URL.
        Try
            objConnector.objService.CheckAppKrzlAndServerForAccount(objConnector.objAuth, sAppKrzlLicenseKey, sAppKrzlLogin, sLoadBalURL, myBnAppServerInfo)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Auslesen von Kundenkürzel und zugewiesenem App-Server (LoadBalancing)." & vbNewLine & "Systemmeldung: " & ex.Message, "Informationen konnten nicht ermittelt werden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        ' Override settings, when not empty, win over whatever the service returned.
        If objSettings.AllgOnlinePWAOverrideAccount <> "" Then
            sAppKrzlLogin = objSettings.AllgOnlinePWAOverrideAccount
        End If
        If objSettings.AllgOnlinePWAOverrideLoadBalURL <> "" Then
            sLoadBalURL = objSettings.AllgOnlinePWAOverrideLoadBalURL
        End If
        ' Stray double quotes are removed before the prefix checks below, which would otherwise
        ' fail on a quoted value.
        If sLoadBalURL.Contains("""") Then
            sLoadBalURL = sLoadBalURL.Replace("""", "")
        End If
        Dim sPWAURL As String = ""
        ' A load-balancer value L that starts with "http" but is not the identity host gives L &
        ' "/relay/" & login & "/pwa/bnapp/#/home/". The identity host, an empty value or any other
        ' value uses the per-account subdomain pattern instead.
        If sLoadBalURL = "https://identity.portal.example" Then
            sPWAURL = "https://" & sAppKrzlLogin & ".app.portal.example/relay/" & sAppKrzlLogin & "/pwa/bnapp/#/home/"
        Else
            If sLoadBalURL.StartsWith("http") Then
                sPWAURL = sLoadBalURL & "/relay/" & sAppKrzlLogin & "/pwa/bnapp/#/home/"
            Else
                sPWAURL = "https://" & sAppKrzlLogin & ".app.portal.example/relay/" & sAppKrzlLogin & "/pwa/bnapp/#/home/"
            End If
        End If
        If objSettings.AllgOnlinePWAOverrideMandantKrzl <> "" Then
            sPWAURL = sPWAURL & objSettings.AllgOnlinePWAOverrideMandantKrzl & "/"
        End If
        Select Case LoginTarget
            Case elogintarget.Adresse_Detail_03
                bBnAppNutzung = True
                ' The search term is upper-cased before escaping.
                sBnAppURL = sPWAURL & "adressverwaltung?suche=" & Uri.EscapeDataString(sTargetParam.ToUpper)
            Case elogintarget.Adressverwaltung_Uebersicht_03
                bBnAppNutzung = True
                sBnAppURL = sPWAURL & "adressverwaltung"
            Case elogintarget.Terminverwaltung_Benutzerkalender_04
                bBnAppNutzung = True
                sBnAppURL = sPWAURL & "benutzerkalender/desktop"
            Case elogintarget.Archiv_Uebersicht_11
                bBnAppNutzung = True
                sBnAppURL = sPWAURL & "archiv"
            Case elogintarget.Archiv_ZuVorgang_11
                bBnAppNutzung = True
                sBnAppURL = sPWAURL & "archiv" & "/" & getbnAppBezugsartAnkerByTargetParam(sTargetParam)
            Case elogintarget.Aktivitaetenverwaltung_Vorlage_05
                bBnAppNutzung = True
                sBnAppURL = sPWAURL & "aktivitaetenverwaltung"
            Case elogintarget.Aktivitaetenverwaltung_ZuVorgang_12
                bBnAppNutzung = True
                sBnAppURL = sPWAURL & "aktivitaetenverwaltung" & "/" & getbnAppBezugsartSucheByTargetParam(sTargetParam)
            ' Every other target, including all detail screens except the address one, keeps the
            ' classic page and returns an empty string.
            Case Else
                bBnAppNutzung = False
        End Select
        Return sBnAppURL
    End Function


    ''' <summary>
    ''' Builds the archive anchor path from a "TYPE|number" parameter. For example, "WAUFTRAG|123"
    ''' gives "anker/3/123/-1". An unknown type such as "FOO|1" adds no type segment and gives
    ''' "anker/1/-1". Nothing, an empty string or a value without "|" returns just "anker/". Parts
    ''' after the second are ignored.
    ''' </summary>
    Private Function getbnAppBezugsartAnkerByTargetParam(ByVal sTargetParam As String) As String
        Dim sBnAppAnkerBezug As String = "anker/"
        If Not sTargetParam Is Nothing Then
            If sTargetParam.Length > 0 Then
                If sTargetParam.Contains("|") Then
                    Dim aResult As String() = sTargetParam.Split("|"c)
                    If aResult.Length >= 2 Then
                        Select Case aResult(0).ToUpper
                            Case "REGIE"
                                sBnAppAnkerBezug = sBnAppAnkerBezug & "0/"
                            Case "PROJEKT"
                                sBnAppAnkerBezug = sBnAppAnkerBezug & "1/"
                            Case "WANLAGE"
                                sBnAppAnkerBezug = sBnAppAnkerBezug & "2/"
                            Case "WAUFTRAG"
                                sBnAppAnkerBezug = sBnAppAnkerBezug & "3/"
                            Case "ADRESSE"
                                sBnAppAnkerBezug = sBnAppAnkerBezug & "4/"
                            Case "MONTAUFTRAG"
                                sBnAppAnkerBezug = sBnAppAnkerBezug & "-150/"
                        End Select
                        sBnAppAnkerBezug = sBnAppAnkerBezug & Uri.EscapeDataString(aResult(1))
                        sBnAppAnkerBezug = sBnAppAnkerBezug & "/-1"
                    End If
                End If
            End If
        End If
        Return sBnAppAnkerBezug
    End Function

    ''' <summary>
    ''' Same parsing as the anchor helper, but address parameters use "adr/" and all listed process
    ''' types use "vnr/", with no trailing "/-1". For example, "ADRESSE|K1" gives "suche/adr/K1".
    ''' Unknown types give "suche/" plus the escaped number.
    ''' </summary>
    Private Function getbnAppBezugsartSucheByTargetParam(ByVal sTargetParam As String) As String
        Dim sBnAppSucheBezug As String = "suche/"
        If Not sTargetParam Is Nothing Then
            If sTargetParam.Length > 0 Then
                If sTargetParam.Contains("|") Then
                    Dim aResult As String() = sTargetParam.Split("|"c)
                    If aResult.Length >= 2 Then
                        Select Case aResult(0).ToUpper
                            Case "REGIE"
                                sBnAppSucheBezug = sBnAppSucheBezug & "vnr/"
                            Case "PROJEKT"
                                sBnAppSucheBezug = sBnAppSucheBezug & "vnr/"
                            Case "WANLAGE"
                                sBnAppSucheBezug = sBnAppSucheBezug & "vnr/"
                            Case "WAUFTRAG"
                                sBnAppSucheBezug = sBnAppSucheBezug & "vnr/"
                            Case "ADRESSE"
                                sBnAppSucheBezug = sBnAppSucheBezug & "adr/"
                            Case "MONTAUFTRAG"
                                sBnAppSucheBezug = sBnAppSucheBezug & "vnr/"
                        End Select
                        sBnAppSucheBezug = sBnAppSucheBezug & Uri.EscapeDataString(aResult(1))
                    End If
                End If
            End If
        End If
        Return sBnAppSucheBezug
    End Function

    ''' <summary>
    ''' XORs each character code with the key character at the same position. The key index wraps
    ''' back to its first character when it runs past the end.
    ''' </summary>
    Private Function Crypt(ByVal Inp As String, ByVal Key As String, ByVal Mode As Boolean) As String

        Dim i As Integer
        Dim t As Integer
        Dim c As Long
        Dim m As Long
        Dim a As Long
        Dim Outp As String
        Dim s As String

        Outp = ""
        t = 0
        For i = 1 To Len(Inp)
            t = t + 1
            If t > Len(Key) Then
                t = 1
            End If
            m = Asc(Mid(Key, t, 1))

            ' In encode mode each result is written as hex and padded to two digits. For example,
            ' a result of 10 becomes "0A", and 65 XOR 1 = 64 becomes "40".
            If Mode = True Then
                c = Asc(Mid(Inp, i, 1))
                a = c Xor m
                s = Hex(a)
                If Len(s) < 2 Then s = "0" & s
                Outp = Outp & s
            Else
                ' In decode mode the input is read as pairs of hex digits, so the loop stops after
                ' half the input length. Each pair is XORed back to one character.
                If i > Len(Inp) / 2 Then Exit For
                c = CByte("&H" & Mid(Inp, i * 2 - 1, 2))
                a = c Xor m
                Outp = Outp & Chr(CInt(a))
            End If
        Next

        Return Outp
    End Function

    ''' <summary>
    ''' Wraps HttpUtility.HtmlEncode and returns its result unchanged.
    ''' </summary>
    Private Function HTMLEncode(ByVal sIncomingString As String) As String

        Return System.Web.HttpUtility.HtmlEncode(sIncomingString)
    End Function

    ''' <summary>
    ''' Clearing the field after closing lets openAndNavigateModal create a new form next time
    ''' instead of reusing a disposed one.
    ''' </summary>
    Public Sub Dispose()
        If Not myFrmBrowser Is Nothing Then
            myFrmBrowser.Close()
            myFrmBrowser.Dispose()
        End If
        myFrmBrowser = Nothing
    End Sub
End Class
