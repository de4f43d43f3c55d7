Imports System.ComponentModel
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.Klassen_Objekte
Imports ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe.Manager

Namespace _40_Zeitmeldungen.Erfassungshilfe
    ''' <summary>
    ''' Erfassungshilfe für die Arbeitszeiten eines Auftrags: ein Tag, Beginn und Ende, die Monteure,
    ''' die Pausen (Firmen-Pausenautomatik oder persönliche Pausen) und der Lohnartensplit ergeben
    ''' über den ArbeitszeitManager die Zeilen; "Übernehmen" gibt sie als cls_Arbeitszeit des
    ''' Auftrags an den Aufrufer (UebernahmeArbeitszeiten).
    ''' </summary>
    Public Class Erfassungshilfe
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Raised only from the Übernehmen button, once per click, with the proposed rows already
        ''' mapped to the order's cls_Arbeitszeit and the state of the "delete existing times first"
        ''' box; the handler decides what to do with them.
        ''' </summary>
        Public Event UebernahmeArbeitszeiten(arbeitszeiten As List(Of cls_Arbeitszeit), vorloeschen As Boolean)

        Private ReadOnly _settings As clsSettings
        Private ReadOnly _arbeitszeitManager As ArbeitszeitManager
        Private ReadOnly _monteurManager As MonteurManager
        ''' <summary>
        ''' Replaced by a new list on every Berechne, which is why the grid is re-bound each time
        ''' rather than bound once.
        ''' </summary>
        Private _arbeitszeiten As New BindingList(Of Arbeitszeit)

        Friend WithEvents dt_Datum As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(100, 10), .Width = 130}
        Friend WithEvents time_VON As New TimePicker With {.Location = New Point(10, 45)}
        Friend WithEvents time_BIS As New TimePicker With {.Location = New Point(320, 45)}
        Friend WithEvents clb_Monteure As New CheckedListBox With {.Location = New Point(630, 10), .Size = New Size(250, 180), .CheckOnClick = True}
        Friend WithEvents cb_Lohnartensplit As New CheckBox With {.Text = "Lohnartensplit (Firmeneinstellung)", .Location = New Point(10, 200), .AutoSize = True}
        Friend WithEvents cb_PausenFirma As New CheckBox With {.Text = "Pausenabzug (Firmeneinstellung)", .Location = New Point(10, 225), .AutoSize = True}
        Friend WithEvents cb_PausenPersoenlich As New CheckBox With {.Text = "Pausenabzug (persönliche Einstellung)", .Location = New Point(300, 225), .AutoSize = True}
        Friend WithEvents but_PersoenlichePausen As New Button With {.Text = "Persönliche Pausen ...", .Location = New Point(630, 220), .Width = 250}
        Friend WithEvents Grid_Vorschau As New DataGridView With {.Location = New Point(10, 255), .Size = New Size(870, 220), .ReadOnly = True,
            .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Friend WithEvents cb_Vorloeschen As New CheckBox With {.Text = "Vorhandene Arbeitszeiten des Auftrags vorher löschen", .Location = New Point(10, 487), .AutoSize = True}
        Friend WithEvents but_Uebernehmen As New Button With {.Text = "Übernehmen", .Location = New Point(640, 482), .Width = 115}
        Friend WithEvents but_Schliessen As New Button With {.Text = "Schließen", .Location = New Point(765, 482), .Width = 115}

        ''' <summary>
        ''' Order matters: the managers must exist before the technician list and Berechne use them,
        ''' and the controls get their values before the single first Berechne at the end.
        ''' </summary>
        Public Sub New(auftrag As cls_Auftrag, settings As clsSettings)
            _settings = settings
            _arbeitszeitManager = New ArbeitszeitManager(auftrag, settings)
            _monteurManager = New MonteurManager(settings)

            Me.Text = "Erfassungshilfe Arbeitszeiten - " & auftrag.Montageauftragsnummer
            Me.ClientSize = New Size(890, 520)
            Me.StartPosition = FormStartPosition.CenterParent
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.Controls.Add(New Label With {.Text = "Tag", .Location = New Point(10, 13), .AutoSize = True})
            Me.Controls.AddRange(New Control() {dt_Datum, time_VON, time_BIS, clb_Monteure, cb_Lohnartensplit, cb_PausenFirma,
                                 cb_PausenPersoenlich, but_PersoenlichePausen, Grid_Vorschau, cb_Vorloeschen, but_Uebernehmen, but_Schliessen})

            dt_Datum.Value = Date.Today
            time_VON.SetTime(7, 0)
            time_BIS.SetTime(16, 0)

            For Each oMonteur As cls_Monteur In _monteurManager.GetMonteure()
                ' Items.Add with a Boolean pre-checks only the technician whose PersonalNr equals
                ' the configured one, so a fresh dialog proposes times for that person alone.
                clb_Monteure.Items.Add(oMonteur, oMonteur.PersonalNr = settings.ALVEDORMonteurPersonalNr)
            Next
            clb_Monteure.DisplayMember = "Name"

            Using oSettingsManager As New SettingsManager()
                Dim oEinst As ErfassungshilfeSettings = oSettingsManager.GetEinstellungen()
                cb_Lohnartensplit.Checked = oEinst.LohnartensplitFirmeneinstellungAktiv
                cb_PausenFirma.Checked = oEinst.PausenabzugFirmeneinstellungAktiv
                cb_PausenPersoenlich.Checked = oEinst.PausenabzugPersoenlicheEinstellungAktiv
            End Using
            ' Enabled is set after Checked, so a box saved as checked stays ticked but greyed out
            ' when the company feature is off; Berechne therefore tests Enabled as well as Checked
            ' for these two boxes.
            cb_Lohnartensplit.Enabled = _settings.LohnartensplitSettings.LohnartenSplitAktiv
            cb_PausenFirma.Enabled = _settings.PausenautomatikSettings.PausenautomatikAktiv

            Grid_Vorschau.DataSource = _arbeitszeiten
            Berechne()
        End Sub

        ''' <summary>Die Zeilen aus den aktuellen Angaben neu berechnen.</summary>
        Friend Sub Berechne()
            ' Both ends use the same picked day, and the args below read them back from the
            ' manager instead of from the pickers.
            _arbeitszeitManager.SetArbeitszeitVon(dt_Datum.Value, time_VON.GetTime())
            _arbeitszeitManager.SetArbeitszeitBis(dt_Datum.Value, time_BIS.GetTime())

            ' Technicians come from the boxes ticked right now; the wage-type split counts only
            ' when its box is both ticked and enabled.
            Dim args As New ArbeitszeitenArgs With {
                .ArbeitszeitVon = _arbeitszeitManager.GetArbeitszeitVon(),
                .ArbeitszeitBis = _arbeitszeitManager.GetArbeitszeitBis(),
                .Monteure = _monteurManager.GetCheckedMonteure(clb_Monteure),
                .LohnartenSplitFirmeneinstellungAktiv = cb_Lohnartensplit.Checked AndAlso cb_Lohnartensplit.Enabled,
                .PausenabzugPersoenlicheEinstAktiv = cb_PausenPersoenlich.Checked}

            ' Personal breaks take precedence: with both break boxes ticked, the company breaks
            ' are ignored. With neither ticked, or personal settings without a break list,
            ' args.Pausen stays the empty list created by ArbeitszeitenArgs.
            If cb_PausenPersoenlich.Checked Then
                Using oPausenManager As New PausensettingsManager()
                    args.PausenabzugPersoenlicheEinstellung = oPausenManager.GetPersoenlichePausenSettings()
                End Using
                If args.PausenabzugPersoenlicheEinstellung.Pausen IsNot Nothing Then
                    args.Pausen = New BindingList(Of Pause)(args.PausenabzugPersoenlicheEinstellung.Pausen)
                End If
            ElseIf cb_PausenFirma.Checked AndAlso cb_PausenFirma.Enabled Then
                args.Pausen = New BindingList(Of Pause)(_settings.PausenautomatikSettings.Pausen)
            End If

            ' The whole result replaces the previous rows; nothing from an earlier calculation is
            ' kept.
            _arbeitszeiten = _arbeitszeitManager.GetArbeitszeiten(args)
            Grid_Vorschau.DataSource = _arbeitszeiten
        End Sub

        Private Sub Angaben_Changed(sender As Object, e As EventArgs) Handles dt_Datum.ValueChanged, cb_Lohnartensplit.CheckedChanged,
                cb_PausenFirma.CheckedChanged, cb_PausenPersoenlich.CheckedChanged, time_VON.TimePickerChanged, time_BIS.TimePickerChanged
            ' Setting Value and Checked in the constructor fires these events before the window
            ' handle exists; the guard skips those calls, and the constructor's own Berechne
            ' covers them.
            If _arbeitszeiten Is Nothing OrElse Not Me.IsHandleCreated Then Exit Sub
            Berechne()
        End Sub

        ''' <summary>
        ''' BeginInvoke posts Berechne to the message queue, so GetCheckedMonteure runs after the
        ''' list has applied the new check state.
        ''' </summary>
        Private Sub clb_Monteure_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles clb_Monteure.ItemCheck
            ' der Haken ist erst nach dem Ereignis gesetzt
            Me.BeginInvoke(New MethodInvoker(AddressOf Berechne))
        End Sub

        ''' <summary>
        ''' The dialog is modal, so Berechne runs only after it closes; edited personal breaks show
        ''' up in the preview only if the personal-break box is ticked.
        ''' </summary>
        Private Sub but_PersoenlichePausen_Click(sender As Object, e As EventArgs) Handles but_PersoenlichePausen.Click
            Using frm As New PersoenlichePausenSettings()
                frm.ShowDialog(Me)
            End Using
            Berechne()
        End Sub

        ''' <summary>
        ''' The raw Checked states are saved, including those of disabled boxes, so they come back
        ''' on the next open even if the feature is off now.
        ''' </summary>
        Private Sub but_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click
            Using oSettingsManager As New SettingsManager()
                oSettingsManager.SaveEinstellungen(New ErfassungshilfeSettings With {
                    .LohnartensplitFirmeneinstellungAktiv = cb_Lohnartensplit.Checked,
                    .PausenabzugFirmeneinstellungAktiv = cb_PausenFirma.Checked,
                    .PausenabzugPersoenlicheEinstellungAktiv = cb_PausenPersoenlich.Checked})
            End Using
            ' Recalculating right before raising the event makes sure the caller gets rows that
            ' match the inputs as they are at the click.
            Berechne()
            RaiseEvent UebernahmeArbeitszeiten(_arbeitszeitManager.Map2Arbeitszeit(_arbeitszeiten), cb_Vorloeschen.Checked)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        ''' <summary>
        ''' Closing this way raises no event and saves no settings, so the order's times stay as
        ''' they were.
        ''' </summary>
        Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
            Me.Close()
        End Sub

    End Class
End Namespace
