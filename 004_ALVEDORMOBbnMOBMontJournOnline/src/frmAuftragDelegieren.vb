' Collects the target Monteur and appointment settings for one order, or for a batch of orders
' when no order is passed, and returns them through public fields that the caller reads after the
' dialog closes: bUebernahmeDurchgefuehrt, iPersonalNr and oTermin, which may have been newly
' created here. The constructor stores its inputs, picks captions from iStatusNachAbschluss and
' calls AktualisiereAnzeige. That method fills the appointment panel and then calls
' AktualisiereGrids to list the Monteure. The confirm handler checks the selection and rights,
' writes the controls into oTermin, sets the flag and closes. The date-picker handlers keep the
' start of the appointment before its end.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bnMOBForm.bnMOBForm

Public Class frmAuftragDelegieren
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    Private objSettings As ALVEDOR.MOB.melriTix.clsSettings

    ''' <summary>
    ''' True only once the confirm handler has passed every check; the cancel button resets it to
    ''' False.
    ''' </summary>
    Public bUebernahmeDurchgefuehrt As Boolean = False

    Public oAuftrag As cls_Auftrag = Nothing

    Public oTermin As cls_Termin = Nothing

    ''' <summary>
    ''' Stays -1 until a grid row is confirmed; it then holds that row's PersonalNr.
    ''' </summary>
    Public iPersonalNr As Integer = -1

    ''' <summary>
    ''' The value 41 selects the delegate captions and changes how the user's own PersonalNr is
    ''' handled in the grid.
    ''' </summary>
    Public iStatusNachAbschluss As Integer = -1

    ''' <summary>
    ''' Filled from the settings in AktualisiereAnzeige, then used by the grid filter and the rights
    ''' check.
    ''' </summary>
    Private EigenePersNr As Integer = -1

    Public bNurEigeneUebernahmeAktiv As Boolean = False

    ''' <summary>
    ''' Stops the cb_NurMM handler from rebuilding the grid before AktualisiereGrids has run once.
    ''' </summary>
    Private bErsteAktualisierungAbgeschlossen As Boolean = False

    Public Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, objAuftrag As ALVEDOR.MOB.melriTix.cls_Auftrag, objTermin As ALVEDOR.MOB.melriTix.cls_Termin, ByVal iStatusNachAbschluss As Integer, ByVal bNurEigeneÜbernahme As Boolean)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        oAuftrag = objAuftrag
        oTermin = objTermin
        ' The parameter has the same name as the field, so Me. is needed to assign the field.
        Me.iStatusNachAbschluss = iStatusNachAbschluss
        bNurEigeneUebernahmeAktiv = bNurEigeneÜbernahme

        ' Status 41 means delegate to another Monteur; any other value means return the unfinished
        ' order.
        If iStatusNachAbschluss = 41 Then
            Me.Text = "Auftrag delegieren"
            Me.but_Delegieren.Text = "Delegieren"
            but_Delegieren.ToolTipText = "Überträgt den Auftrag zurück und delegiert ihn an den gewählten Monteur"
        Else
            Me.Text = "Auftrag -nicht abgeschlossen- zurückübertragen"
            Me.but_Delegieren.Text = "Zurückübertragen"
            but_Delegieren.ToolTipText = "Überträgt den Auftrag mit gewählter Termin-Einstellung zurück ins Hauptsystem"
        End If

        ' This must run after the assignments above, because it reads oAuftrag, oTermin and the
        ' flags.
        AktualisiereAnzeige(objSettings)

    End Sub

    Public Sub AktualisiereAnzeige(ByRef myObjSettings As clsSettings)

        ' Read on each call, so a later call with other settings changes the own-entry handling in
        ' the grid.
        EigenePersNr = myObjSettings.ALVEDORMonteurPersonalNr

        If Not oAuftrag Is Nothing Then
            Me.lbl_Auftragsdaten.Text = oAuftrag.Montageauftragsnummer & vbCrLf
            Me.lbl_Auftragsdaten.Text += oAuftrag.Betreff
        Else
            ' With no order, the panel is hidden further down and the confirm handler skips all
            ' appointment work.
            Me.lbl_Auftragsdaten.Text = "Alle markierten/ausgewählten Aufträge"
        End If

        If Not oAuftrag Is Nothing Then
            ' The default start is the next full hour. At 14:35 it becomes 15:00, and at 23:xx
            ' adding 24 hours gives 00:00 of the next day.
            Me.cal_Terminvereinbarung.Value = DateTime.Today.AddHours(DateTime.Now.Hour + 1)

            ' The default end is start plus PlanStunden, otherwise one hour. For example, 2.5
            ' planned hours from 15:00 gives 17:30.
            If oAuftrag.PlanStunden > 0.0 Then
                Me.cal_TerminvereinbarungBis.Value = Me.cal_Terminvereinbarung.Value.AddHours(oAuftrag.PlanStunden)
            Else
                Me.cal_TerminvereinbarungBis.Value = Me.cal_Terminvereinbarung.Value.AddHours(1)
            End If

            ' If oTermin is Nothing while TerminId is not -1, neither this branch nor the ElseIf
            ' runs, and the defaults set above remain.
            If Not (oTermin Is Nothing) And Not (oAuftrag.TerminId = -1) Then
                'Termin aus eigener Datenhaltung auslesen

                If oTermin.TerminVon > New Date(1960, 1, 1) Then
                    ' Only dates after 1960 count as a set appointment. An earlier value, such as
                    ' the 1899-12-30 empty date written by the confirm handler, counts as none.
                    Me.cb_TerminVereinbart.Checked = True
                    Me.cal_Terminvereinbarung.Enabled = True
                    Me.cal_TerminvereinbarungBis.Enabled = True
                    Me.cal_Terminvereinbarung.Value = oTermin.TerminVon
                    Me.cal_TerminvereinbarungBis.Value = oTermin.TerminBis
                Else
                    Me.cb_TerminVereinbart.Checked = False
                    Me.cal_Terminvereinbarung.Enabled = False
                    Me.cal_TerminvereinbarungBis.Enabled = False
                    ' With no appointment but with planned hours, cb_PlanH is shown checked, so
                    ' that changing the start keeps end = start + PlanStunden.
                    If (oAuftrag.PlanStunden > 0.0) Then
                        Me.cb_PlanH.Visible = True
                        Me.cb_PlanH.Checked = True
                        Me.cb_PlanH.Text = oAuftrag.PlanStunden.ToString & " h (Plan)"
                    End If

                End If

                Me.cb_TerminVereinbart.Enabled = True

                Try
                    Dim iTermStat As Integer = -1

                    ' Only a numeric status from 0 to 5 selects a combo entry. Any other text
                    ' leaves the combo selection unchanged.
                    If Integer.TryParse(oTermin.Status, iTermStat) Then
                        If iTermStat >= 0 And iTermStat <= 5 Then
                            Me.cb_TerminStatus.SelectedIndex = iTermStat
                        End If
                    End If
                Catch
                    Me.cb_TerminStatus.SelectedIndex = 0
                End Try

                Me.tb_Termintext.Text = oTermin.Kurzbezeichnung
                Me.tb_Terminbeschreibung.Text = oTermin.Beschreibung

            ElseIf oAuftrag.TerminId = -1 Then
                ' A Termin equal to Nothing counts as not set, and the pickers stay disabled.
                If Not (oAuftrag.Termin = Nothing) Then
                    Me.cb_TerminVereinbart.Checked = True
                    Me.cal_Terminvereinbarung.Enabled = True
                    Me.cal_TerminvereinbarungBis.Enabled = True
                    Me.cal_Terminvereinbarung.Value = oAuftrag.Termin
                    Me.cal_TerminvereinbarungBis.Value = oAuftrag.TerminBis
                Else
                    Me.cb_TerminVereinbart.Checked = False
                    Me.cal_Terminvereinbarung.Enabled = False
                    Me.cal_TerminvereinbarungBis.Enabled = False
                    If (oAuftrag.PlanStunden > 0.0) Then
                        Me.cb_PlanH.Visible = True
                        Me.cb_PlanH.Checked = True
                        Me.cb_PlanH.Text = oAuftrag.PlanStunden.ToString & " h (Plan)"
                    End If


                End If

                ' Index 1 matches the status "1" that the confirm handler gives a newly created
                ' appointment.
                Me.cb_TerminStatus.SelectedIndex = 1
                Me.tb_Termintext.Text = oAuftrag.Betreff
                Me.tb_Terminbeschreibung.Text = "Termin aus mobiler Monteur, Auftragsnr. " & oAuftrag.Montageauftragsnummer
            End If

        Else
            ' There is no single order to schedule, so the whole appointment panel is hidden.
            Me.Panel_Termin.Visible = False
        End If

        ' The grid is filled last because it needs EigenePersNr, which is set above.
        AktualisiereGrids()

    End Sub

    Private Sub AktualisiereGrids()

        ' Setting Count to 1 removes all data rows and keeps the single fixed header row. New rows
        ' are written at lGridRow, starting at 1.
        Me.Grid_AusgewählterMonteur.Rows.Fixed = 1
        Me.Grid_AusgewählterMonteur.Rows.Count = 1
        Dim lGridRow As Integer = 1

        ' The default preselection is the first data row.
        Dim iIndexAutoSelection As Integer = 1

        Dim ListeMonteure = clsFunctions.getMonteure()

        For Each foundMonteur As cls_Monteur In ListeMonteure

            ' In delegate mode, the user's own entry is listed only when bNurEigeneUebernahmeAktiv
            ' is set, and it is then preselected. Otherwise it is left out.
            If foundMonteur.PersonalNr = EigenePersNr And Me.iStatusNachAbschluss = 41 Then

                If bNurEigeneUebernahmeAktiv = True Then
                    With Me.Grid_AusgewählterMonteur
                        Dim r As C1.Win.C1FlexGrid.Row = .Rows.Add()
                        .SetData(lGridRow, "PersonalNr", foundMonteur.PersonalNr)
                        .SetData(lGridRow, "Name", foundMonteur.Name)
                        iIndexAutoSelection = lGridRow
                        lGridRow += 1
                    End With
                End If
            Else
                ' When cb_NurMM is checked, only Monteure with a non-empty mobDeviceID are listed.
                ' When it is unchecked, every entry is listed.
                If (Not (foundMonteur.mobDeviceID = "") And Me.cb_NurMM.Checked = True) Or Me.cb_NurMM.Checked = False Then

                    With Me.Grid_AusgewählterMonteur


                        Dim r As C1.Win.C1FlexGrid.Row = .Rows.Add()

                        .SetData(lGridRow, "PersonalNr", foundMonteur.PersonalNr)
                        .SetData(lGridRow, "Name", foundMonteur.Name)
                        ' The own row is preselected here only when bNurEigeneUebernahmeAktiv is
                        ' off.
                        If Me.bNurEigeneUebernahmeAktiv = False Then
                            If foundMonteur.PersonalNr = EigenePersNr Then
                                iIndexAutoSelection = lGridRow
                            End If
                        End If

                        lGridRow += 1


                    End With

                End If
            End If

        Next

        ' Selection is skipped when the target row does not exist. For example, an empty list
        ' leaves Count at 1, which is below index 1 + 1.
        If Not (Me.Grid_AusgewählterMonteur.Rows.Count < (iIndexAutoSelection + 1)) Then
            Me.Grid_AusgewählterMonteur.Select(iIndexAutoSelection, 0)
            Me.Grid_AusgewählterMonteur.Refresh()
        End If

        bErsteAktualisierungAbgeschlossen = True


    End Sub

    Private Sub but_Delegieren_Click(sender As Object, e As EventArgs) Handles but_Delegieren.Click

        ' Only rows below the fixed header are accepted as a selection.
        If Me.Grid_AusgewählterMonteur.RowSel > 0 Then
            Try
                ' If parsing fails, for example on an empty cell, the user gets a message and the
                ' dialog stays open.
                Me.iPersonalNr = Int32.Parse(Me.Grid_AusgewählterMonteur.GetData(Me.Grid_AusgewählterMonteur.RowSel, "PersonalNr").ToString())
            Catch ex As Exception
                MessageBox.Show("Monteur konnte nicht ausgewählt werden: " & ex.Message)
                Exit Sub
            End Try

            ' This check applies only when the user picks someone other than himself while
            ' bNurEigeneUebernahmeAktiv is set. It blocks only when both rights are below 2;
            ' either right at level 2 or higher is enough.
            If (bNurEigeneUebernahmeAktiv = True) Then
                If Not (iPersonalNr = Me.EigenePersNr) Then
                    If objSettings.GetRight(clsSettings.BenutzerRecht.DelegierenAusAufgewV) < 2 Then
                        If objSettings.GetRight(clsSettings.BenutzerRecht.DelegierenAllgemein) < 2 Then


                            MessageBox.Show("Sie delegieren aus dem Arbeitsvorrat an einen anderen Monteur. Dazu fehlt Ihnen das allg. Schreib-Recht für das Montageauftragsjournal oder das spezielle Schreib-Recht zum Delegieren von Aufträgen.",
                                                                                     "Fehlendes Recht für diese Aktion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If
                End If
            End If

        Else
            MessageBox.Show("Bitte wählen Sie einen Monteur aus, dem der Auftrag delegiert werden soll.",
                                 "Kein Monteur ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Appointment handling applies only to a single order.
        If Not oAuftrag Is Nothing Then
            'Termin aus Auftragsdaten setzen

            If oTermin Is Nothing Then


                ' A missing appointment is created with fixed defaults. Its type letter comes from
                ' VorgangsArt: 0 gives R, 1 gives P, 2 gives W, and any other value gives O.
                oTermin = New cls_Termin

                '' Typ und Typnr. festzurren:
                oTermin.Art = "F"

                '' Termin-Typ analog zur Auftragsart
                'O = Sonstiges, R = Reparatur, P = Prüfung, W = Wartung
                Select Case oAuftrag.VorgangsArt

                    Case 0
                        'Reparatur
                        oTermin.Typ = "R"

                    Case 1
                        'Prüfung
                        oTermin.Typ = "P"

                    Case 2
                        'Wartung
                        oTermin.Typ = "W"

                    Case Else
                        'Sonstiges
                        oTermin.Typ = "O"

                End Select

                ' This initial status is overwritten below whenever the combo holds an index from
                ' 0 to 5.
                oTermin.Status = "1"

                ' Wartung appointments take TypNr from WAnlagenNr and WartTerminNr from
                ' VorgangsNr. All other types take TypNr from VorgangsNr. Empty source strings
                ' leave the field unset.
                If oTermin.Typ = "W" Then
                    If Not oAuftrag.WAnlagenNr = "" Then
                        oTermin.TypNr = oAuftrag.WAnlagenNr
                    End If
                    If Not oAuftrag.VorgangsNr = "" Then
                        oTermin.WartTerminNr = oAuftrag.VorgangsNr
                    End If

                Else
                    If Not oAuftrag.VorgangsNr = "" Then
                        oTermin.TypNr = oAuftrag.VorgangsNr
                    End If
                End If

                oTermin.TerminArt = "F"

                oTermin.Kurzbezeichnung = Me.tb_Termintext.Text
                oTermin.Beschreibung = Me.tb_Terminbeschreibung.Text
                oTermin.TerminDauertermin = "0"

                If Not oAuftrag.AdrNrGes = "" Then
                    oTermin.Adresse = oAuftrag.AdrNrGes
                End If

                oTermin.BStatus = 0
                oTermin.BTyp = 0

                oTermin.WV = False
                oTermin.WVDatum = DateTime.Now

                oTermin.WartMK = 0
                oTermin.TerminSerieID = 0
                oTermin.Createuser = Me.objSettings.ALVEDORUserID
                oTermin.Createdate = System.DateTime.Now

            End If

            If Not oTermin Is Nothing Then

                '' Inhalte in Objekt setzen              
                oTermin.TerminVon = Me.cal_Terminvereinbarung.Value
                oTermin.TerminBis = Me.cal_TerminvereinbarungBis.Value

                ' This date marks "no appointment" when the checkbox is cleared.
                ' AktualisiereAnzeige treats any date before 1960 the same way.
                Dim LeerDatum As New Date(1899, 12, 30)

                If Not Me.cb_TerminVereinbart.Checked Then
                    oTermin.TerminVon = LeerDatum
                    oTermin.TerminBis = LeerDatum
                End If

                ' The check runs after blanking, so two equal empty dates pass. A range such as
                ' 10:00 to 09:00 is rejected and the dialog stays open.
                If oTermin.TerminVon > oTermin.TerminBis Then
                    MessageBox.Show("Der Endzeitpunkt des Termins muss nach dem Anfangszeitpunkt liegen ! Bitte korrigieren Sie Ihre Eingabe.", "Terminzeiten nicht gültig", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                oTermin.WV = False
                ' The WVDatum of Now set for a new appointment is replaced by the empty date here.
                oTermin.WVDatum = LeerDatum

                oTermin.Edituser = Me.objSettings.ALVEDORUserID
                oTermin.Editdate = System.DateTime.Now

                ' A selected index from 0 to 5 is stored as status text. With no selection (-1),
                ' the previous status is kept.
                If Me.cb_TerminStatus.SelectedIndex > -1 And Me.cb_TerminStatus.SelectedIndex <= 5 Then
                    oTermin.Status = Me.cb_TerminStatus.SelectedIndex.ToString
                End If

                oTermin.Kurzbezeichnung = tb_Termintext.Text
                oTermin.Beschreibung = tb_Terminbeschreibung.Text

            Else
                MessageBox.Show("Termin konnte nicht erstellt werden.")
                Exit Sub
            End If
        End If

        ' This point is reached only after every check has passed; the caller uses the flag to
        ' decide whether to apply the result.
        Me.bUebernahmeDurchgefuehrt = True

        Me.Close()

    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click

        ' Closing through this button always reports that nothing was done.
        Me.bUebernahmeDurchgefuehrt = False

        Me.Close()

    End Sub

    Private Sub cb_TerminVereinbart_CheckedChanged(sender As Object, e As EventArgs) Handles cb_TerminVereinbart.CheckedChanged
        ' Both pickers are editable only while an appointment is marked as agreed.
        If Me.cb_TerminVereinbart.Checked = True Then
            Me.cal_Terminvereinbarung.Enabled = True
            Me.cal_TerminvereinbarungBis.Enabled = True
        ElseIf Me.cb_TerminVereinbart.Checked = False Then
            Me.cal_Terminvereinbarung.Enabled = False
            Me.cal_TerminvereinbarungBis.Enabled = False
        End If
    End Sub

    Private Sub cal_Terminvereinbarung_ValueChanged(sender As Object, e As EventArgs) Handles cal_Terminvereinbarung.ValueChanged
        ' A start later than the end pushes the end to start + 1 h. If cb_PlanH is checked, the
        ' end is then set to start + PlanStunden. For example, 15:00 with 3 planned hours gives
        ' 18:00.
        If Me.cal_Terminvereinbarung.Value > Me.cal_TerminvereinbarungBis.Value Then Me.cal_TerminvereinbarungBis.Value = Me.cal_Terminvereinbarung.Value.AddHours(1)

        If Me.cb_PlanH.Checked = True Then Me.cal_TerminvereinbarungBis.Value = Me.cal_Terminvereinbarung.Value.AddHours(Me.oAuftrag.PlanStunden)

    End Sub

    Private Sub cal_TerminvereinbarungBis_ValueChanged(sender As Object, e As EventArgs) Handles cal_TerminvereinbarungBis.ValueChanged
        ' An end earlier than the start pulls the start to end − 1 h. That change raises the start
        ' handler, which can move the end again while cb_PlanH is checked.
        If Me.cal_Terminvereinbarung.Value > Me.cal_TerminvereinbarungBis.Value Then Me.cal_Terminvereinbarung.Value = Me.cal_TerminvereinbarungBis.Value.AddHours(-1)
    End Sub

    Private Sub cb_NurMM_CheckedChanged(sender As Object, e As EventArgs) Handles cb_NurMM.CheckedChanged
        ' Toggling the filter rebuilds the list, and the preselection is calculated again.
        If Me.bErsteAktualisierungAbgeschlossen = True Then
            Me.AktualisiereGrids()
        End If
    End Sub

    Private Sub frmAuftragDelegieren_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
