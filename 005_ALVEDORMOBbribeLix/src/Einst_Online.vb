' Displays the online connection values of a shared settings object and lets the user show or hide
' the fields that override default addresses. The constructor stores the settings object before
' filling the controls, because the refresh ends in the FTP step, which reads and writes that
' stored object. The refresh copies the user name, the decrypted password, the service addresses,
' the online type, the account overrides and company details into the controls. The checkbox
' handlers then toggle the matching fields. The FTP address comes either from the settings or from
' a built-in default.
Imports ALVEDOR.MOB.melriTix.clsFunctions

Public Class Einst_Online
    Private Const FTPSERVERURI As String = "ftp-server.example"

    Private _settings As ALVEDOR.MOB.melriTix.clsSettings

    Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings)

        ' Dieser Aufruf ist für den Designer erforderlich.
        Me.InitializeComponent()
        ' Must precede the refresh below, since SetFtpServerUri dereferences _settings.
        _settings = myObjSettings

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        AktualisiereAnzeige(myObjSettings)

    End Sub

    Public Sub AktualisiereAnzeige(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings)
        tb_Benutzername.Text = myObjSettings.Benutzername
        tb_Passwort.Text = getPasswortClearText(myObjSettings.PasswortCrypt, myObjSettings)
        cb_OverrideDefaultMobServiceURI.Checked = myObjSettings.OverrideDefaultMobServiceURI
        tb_URIWebservice.Text = myObjSettings.MobServiceURI
        cb_OverrideDefaultAutoLoginURI.Checked = myObjSettings.OverrideDefaultMobAutoLoginURI
        tb_URIAutoLogin.Text = myObjSettings.MobAutoLoginURI

        'Online-Art
        Try
            ' An index outside the combo box's item range throws, so the catch falls back to the
            ' first entry; for example, a stored value of 7 with three items selects index 0.
            cb_OnlineArt.SelectedIndex = myObjSettings.AllgOnlineModulArt
        Catch
            cb_OnlineArt.SelectedIndex = 0
        End Try
        'Kundenkürzel & Mandantenkürzel, wenn initial nicht übersteuert, dann nicht anzeigen
        If myObjSettings.AllgOnlinePWAOverrideAccount = "" And _
                myObjSettings.AllgOnlinePWAOverrideMandantKrzl = "" Then
            tb_OnlineAccountOverride.Visible = False
            tb_OnlineMandantOverride.Visible = False
            lbl_OnlineAccountOverride.Visible = False
            lbl_OnlineMandantOverride.Visible = False
        Else
            tb_OnlineAccountOverride.Text = myObjSettings.AllgOnlinePWAOverrideAccount
            tb_OnlineAccountOverride.Visible = True
            tb_OnlineMandantOverride.Text = myObjSettings.AllgOnlinePWAOverrideMandantKrzl
            tb_OnlineMandantOverride.Visible = True
            lbl_OnlineAccountOverride.Visible = True
            lbl_OnlineMandantOverride.Visible = True
        End If

        'alvedor-Informationen
        If myObjSettings.ALVEDORFirmenID <> "" Then
            gb_alvedor.Visible = True
            lbl_ALVEDORUser.Text = myObjSettings.ALVEDORUserName & " (" & myObjSettings.ALVEDORUserID & ")"
            ' A personnel number below 1, such as 0, is treated as having no linked technician.
            If myObjSettings.ALVEDORMonteurPersonalNr < 1 Then
                lbl_ALVEDORMonteur.Text = "kein korrespondierender Monteur zu Benutzer '" & myObjSettings.ALVEDORUserID & "' hinterlegt !"
            Else
                lbl_ALVEDORMonteur.Text = (myObjSettings.ALVEDORMonteurName & " (" & myObjSettings.ALVEDORMonteurPersonalNr.ToString & ")")

            End If
            ' Formats the timestamp as day.month.year followed by 24-hour hours:minutes.
            lbl_ALVEDORAktualisierung.Text = "Letzte Aktualisierung: " & myObjSettings.ALVEDORSettingsAktualisiertAm.ToString("dd.MM.yyyy HH:mm") & " von " & myObjSettings.ALVEDORSettingsAktualisiertVon
        End If
        ' Changing Checked raises the CheckedChanged handler, which already calls SetFtpServerUri.
        ' The explicit call below covers the case where the value did not change and no event
        ' fired.
        CbOverrideDefaultFtpServer.Checked = myObjSettings.OverrideDefaultFtpServer
        SetFtpServerUri()
    End Sub

    ''' <summary>
    ''' In default mode, the constant is written back into the shared settings, so later readers of
    ''' FtpServerUri see the default and not a previously stored custom address.
    ''' </summary>
    Private Sub SetFtpServerUri()
        Dim ftpUri As String
        If CbOverrideDefaultFtpServer.Checked Then
            ftpUri = _settings.FtpServerUri
        Else
            ftpUri = FTPSERVERURI
            _settings.FtpServerUri = ftpUri
        End If
        tb_UriFtpServer.Text = ftpUri
    End Sub

    Private Sub cb_OverrideDefaultMobServiceURI_CheckedChanged(sender As Object, e As EventArgs) Handles cb_OverrideDefaultMobServiceURI.CheckedChanged
        If cb_OverrideDefaultMobServiceURI.Checked = True Then
            tb_URIWebservice.Visible = True
            lbl_URIWebservice.Visible = True
        Else
            tb_URIWebservice.Visible = False
            lbl_URIWebservice.Visible = False
        End If
    End Sub

    Private Sub cb_OverrideDefaultAutoLoginURI_CheckedChanged(sender As Object, e As EventArgs) Handles cb_OverrideDefaultAutoLoginURI.CheckedChanged
        If cb_OverrideDefaultAutoLoginURI.Checked = True Then
            tb_URIAutoLogin.Visible = True
            lbl_URIAutoLogin.Visible = True
        Else
            tb_URIAutoLogin.Visible = False
            lbl_URIAutoLogin.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Both branches refresh the URI. Only the text box visibility differs; the label is not
    ''' toggled here.
    ''' </summary>
    Private Sub cbEigenerFTPServer_CheckedChanged(sender As Object, e As EventArgs) Handles CbOverrideDefaultFtpServer.CheckedChanged
        If CbOverrideDefaultFtpServer.Checked = True Then
            tb_UriFtpServer.Visible = True
            SetFtpServerUri()
        Else
            tb_UriFtpServer.Visible = False
            SetFtpServerUri()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the label reveals the override fields that the refresh hides when both
    ''' override values are empty.
    ''' </summary>
    Private Sub lbl_OnlineArt_DoubleClick(sender As Object, e As EventArgs) Handles lbl_OnlineArt.DoubleClick
        tb_OnlineAccountOverride.Visible = True
        tb_OnlineMandantOverride.Visible = True
        lbl_OnlineAccountOverride.Visible = True
        lbl_OnlineMandantOverride.Visible = True
    End Sub

End Class
