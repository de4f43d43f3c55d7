' Handles switching views in the Aufmass panel and setting up and running the completion
' (Abschluss) tab of the order form. The two Aufmass button handlers put one cached control into
' Panel_Aufmass, creating it on first use. They then enable every step button except the one for
' the view just shown. initialisiereAbschlussTabEinmalig fills the completion tab from myAuftrag
' and objSettings and then sets bTabAbschlussInitialisiert. The completion buttons end the working
' time and reload the order, or pass final completion to a method chosen by MontageauftragsART.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.modAppPath
Imports ALVEDOR.MOB.melriTix.modClass
Imports ALVEDOR.MOB.melriTix.modDirectory
Imports ALVEDOR.MOB.melriTix.modDropDown
Imports ALVEDOR.MOB.melriTix.modLogging
Imports ALVEDOR.MOB.melriTix.modProcedures
Imports ALVEDOR.MOB.melriTix.modTransmitData
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBForm
Imports System.IO
Imports Janus.Windows

Imports Janus.Windows.GridEX
Imports ALVEDOR.MOB.bnMOBWartungOnline
Imports ALVEDOR.MOB.bnMOBTermineOnline
Imports ALVEDOR.MOB.bnMOBProjektOnline
Imports ALVEDOR.MOB.bnMOBMontJournOnline
Imports ALVEDOR.MOB.bnMOBRegieOnline
Imports System.Web.Services

Imports ALVEDOR.MOB.bnMOBAdressOnline

