' Lets the user pick additional workers and copies every working-time record of the current
' assembly order onto each of them. On load it restores the window layout, fetches the workers and
' the user's additional staff list, and fills the grid through AktualisiereAnzeige; the two radio
' buttons refill it later. The accept button collects the checked rows, clones each time record
' once per chosen worker and inserts the copies one by one. bDuplizierenDurchgeführt tells the
' caller whether any copies were written, so it can refresh its display.
Imports ALVEDOR.MOB.melriTix.clsConstants
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsMessages
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBButtons.bnMOBButton
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Text

Public Class frmArbZtDuplizieren

#Region "Properties"
    Friend objSettings As clsSettings
    Friend objConnector As clsConnector
    Friend myAuftragID As Integer = -1
    Friend myMontageauftragsnummer As String = ""
    Private myMontageauftrag As cls_Auftrag = Nothing
    Friend iMontageauftragsART As Integer = 0
    Friend iHistoryDaten As Integer = 0
    ''' <summary>
    ''' Stays False until the first grid fill ends, so CheckedChanged events raised before that,
    ''' such as during form setup, do not start a refill.
    ''' </summary>
    Private GridComplete As Boolean = False
    Friend myMonteure As List(Of cls_Monteur)
    Friend myPersonalZusätzlich As List(Of Integer)
    ''' <summary>
    ''' Set True when all or some copies were saved, just before the form closes. It stays False on
    ''' cancel or when no insert succeeded.
    ''' </summary>
    Public bDuplizierenDurchgeführt As Boolean = False
#End Region

#Region "Fensterevents"

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal iMyAuftragID As Integer, ByVal sMyMontageauftragsnummer As String, ByRef oMontageauftrag As cls_Auftrag, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer)
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector
        myAuftragID = iMyAuftragID
        myMontageauftragsnummer = sMyMontageauftragsnummer
        myMontageauftrag = oMontageauftrag
        Me.iMontageauftragsART = iMontageauftragsART
        Me.iHistoryDaten = iHistoryDaten

    End Sub

    Private Sub frmArbZtDuplizieren_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmArbZtDuplizieren", True)
        myMonteure = getMonteure()
        myPersonalZusätzlich = objSettings.PersonalZusätzlich
        ' The team view is offered only when the additional staff list exists and has entries,
        ' which keeps the team filter from reaching Contains on Nothing through this button.
        If myPersonalZusätzlich IsNot Nothing Then
            If myPersonalZusätzlich.Count = 0 Then
                ' this user is no team leader
                rb_AnzeigeTeam.Enabled = False
            End If
        Else
            rb_AnzeigeTeam.Enabled = False
        End If

        AktualisiereAnzeige()

    End Sub

    Private Sub frmArbZtDuplizieren_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmArbZtDuplizieren", True)

    End Sub

#End Region

#Region "Funktionen"

    Private Sub AktualisiereAnzeige()
        GridComplete = False
        ' clean up grid
        Dim i As Integer
        ' Row 0 is the header, so data rows are removed from the last one down to 1. Going
        ' backwards keeps the remaining indexes valid, so with 4 rows, rows 3, 2 and 1 are removed
        ' in that order.
        For i = Grid_VerfügbareMonteure.Rows.Count - 1 To 1 Step -1
            Grid_VerfügbareMonteure.Rows.Remove(i)
        Next

        ' After the cleanup only the header remains, so each row added at the end has index j. j
        ' starts at 1 and rises once per added row.
        Dim j As Integer = 1  'counter for shift of exisitng grid entries
        For Each m As cls_Monteur In myMonteure
            ' The worker whose PersonalNr matches the logged-in ALVEDOR worker is left out, so
            ' records are never copied onto the user's own entry.
            If m.PersonalNr = objSettings.ALVEDORMonteurPersonalNr Then
                ' diesen Monteur nicht anzeigen
            Else
                If rb_AnzeigeAlle.Checked Then
                    ' Anzeige aller Monteure
                    Dim myNewRow As C1.Win.C1FlexGrid.Row = Grid_VerfügbareMonteure.Rows.Add()
                    Grid_VerfügbareMonteure.SetData(j, "PersonalNr", m.PersonalNr, False)
                    Grid_VerfügbareMonteure.SetData(j, "Name", m.Name, False)
                    ' The 'all' view starts with every row unchecked, while the team view below
                    ' pre-checks every team member.
                    Grid_VerfügbareMonteure.SetData(j, "Auswahl", False, False)
                    j += 1
                ElseIf rb_AnzeigeTeam.Checked Then
                    If myPersonalZusätzlich.Contains(m.PersonalNr) Then
                        Dim myNewRow As C1.Win.C1FlexGrid.Row = Grid_VerfügbareMonteure.Rows.Add()
                        Grid_VerfügbareMonteure.SetData(j, "PersonalNr", m.PersonalNr, False)
                        Grid_VerfügbareMonteure.SetData(j, "Name", m.Name, False)
                        Grid_VerfügbareMonteure.SetData(j, "Auswahl", True, False)
                        j += 1
                    End If
                End If

            End If
        Next
        GridComplete = True
    End Sub

