''' <summary>
''' Dialog that lets the user pick or type a measurement explanation text to filter a project by.
''' After construction with settings, connector and project, the caller runs InitVorbereitungen to
''' fill the combo box, then shows the form. Übernahme sets bUebernahmeDurchgeführt before closing,
''' and Schliessen clears it, so the caller reads that flag afterwards. The link label switches
''' between exact choice from the list and free fragment entry. Window placement is restored from
''' and saved to the registry on load and close.
''' </summary>
Public Class frmProjektAufmassErlaeuterungsfilter

#Region "Declarations"
    Dim objSettings As bnMOBBasis.clsSettings
    Dim objConnector As bnMOBBasis.clsConnector
    Private oProjekt As bnMOBBasis.cls_Projekt

    Private oPositionen As bnMOBBasis.cls_Positionen = Nothing

    Private lErläuterungen As Generic.List(Of String) = Nothing

    Friend bUebernahmeDurchgeführt As Boolean = False
    Friend bFragmentfilterAktiv As Boolean = False
#End Region

#Region "Constructurs & Initiators"

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    'New Overload to pass nessecary libs / items
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, ByVal objProjekt As bnMOBBasis.cls_Projekt)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
        oProjekt = objProjekt
    End Sub

#End Region

#Region "Startups, Shutdown"
#End Region

#Region "Window related"

#End Region

#Region "Event listeners"

#End Region

#Region "User functions"

#End Region

    Public Sub InitVorbereitungen()
        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor show before the blocking loads start.
        Application.DoEvents()

        oPositionen = bnMOBBasis.clsFunctions.getProjektPositionen(oProjekt.ProjNr, 1)

        lErläuterungen = bnMOBBasis.clsFunctions.getProjektAufmassErlaeuterungenDistinct(oProjekt.ProjNr)

        ' SortedList orders the entries alphabetically, but Add throws on a duplicate key, so this
        ' relies on the distinct call returning unique texts.
        Dim Sorter As New SortedList(Of String, String)

        For Each strKey As String In lErläuterungen
            Sorter.Add(strKey, strKey)
        Next

        cb_Erlaeuterung.Items.Clear()
        ' The placeholder at index 0 begins with "***", which but_Übernahme_Click uses to detect
        ' that nothing was chosen.
        cb_Erlaeuterung.Items.Add("*** Erläuterung auswählen oder eintragen")
        For Each strKey As String In Sorter.Values
            cb_Erlaeuterung.Items.Add(strKey)
        Next

        cb_Erlaeuterung.SelectedIndex = 0

        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub frmProjektAufmassErlaeuterungsfilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bribeLix_frmProjektAufmassErlaeuterungsfilter", True)

        ' A flag set to True before showing relabels the button "Verwerfen" and is reset, so only
        ' a new acceptance counts.
        If bUebernahmeDurchgeführt = True Then
            bUebernahmeDurchgeführt = False
            but_Schliessen.Text = "Verwerfen"
        Else
            but_Schliessen.Text = "Schliessen"
        End If

    End Sub

    Private Sub frmProjektAufmassErlaeuterungsfilter_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmProjektAufmassErlaeuterungsfilter", True)

    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        bUebernahmeDurchgeführt = False
        Me.Close()
    End Sub

    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click
        ' This also rejects any typed fragment that begins with "***".
        If cb_Erlaeuterung.Text.StartsWith("***") Then
            MessageBox.Show("Sie müssen vor der Übernahme des Filters erst eine Erläuterung auswählen oder eintragen.", "Keine Auswahl", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        bUebernahmeDurchgeführt = True
        Me.Close()
    End Sub

    Private Sub cb_Fragment_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles cb_Fragment.LinkClicked
        If bFragmentfilterAktiv = False Then
            cb_Fragment.Text = "Exaktfilter aktivieren"

            cb_Erlaeuterung.DropDownStyle = ComboBoxStyle.DropDown

            bFragmentfilterAktiv = True
        Else
            cb_Fragment.Text = "Fragmentfilter aktivieren"

            ' Resets to the placeholder before returning to list-only mode, since typed fragment
            ' text may not match any list item.
            cb_Erlaeuterung.SelectedIndex = 0
            cb_Erlaeuterung.DropDownStyle = ComboBoxStyle.DropDownList

            bFragmentfilterAktiv = False
        End If
    End Sub
End Class