Imports ALVEDOR.MOB.bnMOBNotepad.bnMOBNotepad

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ' History 05.03.2013 - Auftragsdaten für History
    Private bTabAbschlussInitialisiert As Boolean

    ''' <summary>
    ''' Its selected index mirrors myAuftrag.Zustellungsart, kept within 0 to 5 when the tab is
    ''' initialised.
    ''' </summary>
    Friend WithEvents cb_AbschlussZustellungsart As System.Windows.Forms.ComboBox
    Friend WithEvents tb_AbschlussUnterzeichner As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Created on the first click and reused after that, so the overview keeps its state between
    ''' view switches.
    ''' </summary>
    Private myCtrlAufmassRaumuebersicht As ctrlAufmassRaumuebersicht

    Private Sub but_Aufmass_Raumuebersicht_Click(sender As System.Object, e As System.EventArgs) Handles but_Aufmass_Raumuebersicht.Click
        ' An open capture control is told it is being hidden before the panel is cleared. This is
        ' skipped if it was never created or is already invisible.
        If Not myCtrlAufmassErfassung Is Nothing Then
            If myCtrlAufmassErfassung.Visible Then
                myCtrlAufmassErfassung.ctrlAufmassErfassung_VisibleChanged(False)
            End If
        End If

        ' InitConnector and InitVorbereitungen run only when the control is created. Later clicks
        ' show the same instance with the order data it got first, even if myAuftrag has changed
        ' since.
        If myCtrlAufmassRaumuebersicht Is Nothing Then
            myCtrlAufmassRaumuebersicht = New ctrlAufmassRaumuebersicht
            myCtrlAufmassRaumuebersicht.InitConnector(objSettings, objConnector, Me)
            myCtrlAufmassRaumuebersicht.InitVorbereitungen(myAuftrag, iHistoryDaten)
            ' Controls.Clear removes the children without disposing them, so the cached controls
            ' can be added again later.
            Panel_Aufmass.Controls.Clear()
            Panel_Aufmass.Controls.Add(myCtrlAufmassRaumuebersicht)
            myCtrlAufmassRaumuebersicht.Dock = DockStyle.Fill
        Else
            Panel_Aufmass.Controls.Clear()
            Panel_Aufmass.Controls.Add(myCtrlAufmassRaumuebersicht)
            myCtrlAufmassRaumuebersicht.Dock = DockStyle.Fill
        End If

        ' die Buttons im Ablauf abändern
        but_Aufmass_ErfassungTablet.Enabled = True
        but_Aufmass_ErfassungTablet.VisualStyle = UI.VisualStyle.OneNote
        but_Aufmass_ErfassungTabelle.Enabled = True
        but_Aufmass_ErfassungTabelle.VisualStyle = UI.VisualStyle.OneNote
        but_Aufmass_CSVImport.Enabled = True
        but_Aufmass_CSVImport.VisualStyle = UI.VisualStyle.OneNote
        ' The button for the view now shown is disabled and drawn Normal, and the others stay
        ' clickable in OneNote style. This marks the active step.
        but_Aufmass_Raumuebersicht.Enabled = False
        but_Aufmass_Raumuebersicht.VisualStyle = UI.VisualStyle.Normal
        but_Aufmass_Einstellungen.Enabled = True
        but_Aufmass_Einstellungen.VisualStyle = UI.VisualStyle.OneNote
    End Sub
    Private Sub but_Aufmass_Einstellungen_Click(sender As System.Object, e As System.EventArgs) Handles but_Aufmass_Einstellungen.Click
        If Not myCtrlAufmassErfassung Is Nothing Then
            If myCtrlAufmassErfassung.Visible Then
                myCtrlAufmassErfassung.ctrlAufmassErfassung_VisibleChanged(False)
            End If
        End If

        ' Unlike the room overview, the settings control receives only the connector and no order
        ' or history data.
        If myCtrlAufmassEinstellungen Is Nothing Then
            myCtrlAufmassEinstellungen = New ctrlAufmassEinstellungen
            myCtrlAufmassEinstellungen.InitConnector(objSettings, objConnector)
            Panel_Aufmass.Controls.Clear()
            Panel_Aufmass.Controls.Add(myCtrlAufmassEinstellungen)
            myCtrlAufmassEinstellungen.Dock = DockStyle.Fill
        Else
            Panel_Aufmass.Controls.Clear()
            Panel_Aufmass.Controls.Add(myCtrlAufmassEinstellungen)
            myCtrlAufmassEinstellungen.Dock = DockStyle.Fill
        End If

        ' die Buttons im Ablauf abändern
        but_Aufmass_ErfassungTablet.Enabled = True
        but_Aufmass_ErfassungTablet.VisualStyle = UI.VisualStyle.OneNote
        but_Aufmass_ErfassungTabelle.Enabled = True
        but_Aufmass_ErfassungTabelle.VisualStyle = UI.VisualStyle.OneNote
        but_Aufmass_CSVImport.Enabled = True
        but_Aufmass_CSVImport.VisualStyle = UI.VisualStyle.OneNote
        but_Aufmass_Raumuebersicht.Enabled = True
        but_Aufmass_Raumuebersicht.VisualStyle = UI.VisualStyle.OneNote
        but_Aufmass_Einstellungen.Enabled = False
        but_Aufmass_Einstellungen.VisualStyle = UI.VisualStyle.Normal
    End Sub
    ''' <summary>
    ''' Pen-input load failures turn InkColEnabled off and are caught here, so the remaining tab
    ''' setup still runs.
    ''' </summary>
    Private Sub initialisiereAbschlussTabEinmalig()
        Try
            frmAuftragsbearbeitung_LoadINK()
        Catch ex As FileNotFoundException
            ' tritt auf, soblad im Runtimedir die DLL's von 3M nicht mehr liegen
            InkColEnabled = False
        Catch ex As Exception
            InkColEnabled = False
            MessageBox.Show("Keine Stift-Eingabe möglich: (2) " + ex.Message)
        End Try

        ' The extra print button is shown only when stock booking is switched on (value 1).
        ' Otherwise it keeps its designer state.
        If objSettings.AllgLagerbuchungAktiv = 1 Then
            but_Abschluss_DruckWeitere.Visible = True
            but_Abschluss_DruckWeitere.Enabled = True
        End If

        ' Label overrides apply only to orders with MontageauftragsART 0 and only when the setting
        ' is non-empty. And evaluates both conditions either way.
        If objSettings.MontAuftragLabelUnterschriftMonteurOverride <> "" And myAuftrag.MontageauftragsART = 0 Then
            gb_Unterschrift_Monteur.Text = objSettings.MontAuftragLabelUnterschriftMonteurOverride
        End If
        If objSettings.MontAuftragLabelUnterschriftKundeOverride <> "" And myAuftrag.MontageauftragsART = 0 Then
            gb_Unterschrift_Kunde.Text = objSettings.MontAuftragLabelUnterschriftKundeOverride
        End If

        ' Example: a Zustellungsart of 3 selects index 3, while -1 or 6 fall back to index 0, so
        ' SelectedIndex is only ever set within 0 to 5.
        If myAuftrag.Zustellungsart >= 0 And myAuftrag.Zustellungsart <= 5 Then
            cb_AbschlussZustellungsart.SelectedIndex = myAuftrag.Zustellungsart
        Else
            cb_AbschlussZustellungsart.SelectedIndex = 0
        End If

        tb_AbschlussUnterzeichner.Text = myAuftrag.Unterzeichner
        bTabAbschlussInitialisiert = True
    End Sub
    ''' <summary>
    ''' The order of steps matters here. myAuftrag is reloaded after the working time has ended, so
    ''' that the time label and the completion status show the stored, updated order.
    ''' </summary>
    Private Sub but_Abschluss_AZtBeenden_Click(sender As System.Object, e As System.EventArgs) Handles but_Abschluss_AZtBeenden.Click
        ' 1) Arbeitszeit beenden
        AZt_Beenden()

        ' myAuftrag aktualisieren
        myAuftrag = clsFunctions.getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)   ' bei History 1 (darf vom User nicht aufgerufen werden)

        ' 2) Arbeitszeitlabel (Anzeige) aktualisieren
        AktualisiereAZt()

        ' 3) Status aktualisieren "Arbeiten beendet ...."
        AktualisiereAbschluss()
    End Sub

    Private Sub but_Abschluss_Abschliessen_Click(sender As System.Object, e As System.EventArgs) Handles but_Abschluss_Abschliessen.Click


        ' Orders opened from already transmitted history data (iHistoryDaten = 1) are refused
        ' before any completion logic runs.
        If iHistoryDaten = 1 Then
            MessageBox.Show("Sie haben einen Vorgang aus den bereits übertragenen Daten geöffnet - hier ist diese Aktion nicht möglich.", "Wurde bereits übertragen", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' MontageauftragsART 3 (Tagesbericht) and 4 (Aufmass) have their own completion routines.
        ' Every other value, 0 included, takes the Montageauftrag path.
        If myAuftrag.MontageauftragsART = 3 Then            ' Tagesbericht

            ' Abschlussmethode für Tagesbericht
            but_Abschluss_Abschliessen_Tagesbericht()

        Else

            If myAuftrag.MontageauftragsART = 4 Then        ' Aufmass

                ' Abschlussmethode für Aufmassauftrag
                but_Abschluss_Abschliessen_Aufmass()

            Else

                ' Abschlussmethode für Montageauftrag
                but_Abschluss_Abschliessen_Montageauftrag()

            End If
        End If     ' Ende montageauftrag

    End Sub
End Class
