Imports Newtonsoft.Json
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Imports ALVEDOR.MOB.melriTix

Public Class frmVersionskontrolle
    ''' <summary>
    ''' Settings object passed in by the caller; it supplies the local program version and is handed
    ''' to clsFunctions to load the status snapshot.
    ''' </summary>
    Dim objSettings As clsSettings
    Dim objConnector As clsConnector
    ''' <summary>
    ''' Status snapshot read once in the constructor; every value on the form comes from it, so it
    ''' must be set before AktualisiereLokaleAnzeige runs.
    ''' </summary>
    Dim objStatusAbgleich As MobStatusAbgleich = Nothing
    ''' <summary>
    ''' Stays empty unless a newer server version is found, and is set in the same step that enables
    ''' but_Download.
    ''' </summary>
    Dim sDownloadLinkProgrammversion As String = ""

    ''' <summary>
    ''' InitializeComponent must run first so the text boxes exist before the display is filled; the
    ''' display is filled once here and not refreshed while the form is open.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings)
        Call InitializeComponent()
        Me.objSettings = myObjSettings

        objStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)
        AktualisiereLokaleAnzeige()
    End Sub

    Private Sub frmVersionskontrolle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Restores the form's window state under the same key that FormClosing writes, so the two
        ' calls round-trip.
        Call clsRegistry.FormFromRegistry(Me, "bribeLix_frmVersionskontrolle", False)
    End Sub

    Private Sub frmVersionskontrolle_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call clsRegistry.FormToRegistry(Me, "bribeLix_frmVersionskontrolle", False)
    End Sub

    Private Sub AktualisiereLokaleAnzeige()
        tb_VersionAktuell.Text = objSettings.MobMonteurVersion
        tb_VersionServer.Text = objStatusAbgleich.AllgOffizielleVersion
        tb_VersionFreigegeben.Text = objStatusAbgleich.AccFreigegebeneVersion
        If objStatusAbgleich.AccFreigegebeneVersion = "" Then
            If lbl_Versionskontrolle_VersionsvergleichServerIstNeuer(objSettings.MobMonteurVersion, objStatusAbgleich.AllgOffizielleVersion) = True Then
                sDownloadLinkProgrammversion = objStatusAbgleich.AllgOffizielleVersionDownloadLink
                but_Download.Enabled = True
            End If
        Else
            If lbl_Versionskontrolle_VersionsvergleichServerIstNeuer(objSettings.MobMonteurVersion, objStatusAbgleich.AccFreigegebeneVersion) = True Then
                sDownloadLinkProgrammversion = objStatusAbgleich.AccFreigegebeneVersionDownloadLink
                but_Download.Enabled = True
            End If
        End If

        ' The main-system timestamp is shown only when it is later than DateTime.MinValue. Both
        ' boxes turn red on yellow only when the main system is strictly newer than the local
        ' check, so equal timestamps stay unmarked.
        tb_EinstellungenLokal.Text = objStatusAbgleich.MobLetzteEinstPruefung.ToString
        If objStatusAbgleich.AccLetzteEinstAenderung > DateTime.MinValue Then
            tb_EinstellungenHauptsystem.Text = objStatusAbgleich.AccLetzteEinstAenderung.ToString
            If objStatusAbgleich.AccLetzteEinstAenderung > objStatusAbgleich.MobLetzteEinstPruefung Then
                tb_EinstellungenLokal.ForeColor = Color.Red
                tb_EinstellungenLokal.BackColor = Color.LightYellow
                tb_EinstellungenHauptsystem.ForeColor = Color.Red
                tb_EinstellungenHauptsystem.BackColor = Color.LightYellow
            End If
        End If

        ' Same rule as the settings row: the catalog row is marked only when the main system's
        ' update is strictly later than the local one.
        tb_KatalogLokal.Text = objStatusAbgleich.MobLetzteKatalogAktualisierung.ToString
        If objStatusAbgleich.AccLetzteKatalogAktualisierung > DateTime.MinValue Then
            tb_KatalogHauptsystem.Text = objStatusAbgleich.AccLetzteKatalogAktualisierung.ToString
            If objStatusAbgleich.AccLetzteKatalogAktualisierung > objStatusAbgleich.MobLetzteKatalogAktualisierung Then
                tb_KatalogLokal.ForeColor = Color.Red
                tb_KatalogLokal.BackColor = Color.LightYellow
                tb_KatalogHauptsystem.ForeColor = Color.Red
                tb_KatalogHauptsystem.BackColor = Color.LightYellow
            End If
        End If

        ' The message is shown only if it is non-empty, has not expired, and differs
        ' case-insensitively from the last confirmed text stored in the grid field
        ' AccLetzteNachricht. Confirming a message stores it, so the same message is not offered
        ' again.
        If objStatusAbgleich.AccBenachrichtigung <> "" And objStatusAbgleich.AccBenachrichtigungBis > DateTime.Now Then
            If clsFunctions.getGrdFeld("AccLetzteNachricht").GrdInhalt.ToUpper <> objStatusAbgleich.AccBenachrichtigung.ToUpper Then
                tb_Nachricht.Text = objStatusAbgleich.AccBenachrichtigung
                but_NachrichtBestätigen.Enabled = True
            End If
        End If
    End Sub

    Private Function lbl_Versionskontrolle_VersionsvergleichServerIstNeuer(sAktuell As String, sServer As String) As Boolean
        lbl_Versionskontrolle_VersionsvergleichServerIstNeuer = False

        Dim asAktuell As String() = sAktuell.Split(CChar("."))
        Dim asServer As String() = sServer.Split(CChar("."))

        If asAktuell.Length <> 4 Or asAktuell.Length <> asServer.Length Then
            Return False
        End If

        Dim iHauptVersionAktuell As Integer = 0
        Dim iHauptVersionServer As Integer = 0
        Integer.TryParse(asAktuell(0), iHauptVersionAktuell)
        Integer.TryParse(asServer(0), iHauptVersionServer)
        ' If the server is lower at any level, no branch returns True, and the False assigned at
        ' the top is returned; fully equal versions also give False.
        If iHauptVersionServer > iHauptVersionAktuell Then
            Return True
        ElseIf iHauptVersionServer = iHauptVersionAktuell Then
            Dim iNebenVersionAktuell As Integer = 0
            Dim iNebenVersionServer As Integer = 0
            Integer.TryParse(asAktuell(1), iNebenVersionAktuell)
            Integer.TryParse(asServer(1), iNebenVersionServer)
            If iNebenVersionServer > iNebenVersionAktuell Then
                Return True
            ElseIf iNebenVersionServer = iNebenVersionAktuell Then
                Dim iVersionAktuell As Integer = 0
                Dim iVersionServer As Integer = 0
                Integer.TryParse(asAktuell(2), iVersionAktuell)
                Integer.TryParse(asServer(2), iVersionServer)
                If iVersionServer > iVersionAktuell Then
                    Return True
                ElseIf iVersionServer = iVersionAktuell Then
                    Dim iSPAktuell As Integer = 0
                    Dim iSPServer As Integer = 0
                    Integer.TryParse(asAktuell(3), iSPAktuell)
                    Integer.TryParse(asServer(3), iSPServer)
                    If iSPServer > iSPAktuell Then
                        Return True
                    End If
                End If
            End If
        End If
    End Function

    Private Sub but_Schliessen_Click(sender As System.Object, e As System.EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

    Private Sub but_Download_Click(sender As System.Object, e As System.EventArgs) Handles but_Download.Click
        ' Links are accepted when they contain a URL scheme ("://"), a drive path (":\") or start
        ' with a UNC prefix ("\\"). Anything else, including an empty link, only shows the
        ' warning.
        If sDownloadLinkProgrammversion.Contains("://") Or sDownloadLinkProgrammversion.Contains(":\") Or sDownloadLinkProgrammversion.StartsWith("\\") Then
            modSystembrowser.Oeffnen(sDownloadLinkProgrammversion)
        Else
            MessageBox.Show("Der verfügbare Downloadlink " + vbNewLine + vbNewLine + sDownloadLinkProgrammversion + vbNewLine + vbNewLine + "ist ungültig. Bitte kontaktieren Sie Ihren Administrator.", "Ungültiger Downloadlink", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub but_NachrichtBestätigen_Click(sender As System.Object, e As System.EventArgs) Handles but_NachrichtBestätigen.Click
        ' Stores the text as the last confirmed message. AktualisiereLokaleAnzeige compares
        ' against it case-insensitively to hide the message next time.
        Call clsFunctions.setGrdFeld("AccLetzteNachricht", tb_Nachricht.Text)
        tb_Nachricht.Text = ""
        but_NachrichtBestätigen.Enabled = False
    End Sub

    Private Sub llbl_SP14_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("https://www.service-portal.example/MobilerMonteur/Aenderungshistorie_SP14.pdf")
    End Sub

    Private Sub llbl_SP15_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("https://www.service-portal.example/MobilerMonteur/Aenderungshistorie_SP15.pdf")
    End Sub

    ''' <summary>
    ''' Each of these link labels opens the change-history document for one service pack through
    ''' modSystembrowser, the same path used for the download link.
    ''' </summary>
    Private Sub llbl_SP16_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_SP16.LinkClicked
        modSystembrowser.Oeffnen("https://www.service-portal.example/MobilerMonteur/Aenderungshistorie_SP16.pdf")
    End Sub

    Private Sub llbl_SP17_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_SP17.LinkClicked
        modSystembrowser.Oeffnen("https://www.service-portal.example/MobilerMonteur/Aenderungshistorie_SP17.pdf")
    End Sub

    Private Sub llbl_SP18_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_SP18.LinkClicked
        modSystembrowser.Oeffnen("https://www.service-portal.example/MobilerMonteur/Aenderungshistorie_SP18.pdf")
    End Sub

    Private Sub llbl_SP19_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_SP19.LinkClicked
        modSystembrowser.Oeffnen("https://www.service-portal.example/MobilerMonteur/Aenderungshistorie_SP19.pdf")
    End Sub
End Class