#End Region

#Region "Buttonfunktionen"

    Private Sub but_Übernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Übernehmen.Click
        ' Erzeuge Liste mit ausgewählten Monteuren
        Dim monteureAusListe As New List(Of cls_Monteur)
        Dim i As Integer
        ' Starts at 1 to skip the header. The cell text is parsed back into a Boolean and a
        ' PersonalNr, and the first worker in myMonteure with that number is added to the list.
        For i = 1 To Grid_VerfügbareMonteure.Rows.Count - 1
            If Boolean.Parse(Grid_VerfügbareMonteure.GetData(i, "Auswahl").ToString) Then
                Dim iPersonalNr As Integer = Integer.Parse(Grid_VerfügbareMonteure.GetData(i, "PersonalNr").ToString)
                For Each mon As cls_Monteur In myMonteure
                    If mon.PersonalNr = iPersonalNr Then
                        monteureAusListe.Add(mon)
                        Exit For
                    End If
                Next
            End If
        Next
        ' With nothing selected the form stays open and nothing is written.
        If monteureAusListe.Count = 0 Then
            MessageBox.Show("Sie haben keine zusätzlichen Mitarbeiter ausgewählt, auf welche die bestehenden Arbeitszeit-Daten dupliziert werden sollen. Mit 'Abbrechen' können Sie das Fenster ohne Aktion schliessen.", "Keine Auswahl", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        ' alles dupliziert geht --> default yes
        Dim bDuplizierenErfolgreich As Boolean = True
        Dim iAnzahlNeueZeilen As Integer = 0
        ' hole alle Zeiten
        Dim AktuelleZeiten As List(Of cls_Arbeitszeit) = getAuftragAZten(myMontageauftrag.ID, myMontageauftrag.MontageauftragsART, iHistoryDaten)
        For Each m As cls_Monteur In monteureAusListe
            For Each anAZ As cls_Arbeitszeit In AktuelleZeiten
                ' Each copy is a clone, so the source record is not changed. It gets the target
                ' worker, a new creation stamp and cleared edit fields.
                Dim nichtRestAZ As cls_Arbeitszeit = DirectCast(anAZ.Clone(), cls_Arbeitszeit)
                nichtRestAZ.PersonalNr = m.PersonalNr
                nichtRestAZ.Name = m.Name
                nichtRestAZ.Createdate = Date.Now
                nichtRestAZ.Createuser = objSettings.ALVEDORMonteurBenutzerKrzl
                nichtRestAZ.Editdate = Date.MinValue
                nichtRestAZ.Edituser = Nothing
                ' sichern
                If bDuplizierenErfolgreich Then
                    bDuplizierenErfolgreich = insertAuftragAZt(nichtRestAZ, myMontageauftrag.MontageauftragsART, iHistoryDaten)
                    If bDuplizierenErfolgreich = True Then
                        iAnzahlNeueZeilen = iAnzahlNeueZeilen + 1
                    End If
                End If
            Next
        Next
        ' meldung über erfolg
        If bDuplizierenErfolgreich Then
            MessageBox.Show("Das duplizieren auf " & monteureAusListe.Count.ToString & " weitere Mitarbeiter war erfolgreich. Die Anzeige wird nun aktualisiert", "Duplizierung erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            bDuplizierenDurchgeführt = True
            Me.Close()
        Else
            ' When nothing was written, the form stays open and the flag stays False. When some
            ' rows were written, the flag is set so the caller refreshes before any retry.
            If iAnzahlNeueZeilen = 0 Then
                MessageBox.Show("Das duplizieren konnte nicht durchgeführt werden.", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Das duplizieren konnte nur teilweise durchgeführt werden. Daher wird das Fenster geschlossen und die Anzeige aktualisiert. Bevor Sie es nochmal versuchen löschen Sie ggf. überflüssige Zeilen.", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bDuplizierenDurchgeführt = True
                Me.Close()
            End If
        End If
    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        ' Abbrechen Formular
        Me.Close()
    End Sub

    'Reaktion auf check Änderung
    Private Sub rb_AnzeigeAlle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_AnzeigeAlle.CheckedChanged
        ' Both radio buttons raise CheckedChanged when the choice switches. Each change refills
        ' the grid only after the first fill has finished.
        If GridComplete Then AktualisiereAnzeige()
    End Sub
    Private Sub rb_AnzeigeTeam_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_AnzeigeTeam.CheckedChanged
        If GridComplete Then AktualisiereAnzeige()
    End Sub

#End Region

End Class
