' Dialog for duplicating measurement rows: the user either picks an existing explanation from the
' combo box or enters a new one. A new entry is added to the shared explanation list, and the
' whole list is serialized and stored under the key "AE-" plus the order's VorgangsNr. The outcome
' is left in the public fields bAuswahlUndUebernahme, sAuswahlErläuterung and
' bNeueErläuterungHinzugefügt for the caller to read after the form closes.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix
Imports System.Collections.Generic

Public Class frmAufmassZeilenDuplizierOptionen
    Dim oAufmass As bnMOBBasis.cls_Auftrag = Nothing
    Dim lErläuterungen As List(Of cls_ProjektAufmassErläuterung) = Nothing
    Public bAuswahlUndUebernahme As Boolean = False
    Public bNeueErläuterungHinzugefügt As Boolean = False
    Public sAuswahlErläuterung As String = ""

    ''' <summary>
    ''' bErlListe is kept by reference, so a new explanation added later also appears in the
    ''' caller's list.
    ''' </summary>
    Public Sub New(ByVal objAufmass As bnMOBBasis.cls_Auftrag, ByVal bErlListe As List(Of cls_ProjektAufmassErläuterung), ByVal iAnzZeilen As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        oAufmass = objAufmass
        lErläuterungen = bErlListe
        lbl_AktionAnzahl.Text = "Es werden " & iAnzZeilen.ToString & " Aufamsszeilen dupliziert und dabei"
        aktualisiereAnzeige() 'CB füllen und ggf. Vorbelegung machen   
    End Sub
    ''' <summary>
    ''' Rebuilds the combo box from lErläuterungen and restores the previous selection by text,
    ''' because Items.Clear discards it.
    ''' </summary>
    Public Sub aktualisiereAnzeige() 'CB füllen und ggf. Vorbelegung machen 
        Dim sBisherigeAuswahl As String = ""
        If Not cb_Erlaeuterung.SelectedIndex < 0 Then sBisherigeAuswahl = cb_Erlaeuterung.SelectedItem.ToString
        Dim iIndexSel As Integer = -1
        cb_Erlaeuterung.Items.Clear()
        Dim iCurIndex As Integer = 0
        For Each lErlListeEintrag As cls_ProjektAufmassErläuterung In lErläuterungen
            If lErlListeEintrag.AufmassNrSpezifisch = False _
                Or lErlListeEintrag.AufmassNrSpezifisch = True And lErlListeEintrag.AufmassNrGueltig = oAufmass.PlanStunden Then
                cb_Erlaeuterung.Items.Add(lErlListeEintrag.Erlaeuterung)
                ' iCurIndex counts only the added items, so it matches the combo box position
                ' rather than the list position.
                If lErlListeEintrag.Erlaeuterung = sBisherigeAuswahl Then iIndexSel = iCurIndex
                iCurIndex += 1
            End If
        Next
        ' Stays -1 when the previous text is no longer listed, which leaves nothing selected.
        cb_Erlaeuterung.SelectedIndex = iIndexSel
    End Sub

    Private Sub rb_AktionErläuterung_neu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_AktionErläuterung_neu.CheckedChanged
        If rb_AktionErläuterung_neu.Checked = True Then
            tb_Erläuterung.Enabled = True
            cb_Erlaeuterung.Enabled = False
        End If
    End Sub
    Private Sub rb_AktionErläuterung_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_AktionErläuterung.CheckedChanged
        If rb_AktionErläuterung.Checked = True Then
            tb_Erläuterung.Enabled = False
            cb_Erlaeuterung.Enabled = True
        End If
    End Sub
    Private Sub cb_Erlaeuterung_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Erlaeuterung.SelectedIndexChanged
        ' Copies the chosen text into the text box, so switching to the new-entry option starts
        ' from it.
        tb_Erläuterung.Text = cb_Erlaeuterung.SelectedItem.ToString
    End Sub

    Private Sub but_Übernahme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Übernahme.Click
        If rb_AktionErläuterung.Checked = True Then
            If Not cb_Erlaeuterung.SelectedIndex < 0 Then
                If Not cb_Erlaeuterung.SelectedIndex < 0 Then
                    sAuswahlErläuterung = cb_Erlaeuterung.SelectedItem.ToString
                    ' The placeholder entry is returned as an empty explanation.
                    If sAuswahlErläuterung = "* ohne Erläuterung *" Then
                        sAuswahlErläuterung = ""
                    End If
                    bAuswahlUndUebernahme = True
                    ' References are dropped before closing; the result fields remain for the
                    ' caller.
                    oAufmass = Nothing
                    lErläuterungen = Nothing
                    Me.Close()
                Else
                End If
            Else
            End If
        ElseIf rb_AktionErläuterung_neu.Checked = True Then
            ' The form closes only if the new explanation was validated and stored; otherwise it
            ' stays open with its message shown.
            If addErläuterung() Then
                sAuswahlErläuterung = tb_Erläuterung.Text
                bAuswahlUndUebernahme = True
                oAufmass = Nothing
                lErläuterungen = Nothing
                Me.Close()
            Else
            End If
        Else
        End If
    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        bAuswahlUndUebernahme = False
        oAufmass = Nothing
        lErläuterungen = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when storing succeeded; empty text or a duplicate shows a message and
    ''' returns False without touching the list.
    ''' </summary>
    Private Function addErläuterung() As Boolean
        Dim bRet As Boolean
        Dim bRetDB As Boolean = False 'default
        Dim oNeueErläuterung As cls_ProjektAufmassErläuterung
        If tb_Erläuterung.Text = "" Then
            MessageBox.Show("Sie haben keinen Erläuterungs-Text eingegeben.", "Text eingeben", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf existiertBereits(tb_Erläuterung.Text) Then
            MessageBox.Show("Die eingegebene Erläuterung '" & tb_Erläuterung.Text & "' existiert bereits." & vbNewLine, _
                            "Keine Doppelt-Nennung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            If lErläuterungen Is Nothing Then lErläuterungen = New List(Of cls_ProjektAufmassErläuterung)
            oNeueErläuterung = New cls_ProjektAufmassErläuterung
            oNeueErläuterung.Erlaeuterung = tb_Erläuterung.Text
            ' New entries are never number-specific, so the filter in aktualisiereAnzeige always
            ' lists them.
            oNeueErläuterung.AufmassNrSpezifisch = False
            oNeueErläuterung.AufmassNrGueltig = -1
            lErläuterungen.Add(oNeueErläuterung)
            ' Sorting before serializing means the list is stored in the element type's default
            ' order.
            lErläuterungen.Sort()
            Dim objSettingManager As New clsSettingsManager
            Dim sAusgabeString As String = objSettingManager.SerializeAufmassErlaeuterungen(lErläuterungen)
            bRetDB = setGrdFeld("AE-" & oAufmass.VorgangsNr, sAusgabeString)
            If bRetDB Then
                bNeueErläuterungHinzugefügt = True
            Else
                ' On a failed store, the entry is removed so the in-memory list matches what was
                ' saved.
                lErläuterungen.Remove(oNeueErläuterung)
            End If
        End If
        bRet = bRetDB
        Return bRet
    End Function
    Private Function existiertBereits(ByVal sNeuerText As String) As Boolean
        Dim bRet As Boolean = False
        If Not lErläuterungen Is Nothing Then
            For Each alterText As cls_ProjektAufmassErläuterung In lErläuterungen
                ' The comparison is case-insensitive through ToUpper, so "Abc" counts as a
                ' duplicate of "ABC"; a Nothing list never yields a duplicate.
                If alterText.Erlaeuterung.ToUpper = sNeuerText.ToUpper Then
                    bRet = True
                    Exit For
                End If
            Next
        End If
        Return bRet
    End Function

End Class
