' Provides a dialog that appends one measurement line for a single position to the active
' measurement sheet of an order. After construction, initAnzeigen must run first: it fills the
' labels and loads the explanation list from the grid field "AE-" plus the process number. While
' the user types a calculation, tb_Rechenansatz_TextChanged normalises decimal separators and
' shows the result. On take-over, the input is split into an optional area prefix before ":" and a
' formula, which is evaluated again; a new explanation may be saved, and then a cls_ProjektAufmass
' row is inserted. The caller reads bAuswahlUndUebernahme, bNeueErläuterungHinzugefügt and
' sAuswahlErläuterung after the form closes.
Imports ALVEDOR.MOB.melriTix
Imports System.ComponentModel


Public Class frmAufmassExternZeileEinfügen

    Private objSettings As clsSettings
    ''' <summary>
    ''' PlanStunden of this object serves as the measurement sheet number throughout: in the label,
    ''' in the explanation filter and in the row key.
    ''' </summary>
    Private oAufmass As cls_Auftrag = Nothing

    Private oPosition As cls_Position = Nothing

    ''' <summary>
    ''' Shared by initAnzeigen, addErläuterung and existiertBereits; holds every stored explanation,
    ''' including those filtered out of the combo box.
    ''' </summary>
    Private lErläuterungen As List(Of cls_ProjektAufmassErläuterung) = Nothing
    Private lZusatzinfos As List(Of cls_ProjektAufmassZusatzinfo) = Nothing


    Private bIsInitialized As Boolean = False
    Private bRechenansatzKorrekt As Boolean = False

    ''' <summary>
    ''' Results for the caller: true only after a successful insert, false after cancel.
    ''' </summary>
    Public bAuswahlUndUebernahme As Boolean = False
    Public bNeueErläuterungHinzugefügt As Boolean = False
    Public sAuswahlErläuterung As String = ""

    ''' <summary>
    ''' Only stores the references; no control is filled until initAnzeigen is called.
    ''' </summary>
    Public Sub New(ByVal oSettings As clsSettings,
                   ByVal objAufmass As cls_Auftrag,
                   ByVal objPosition As cls_Position)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        objSettings = oSettings
        oAufmass = objAufmass
        oPosition = objPosition


    End Sub


    Public Sub initAnzeigen()

        lbl_AktionAnzahl.Text = "Es wird an aktives Aufmass Nr. " & oAufmass.PlanStunden.ToString("N0") & " folgende Zeile angefügt und dabei"
        lbl_AktionPosition.Text = "Position: " & oPosition.PosKey & " / " & oPosition.PosText1 & " " & oPosition.PosText2

        ' An empty field content means nothing has been stored yet, so empty lists are created
        ' instead of deserialising an empty string.
        Dim tmp_AE As String = clsFunctions.getGrdFeld("AE-" & oAufmass.VorgangsNr).GrdInhalt
        Dim tmp_AZ As String = clsFunctions.getGrdFeld("AZ-" & oAufmass.VorgangsNr).GrdInhalt

        Dim oS As New clsSettingsManager

        If tmp_AE = "" Then
            lErläuterungen = New List(Of cls_ProjektAufmassErläuterung)
        Else
            lErläuterungen = oS.DeSerializeAufmassErlaeuterungen(tmp_AE)
        End If

        If tmp_AZ = "" Then
            lZusatzinfos = New List(Of cls_ProjektAufmassZusatzinfo)
        Else
            lZusatzinfos = oS.DeSerializeAufmassZusatzinfos(tmp_AZ)
        End If

        oS = Nothing

        Dim iCount As Integer = 0
        For Each item In lErläuterungen
            ' General entries are always offered; sheet-specific ones only when they belong to
            ' this sheet, e.g. on sheet 3 an entry bound to sheet 2 is hidden.
            If Not item.AufmassNrSpezifisch Or (item.AufmassNrSpezifisch And item.AufmassNrGueltig = oAufmass.PlanStunden) Then
                cb_Erlaeuterung.Items.Add(item.Erlaeuterung)
                iCount += 1
            End If
        Next

        bIsInitialized = True

    End Sub

    ''' <summary>
    ''' Builds the stored text and the numeric result from the input, checks the position and the
    ''' explanation, then inserts the row; every failed check returns before anything is written,
    ''' except that a newly entered explanation may already be saved.
    ''' </summary>
    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click

        Dim tmp_AnsatzVoll As String = tb_Rechenansatz.Text
        Dim tmp_AnsatzRechnung As String = tb_Rechenansatz.Text
        Dim tmpBereich As String = ""
        Dim tmpAnsatz As String = ""

        If tmp_AnsatzVoll.StartsWith(" ") Then
            tmp_AnsatzVoll = tmp_AnsatzVoll.TrimStart(" "c)
        End If

        ' Splits at the first colon, e.g. "Flur: 2,5*3" gives area "Flur" and formula " 2,5*3";
        ' without a colon the calculation text stays the untrimmed original input.
        If tmp_AnsatzVoll.Contains(":") Then
            tmpBereich = tmp_AnsatzVoll.Substring(0, tmp_AnsatzVoll.IndexOf(":"))
            tmpAnsatz = tmp_AnsatzVoll.Remove(0, tmp_AnsatzVoll.IndexOf(":") + 1)
            tmp_AnsatzRechnung = tmp_AnsatzVoll.Remove(0, tmp_AnsatzVoll.IndexOf(":") + 1)
        Else
            tmpAnsatz = tmp_AnsatzVoll
        End If

        If tmpAnsatz.StartsWith(" ") Then
            tmpAnsatz = tmpAnsatz.TrimStart(" "c)
        End If

        ' Rebuilds the stored text without the spaces after the colon, so "Flur: 2,5*3" is kept as
        ' "Flur:2,5*3".
        tmp_AnsatzVoll = tmpBereich
        If Not tmp_AnsatzVoll = "" Then tmp_AnsatzVoll = tmp_AnsatzVoll & ":"
        tmp_AnsatzVoll = tmp_AnsatzVoll & tmpAnsatz

        Dim tmpErgebnis As Double = 0
        Try
            Dim parser2 As New MathParser.FormulaParser
            ' The parser needs dots as decimal separators: "2,5*3" becomes "2.5*3".
            Dim tmp_Parserdurchgang As String = tmp_AnsatzRechnung.Replace(",", ".")
            If tmp_Parserdurchgang.StartsWith(" ") Then tmp_Parserdurchgang = tmp_Parserdurchgang.TrimStart(" "c)
            ' A leading "./." marks a deduction: "./.2.5*3" becomes "-( 2.5*3 )", which gives
            ' -7.5.
            If tmp_Parserdurchgang.StartsWith("./.") Then
                tmp_Parserdurchgang = tmp_Parserdurchgang.Remove(tmp_Parserdurchgang.IndexOf("./."), 3)
                tmp_Parserdurchgang = "-( " & tmp_Parserdurchgang & " )"
            End If
            If tmp_Parserdurchgang.Contains(":") Then
                tmp_Parserdurchgang = tmp_Parserdurchgang.Remove(0, tmp_Parserdurchgang.IndexOf(":") + 1)
            End If
            ' A result whose text contains "n", such as "NaN", is reported as division by zero and
            ' handled by the catch block below.
            If parser2.Parse(tmp_Parserdurchgang, 1).ToString.ToLower.Contains("n") Then
                Throw New Exception("Division durch 0")
            End If
            ' The formula is parsed a second time, and the value is converted to Double through
            ' its string form in the current culture.
            tmpErgebnis = CDbl((parser2.Parse(tmp_Parserdurchgang, 1) * 1).ToString)

            tmp_AnsatzVoll = ReplaceDotsInRechenansatz(tmp_AnsatzVoll)
        Catch ex As Exception
            MessageBox.Show("Der eingegebene Rechenansatz ist nicht korrekt")
            tb_Rechenansatz.Focus()
            tb_Rechenansatz.SelectAll()
            Return
        End Try

        ' If neither explanation option is checked, sAuswahlErläuterung keeps its previous value,
        ' which is initially "".
        Dim sPosKey As String = oPosition.PosKey
        Dim sSaKZ As String = oPosition.PosSaKZ
        Dim sUNr As String = oPosition.PosUNr

        '### CHECKS 1/seP0: Position eine SaKZ=P UNr=nothing! ###
        If sSaKZ = "P" And sUNr = "" Then
        Else
            Return
        End If

        '### CHECKS 1/seP1: Erläuterung nicht leer? ###
        If rb_AktionErläuterung.Checked Then
            ' An existing explanation must be selected in the combo box; with no selection the
            ' user is told and nothing is inserted.
            If Not cb_Erlaeuterung.SelectedIndex < 0 Then
                sAuswahlErläuterung = cb_Erlaeuterung.SelectedItem.ToString
            Else
                MessageBox.Show("Wählen Sie eine bestehende Erläuterung aus.", "Keine Erläuterung ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        ElseIf rb_AktionErläuterung_neu.Checked Then
            '### CHECKS 1/seP1b: Neuen Text einfügen in AE...  ###
            '#### Position gefunden und Neu-Erläuterung einfügen gewählt -----> in AE hinzufügen
            If addErläuterung() Then
                '---> Der Text ist also schon mal auch in der grundliste aufgenommen, wenn es nicht schon existierte
                '---> jetzt wird der Text halt hinzugefügt an die Zeilen...
                sAuswahlErläuterung = tb_Erläuterung.Text
            Else
                ' addErläuterung has already shown its own message for empty or duplicate text, so
                ' this second message follows it.
                MessageBox.Show("Die neue Erläuterung konnte leider nicht gesetzt werden. Die Aktion wird daher abgebrochen.", "Neue Erläuterung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Return
            End If
        End If

        '### CHECKS 2/seP2: Nummer: Falls leere Nr dann schauen ob Eintrag in ZE immer existent. falls nicht ist der erste Eintrag nix?! ###
        Dim sNummer As String = sPosKey

        '### CHECKS 3/seP3: Blatt: ok immer 1 zugwiesen ###
        '### CHECKS 4/seP4: ZwBlatt: ok immer 0 zugewiesen ###

        '### CHECKS 5/seP5: Formel: Feld AND einsetzen ###

        '### CHECKS 6/seP6: Menge: 1 ###

        '### CHECKS 7/seP7: RechenAnsatz UserEingabe!!! ###

        '### CHECKS 8/seP8: Ergebnis: ###

        '### CHECKS 9/seP9: ErstDatum: ###

        '### CHECKS 10/seP10: Summe: Menge*EPreis ###

        '### CHECKS 11/seP11: PlanungsPosID: ###

        '### CHECKS 12/seP12: PosKey: ###

        '### CHECKS 13/seP13: Header, A/E für alle nun immer: A!!! ###

        '#### Zeile in Position einfügen und AufmassNr ermitteln aus anzahlAuftragAufmass+1
        Dim sPosKeyPosition As String = oPosition.PosKey

        Dim anzahlAufmassZeilenIst As Integer = 1

        ' The arguments 1 and 0 match the Blatt and ZwBlatt values set below; the new row takes
        ' the next number, e.g. a current maximum of 7 gives row 8.
        anzahlAufmassZeilenIst = clsFunctions.getAuftragAufmassMAXZeilenNr(oAufmass.ID, CInt(oAufmass.PlanStunden), 1, 0, 4, 0)

        Dim tmp As New cls_ProjektAufmass
        tmp.ZeileInt = anzahlAufmassZeilenIst + 1
        tmp.Zeile = tmp.ZeileInt.ToString

        '1. Key einfügen
        tmp.fk_MontAuftragID = oAufmass.ID
        ' The key is built from the process number, sheet, Blatt 1, ZwBlatt 0 and the new row
        ' number.
        tmp.AufmassKey = clsFunctions.getAuftragAufmassKey(oAufmass.VorgangsNr, CInt(oAufmass.PlanStunden), 1, 0, tmp.ZeileInt)

        tmp.ProjektNr = oAufmass.VorgangsNr
        tmp.Nummer = CInt(oAufmass.PlanStunden)
        tmp.Blatt = 1
        tmp.ZwBlatt = 0
        tmp.Formel = ""
        tmp.Menge = 1
        tmp.RechenAnsatz = tmp_AnsatzVoll
        tmp.Ergebnis = tmpErgebnis
        tmp.ErstDatum = Date.Now
        ' E.g. a result of 7.5 with a unit price of 12 gives a sum of 90.
        tmp.Summe = tmp.Ergebnis * CDbl(oPosition.PosEP) 'Hier interessant, falls Position Einheit Stk, dann ja auch EP = Stkpreis*Stk.
        tmp.PosKey = sPosKeyPosition
        tmp.HeaderMK = "A"
        ' With title "B" and number "05.02" the display becomes "B.05.02"; without a title it is
        ' just "05.02".
        If Not oPosition.PosTitel = "" Then tmp.PosAnzeige = oPosition.PosTitel & "."
        tmp.PosAnzeige &= oPosition.PosNr 'z.B. B.05.02'
        tmp.Titel = oPosition.PosTitel
        tmp.Position = oPosition.PosNr 'Gesamtposition. z.B. 05.02
        tmp.UPosition = oPosition.PosUNr '= Gewerk oder leer. z.B. 'S' oder ''
        tmp.Erlaeuterung = sAuswahlErläuterung
        tmp.TextNrKey = clsFunctions.getAuftragAufmassTextNrKey(tmp.ProjektNr, "", -1, -1, -1)
        tmp.TextNr = ""
        tmp.Text = ""
        tmp.BearbeiterErst = objSettings.ALVEDORUserID

        ' The form closes only if the insert reports success; otherwise it stays open without a
        ' message.
        If clsFunctions.insertAuftragAufmass(oAufmass.ID, tmp, 4, 0) Then
            bAuswahlUndUebernahme = True
            Me.Close()
        End If


    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        bAuswahlUndUebernahme = False
        Me.Close()
    End Sub


    ''' <summary>
    ''' The two radio buttons enable exactly one of the two inputs: the list of existing entries or
    ''' the free text box.
    ''' </summary>
    Private Sub rb_AktionErläuterung_CheckedChanged(sender As Object, e As EventArgs) Handles rb_AktionErläuterung.CheckedChanged

        If rb_AktionErläuterung.Checked Then
            tb_Erläuterung.Enabled = False
            cb_Erlaeuterung.Enabled = True
        End If

    End Sub
    Private Sub rb_AktionErläuterung_neu_CheckedChanged(sender As Object, e As EventArgs) Handles rb_AktionErläuterung_neu.CheckedChanged

        If rb_AktionErläuterung_neu.Checked Then
            tb_Erläuterung.Enabled = True
            cb_Erlaeuterung.Enabled = False
        End If

    End Sub

    Private Sub cb_Erlaeuterung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Erlaeuterung.SelectedIndexChanged
        ' Copies the chosen entry into the free text box, so switching to a new explanation starts
        ' from that text.
        tb_Erläuterung.Text = cb_Erlaeuterung.SelectedItem.ToString
    End Sub

    ''' <summary>
    ''' Live check of the input: turns decimal dots into commas, shows the result in tb_Ergebnis,
    ''' and colours the text green when it parses or red when it fails.
    ''' </summary>
    Private Sub tb_Rechenansatz_TextChanged(sender As Object, e As EventArgs) Handles tb_Rechenansatz.TextChanged

        Try

            If Not tb_Rechenansatz.Text = "" Then

                ' A trailing "." or "./" may be the start of the "./." marker, so it is kept until the
                ' next key.
                If Not (tb_Rechenansatz.Text.EndsWith(".") Or tb_Rechenansatz.Text.EndsWith("./")) Then
                    ' After rewriting the text, the caret is moved to the end so typing continues
                    ' there.
                    tb_Rechenansatz.Text = ReplaceDotsInRechenansatz(tb_Rechenansatz.Text)
                    tb_Rechenansatz.SelectionStart = tb_Rechenansatz.Text.Length + 1
                End If

                Dim parser2 As New MathParser.FormulaParser
                Dim tmp_AnsatzRechnung As String = tb_Rechenansatz.Text.Replace(",", ".")

                ' Here the area prefix is cut off before the leading spaces are trimmed, so "Flur:
                ' ./.2" is still recognised as a deduction.
                If tmp_AnsatzRechnung.Contains(":") Then
                    tmp_AnsatzRechnung = tmp_AnsatzRechnung.Remove(0, tmp_AnsatzRechnung.IndexOf(":") + 1)
                End If
                tmp_AnsatzRechnung = tmp_AnsatzRechnung.TrimStart(" "c)

                If tmp_AnsatzRechnung.StartsWith("./.") Then
                    tmp_AnsatzRechnung = tmp_AnsatzRechnung.Remove(tmp_AnsatzRechnung.IndexOf("./."), 3)
                    tmp_AnsatzRechnung = "-( " & tmp_AnsatzRechnung & " )"
                End If

                If parser2.Parse(tmp_AnsatzRechnung, 1).ToString.ToLower.Contains("n") Then
                    Throw New Exception("Division durch 0")
                End If

                ' Shows the parser result directly, e.g. "2,5*3" is evaluated as "2.5*3" and shows
                ' 7.5.
                tb_Ergebnis.Text = (parser2.Parse(tmp_AnsatzRechnung, 1) * 1).ToString
            Else
                ' Empty input counts as valid and shows zero.
                tb_Ergebnis.Text = "0,00"
            End If

            lbl_Anzeige.Text = ""
            bRechenansatzKorrekt = True
            tb_Rechenansatz.ForeColor = Color.DarkGreen

        Catch ex As Exception
            ' The error text is shown under the input instead of in a message box, so typing can
            ' continue.
            lbl_Anzeige.Text = ex.Message
            bRechenansatzKorrekt = False
            tb_Rechenansatz.ForeColor = Color.DarkRed
        End Try

    End Sub

    Private Sub tb_Rechenansatz_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Rechenansatz.KeyDown

    End Sub


    ''' <summary>
    ''' Returns true only when the text is not empty, is not already present (case-insensitive), and
    ''' writing the serialised list back to the AE field succeeds. New entries are general (not
    ''' bound to a sheet, AufmassNrGueltig -1). The list is sorted before it is serialised. If the
    ''' write fails, the entry stays in the in-memory list.
    ''' </summary>
    Private Function addErläuterung() As Boolean

        Dim bAuch_AE As Boolean = False

        If tb_Erläuterung.Text = "" Then
            MessageBox.Show("Sie haben keinen Erläuterungs-Text eingegeben.", "Text eingeben", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            If existiertBereits(tb_Erläuterung.Text) Then
                MessageBox.Show("Die eingegebene Erläuterung '" & tb_Erläuterung.Text & "' existiert bereits." & vbNewLine, "Keine Doppelt-Nennung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else

                If lErläuterungen Is Nothing Then lErläuterungen = New List(Of cls_ProjektAufmassErläuterung)
                Dim oE As New cls_ProjektAufmassErläuterung

                oE.Erlaeuterung = tb_Erläuterung.Text
                oE.AufmassNrSpezifisch = False
                oE.AufmassNrGueltig = -1
                lErläuterungen.Add(oE)
                lErläuterungen.Sort()

                '--> Die neue Erläuterung als AE-Feld speichern
                Dim tmp_SerializedE As String
                Dim oS As New clsSettingsManager
                tmp_SerializedE = oS.SerializeAufmassErlaeuterungen(lErläuterungen)

                bAuch_AE = clsFunctions.setGrdFeld("AE-" & oAufmass.VorgangsNr, tmp_SerializedE)
                If bAuch_AE Then bNeueErläuterungHinzugefügt = True

            End If
        End If

        Return bAuch_AE

    End Function

    ''' <summary>
    ''' Compares in upper case, so "Flur" matches an existing "FLUR"; with no list loaded the answer
    ''' is false.
    ''' </summary>
    Private Function existiertBereits(sNeuerText As String) As Boolean

        Dim bAuch_Existent As Boolean = False
        If Not lErläuterungen Is Nothing Then
            For Each item As cls_ProjektAufmassErläuterung In lErläuterungen
                If item.Erlaeuterung.ToUpper = sNeuerText.ToUpper Then
                    bAuch_Existent = True
                    Exit For
                End If
            Next
        End If

        Return bAuch_Existent

    End Function

    Private Function ReplaceDotsInRechenansatz(ByVal rechenansatz As String) As String
        rechenansatz = rechenansatz.Replace("./.", "@/@")
        rechenansatz = rechenansatz.Replace(".", ",")
        rechenansatz = rechenansatz.Replace("@/@", "./.")

        Return rechenansatz
    End Function

End Class
