' A user control where the user picks or types an explanation text and then sees the project's
' positions in the embedded ctrl_LV, filtered to measurements under that text. InitConnector
' stores the settings, connector and host form. InitVorbereitungen then loads the project, its
' positions and the explanation choices. ctrl_LV is only set up on the first refresh, so both init
' calls must run before it. A link switches between exact and fragment matching, and each refresh
' passes that mode on to ctrl_LV.
Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBImageGallery
Imports Janus.Windows.GridEX

Public Class ctrlAufmassRaumuebersicht

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private meBase As bnMOBForm.bnMOBForm = Nothing
    Private oProjekt As cls_Projekt = Nothing
    Private oPositionen As cls_Positionen = Nothing
    Private dicPositionen As Dictionary(Of String, cls_Position) = Nothing
    ''' <summary>
    ''' Guards the one-time setup of ctrl_LV in but_Aktualisierung_Click, so later refreshes only
    ''' change the filter.
    ''' </summary>
    Private bCtrlLVIsInitialized As Boolean = False
    Private oAufmass As cls_Auftrag = Nothing
    Private iHistory As Integer = 0
    Private lErläuterungen As List(Of String) = Nothing
    ''' <summary>
    ''' True while fragment matching is active; then the combo box also accepts typed text.
    ''' </summary>
    Private bFragmentfilterAktiv As Boolean = False

    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByRef oMeBase As bnMOBForm.bnMOBForm)
        objSettings = myObjSettings
        objConnector = myObjConnector
        meBase = oMeBase
    End Sub

    ''' <summary>
    ''' Fills cb_Erlaeuterung with the project's distinct explanations plus those on the order's own
    ''' measurement header rows for the given history value.
    ''' </summary>
    Public Sub InitVorbereitungen(ByVal objAufmass As cls_Auftrag, ByVal iHistoryDaten As Integer)
        oAufmass = objAufmass
        iHistory = iHistoryDaten

        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        oProjekt = clsFunctions.getProjekt(objAufmass.VorgangsNr)
        oPositionen = clsFunctions.getProjektPositionen(objAufmass.VorgangsNr, eAbrufart.Alle)

        lErläuterungen = clsFunctions.getProjektAufmassErlaeuterungenDistinct(oAufmass.VorgangsNr)
        ' The SortedList keys give the combo box its alphabetical order; its Add throws on a
        ' duplicate key, which is why the merge below checks ContainsKey first.
        Dim slErläuterungen As New SortedList(Of String, String)
        For Each sVal As String In lErläuterungen
            slErläuterungen.Add(sVal, sVal)
        Next
        Dim objAuftragAufmass As cls_ProjektAufmasse = clsFunctions.getAuftragAufmasse(oAufmass.ID, oAufmass.MontageauftragsART, iHistoryDaten)
        If Not objAuftragAufmass Is Nothing Then
            For Each oKopf As cls_ProjektAufmass In objAuftragAufmass.oAufmasszeilen
                ' Only header rows marked "A" that have a non-empty explanation add entries.
                If oKopf.HeaderMK = "A" And oKopf.Erlaeuterung <> "" Then
                    If Not slErläuterungen.ContainsKey(oKopf.Erlaeuterung) Then slErläuterungen.Add(oKopf.Erlaeuterung, oKopf.Erlaeuterung)
                End If
            Next
        End If

        cb_Erlaeuterung.Items.Clear()
        ' Placeholder at index 0; refresh ignores any text starting with "***", so this entry
        ' never becomes a filter.
        cb_Erlaeuterung.Items.Add("*** Erläuterung auswählen oder eintragen")
        For Each ival As String In slErläuterungen.Values
            cb_Erlaeuterung.Items.Add(ival)
        Next
        cb_Erlaeuterung.SelectedIndex = 0

        Me.Cursor = Cursors.Default
        Application.DoEvents()

    End Sub

    Private Sub cb_Erlaeuterung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Erlaeuterung.SelectedIndexChanged
        ' Picking a real entry refreshes by itself only while ctrl_LV is still disabled; once it
        ' is enabled, the user must press the refresh button.
        If cb_Erlaeuterung.SelectedIndex > 0 Then
            If Not ctrl_LV.Enabled Then
                but_Aktualisierung_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub but_Aktualisierung_Click(sender As Object, e As EventArgs) Handles but_Aktualisierung.Click
        ' Checks the text rather than the index, so a fragment typed in DropDown mode also
        ' filters.
        If Not cb_Erlaeuterung.Text.StartsWith("***") Then
            If Not bCtrlLVIsInitialized Then
                ' First-time setup: connect and load the project, then set the view and default
                ' filter checkboxes before enabling the control.
                ctrl_LV.FilterAufmassExternKontrolliert = True
                ctrl_LV.InitConnector(objSettings, objConnector, Me.ParentForm)
                ctrl_LV.InitProjekt(oProjekt, oPositionen)
                ctrl_LV.InitialisiereAnzeige()
                ctrl_LV.cb_Ansicht.SelectedIndex = 1
                ctrl_LV.cb_FilterLangtext.Checked = False
                ctrl_LV.cb_FilterNachtrag.Checked = False
                ctrl_LV.cb_FilterOhneEA.Checked = True
                ctrl_LV.cb_FilterTextpos.Checked = False
                ctrl_LV.cb_FilterUPosAusblenden.Checked = True
                ctrl_LV.Enabled = True
                bCtrlLVIsInitialized = True
            End If
            ctrl_LV.FilterAufmassErläuterungGesetzt = True
            ctrl_LV.FilterAufmassErläuterung = cb_Erlaeuterung.Text
            ctrl_LV.FilterAufmassErläuterungFragment = bFragmentfilterAktiv
            ' The label's trailing " * * *" marks fragment matching; for example, "Bad" in
            ' fragment mode reads "Nur Aufmass in 'Bad * * *'".
            If Not bFragmentfilterAktiv Then
                ctrl_LV.cb_FilterAufmassErlaeuterung.Text = "Nur Aufmass in '" & cb_Erlaeuterung.Text & "'"
            Else
                ctrl_LV.cb_FilterAufmassErlaeuterung.Text = "Nur Aufmass in '" & cb_Erlaeuterung.Text & " * * *'"
            End If
            ctrl_LV.cb_FilterAufmassErlaeuterung.Visible = True
            ' Both lists are cleared together with the new filter settings, then the title handler
            ' is called directly to apply them.
            ctrl_LV.lAufmasseBearbeitung = Nothing
            ctrl_LV.lAufmassPosSummen = Nothing
            ctrl_LV.cb_Titel_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub cb_Fragment_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles cb_Fragment.LinkClicked
        ' Fragment mode switches to DropDown so free text can be typed. Going back to exact mode
        ' first selects the placeholder, then restores DropDownList, which allows only listed
        ' entries.
        If Not bFragmentfilterAktiv Then
            cb_Fragment.Text = "Exaktfilter aktivieren"
            cb_Erlaeuterung.DropDownStyle = ComboBoxStyle.DropDown
            bFragmentfilterAktiv = True
        Else
            cb_Fragment.Text = "Fragmentfilter aktivieren"
            cb_Erlaeuterung.SelectedIndex = 0
            cb_Erlaeuterung.DropDownStyle = ComboBoxStyle.DropDownList
            bFragmentfilterAktiv = False
        End If
    End Sub
End Class
