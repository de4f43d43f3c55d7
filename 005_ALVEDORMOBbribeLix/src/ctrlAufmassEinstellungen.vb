' Displays several integer flags from a shared clsSettings object on labels and checkboxes, and
' writes checkbox changes back as 1 or 0. After each change it hands the whole object to
' SaveSettings. InitConnector must run first, because aktualisiereAnzeige and every handler read
' objSettings. The initComplete flag keeps the handlers inactive while aktualisiereAnzeige sets
' the checkboxes itself.
Imports ALVEDOR.MOB.melriTix

Friend Class ctrlAufmassEinstellungen
    ''' <summary>
    ''' Holds the caller's instance, so the handlers' changes are visible to every other holder of
    ''' the same object.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector

    ''' <summary>
    ''' Stays False while aktualisiereAnzeige sets Checked values. Otherwise the CheckedChanged
    ''' events those assignments raise would write the values straight back and save them.
    ''' </summary>
    Private initComplete As Boolean = False

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' Assigns the instances and fills the display at once. Passing reference types ByRef still
    ''' leaves both fields pointing at the caller's objects.
    ''' </summary>
    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        objSettings = myObjSettings
        objConnector = myObjConnector
        aktualisiereAnzeige()
    End Sub

    Public Sub DisposeItems()

    End Sub

    ''' <summary>
    ''' Public, so the display can be reloaded after the settings change elsewhere. It clears
    ''' initComplete first and sets it again only at the end. If an exception is thrown midway, the
    ''' handlers stay inactive.
    ''' </summary>
    Public Sub aktualisiereAnzeige()
        initComplete = False

        ' The values -1 and 1 allow a personal override and enable the checkbox. The values 0 and
        ' 2 lock it. Any other value matches no Case, so the label text and the Enabled state keep
        ' whatever they had before.
        Select Case objSettings.PROAUFM_ZusatztextAllgemein
            Case -1
                lbl_PROAUFM_ZusatztextAllgemein.Text = "Standard ohne Zusatztexte, aber einschaltbar"
                cb_PROAUFM_ZusatztextPersoenlich.Enabled = True
            Case 0
                lbl_PROAUFM_ZusatztextAllgemein.Text = "Standard ohne Zusatztexte, nicht einschaltbar"
                cb_PROAUFM_ZusatztextPersoenlich.Enabled = False
            Case 1
                lbl_PROAUFM_ZusatztextAllgemein.Text = "Standard mit Zusatztexten, aber ausschaltbar"
                cb_PROAUFM_ZusatztextPersoenlich.Enabled = True
            Case 2
                lbl_PROAUFM_ZusatztextAllgemein.Text = "Standard mit Zusatztexten, nicht ausschaltbar"
                cb_PROAUFM_ZusatztextPersoenlich.Enabled = False
        End Select
        ' Only exactly 1 counts as checked. For example, 0 or -1 both leave the checkbox
        ' unchecked.
        If objSettings.PROAUFM_ZusatztextPersoenlich = 1 Then
            cb_PROAUFM_ZusatztextPersoenlich.Checked = True
        Else
            cb_PROAUFM_ZusatztextPersoenlich.Checked = False
        End If

        If objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 1 Then
            cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.Checked = True
        Else
            cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.Checked = False
        End If


        ' Uses the same -1/0/1/2 mapping as the additional-text block, here for the multiplier.
        Select Case objSettings.PROAUFM_MultiplikatorAllgemein
            Case -1
                lbl_PROAUFM_MultiplikatorAllgemein.Text = "Standard ohne Multiplikator, aber einschaltbar"
                cb_PROAUFM_MultiplikatorPersoenlich.Enabled = True
            Case 0
                lbl_PROAUFM_MultiplikatorAllgemein.Text = "Standard ohne Multiplikator, nicht einschaltbar"
                cb_PROAUFM_MultiplikatorPersoenlich.Enabled = False
            Case 1
                lbl_PROAUFM_MultiplikatorAllgemein.Text = "Standard mit Multiplikator, aber ausschaltbar"
                cb_PROAUFM_MultiplikatorPersoenlich.Enabled = True
            Case 2
                lbl_PROAUFM_MultiplikatorAllgemein.Text = "Standard mit Multiplikator, nicht ausschaltbar"
                cb_PROAUFM_MultiplikatorPersoenlich.Enabled = False
        End Select
        If objSettings.PROAUFM_MultiplikatorPersoenlich = 1 Then
            cb_PROAUFM_MultiplikatorPersoenlich.Checked = True
        Else
            cb_PROAUFM_MultiplikatorPersoenlich.Checked = False
        End If

        ' This checkbox has no general setting and is never disabled here.
        If objSettings.PROAUFM_TabletNaviOhneStrg = 1 Then
            cb_PROAUFM_TabletNavOhneStrg.Checked = True
        Else
            cb_PROAUFM_TabletNavOhneStrg.Checked = False
        End If

        initComplete = True

    End Sub

    ''' <summary>
    ''' Example: the user ticks the box, so the property becomes 1 and the full settings object goes
    ''' to SaveSettings. Unticking stores 0.
    ''' </summary>
    Private Sub cb_PROAUFM_ZusatztextPersoenlich_CheckedChanged(sender As Object, e As EventArgs) Handles cb_PROAUFM_ZusatztextPersoenlich.CheckedChanged
        If initComplete = True Then
            If cb_PROAUFM_ZusatztextPersoenlich.Checked = True Then
                objSettings.PROAUFM_ZusatztextPersoenlich = 1
            Else
                objSettings.PROAUFM_ZusatztextPersoenlich = 0
            End If
            ' Creates a new manager for every toggle and drops it right after saving.
            Dim objSettingsmanager As New clsSettingsManager
            objSettingsmanager.SaveSettings(objSettings)
            objSettingsmanager = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Handles the multiplier checkbox with the same pattern. Its Enabled state comes from
    ''' PROAUFM_MultiplikatorAllgemein.
    ''' </summary>
    Private Sub cb_PROAUFMMultiplikatorPersoenlich_CheckedChanged(sender As Object, e As EventArgs) Handles cb_PROAUFM_MultiplikatorPersoenlich.CheckedChanged
        If initComplete = True Then
            If cb_PROAUFM_MultiplikatorPersoenlich.Checked = True Then
                objSettings.PROAUFM_MultiplikatorPersoenlich = 1
            Else
                objSettings.PROAUFM_MultiplikatorPersoenlich = 0
            End If
            Dim objSettingsmanager As New clsSettingsManager
            objSettingsmanager.SaveSettings(objSettings)
            objSettingsmanager = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Saves the tablet navigation flag the same way.
    ''' </summary>
    Private Sub cb_PROAUFM_TabletNavOhneStrg_CheckedChanged(sender As Object, e As EventArgs) Handles cb_PROAUFM_TabletNavOhneStrg.CheckedChanged
        If initComplete = True Then
            If cb_PROAUFM_TabletNavOhneStrg.Checked = True Then
                objSettings.PROAUFM_TabletNaviOhneStrg = 1
            Else
                objSettings.PROAUFM_TabletNaviOhneStrg = 0
            End If
            Dim objSettingsmanager As New clsSettingsManager
            objSettingsmanager.SaveSettings(objSettings)
            objSettingsmanager = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The direct-entry checkbox is never disabled by aktualisiereAnzeige, so it stays editable
    ''' even when the general additional-text setting locks the personal checkbox.
    ''' </summary>
    Private Sub cb_PROAUFM_ZusatztextPersoenlichDirekteingabe_CheckedChanged(sender As Object, e As EventArgs) Handles cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.CheckedChanged
        If initComplete = True Then
            If cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.Checked = True Then
                objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 1
            Else
                objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 0
            End If
            Dim objSettingsmanager As New clsSettingsManager
            objSettingsmanager.SaveSettings(objSettings)
            objSettingsmanager = Nothing
        End If

    End Sub
End Class
