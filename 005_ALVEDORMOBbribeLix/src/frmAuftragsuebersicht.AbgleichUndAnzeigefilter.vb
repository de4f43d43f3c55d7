' Drives the order overview form's manual sync menu, the appointment date pickers, the placeholder
' display filter box, the archive database picker and lookups in cached lists. A manual sync
' checks a background busy flag and builds a temporary clsMontJournOnline. It runs a check step, a
' reschedule step and one transfer step chosen by the command key, then reloads the grid through
' AktualisiereLokaleAufträge with the selected order stored in iIDAuftragMarkierung. The archive
' picker and the filter box feed the same reload through shared form state such as iHistoryDaten
' and the stored field "LastHistoryAufDB".
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBMontJournOnline
Partial Public Class frmAuftragsuebersicht
    Inherits bnMOBForm.bnMOBForm

  ''' <summary>
  ''' Values count up from 0 in declared order; Anzeigefilter is compared against Filter_Archiviert
  ''' to decide whether archive selection changes take effect.
  ''' </summary>
  Private Enum eAnzeigeFilter As Integer
    Filter_Alle
    Filter_Terminiert
    Filter_Unterminiert
    Filter_Heute
    Filter_Morgen
    Filter_DieseWoche
    Filter_NaechsteWoche
    Filter_NichtBegonnen
    Filter_Vergangenheit
    Filter_Archiviert
  End Enum

  ''' <summary>
  ''' Runs one manual sync chosen by the clicked command key, then refreshes the local order grid
  ''' and may record the WWv2 activation in the settings.
  ''' </summary>
  Private Sub ContMen_Abgleich_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Abgleich.CommandClick

    Dim bBGWAutoAbgleichIsBusy As Boolean = False
    ' The flag starts False, so if the lookup leaves it untouched the manual sync goes ahead.
    On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bBGWAutoAbgleichIsBusy)
    If bBGWAutoAbgleichIsBusy Then
      MessageBox.Show("Ein Datenabgleich läuft aktuell bereits im Hintergrund. Daher kann derzeit kein weiterer Datenabgleich ausgelöst werden." & vbCrLf & vbCrLf & "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist." _
                     , "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
    Else
      ' Sent before any sync step, so it happens even when init fails below.
      On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

      ' Captured before the sync steps so the activation check at the end runs only when the
      ' setting was 0 at the start.
      Dim iAllgWWv2WurdeAktiviert As Integer = objSettings.AllgWWv2WurdeAktiviert

      Dim objMontJournOnlineTemp As New clsMontJournOnline
      ' If init fails no sync step runs, but the grid refresh and activation check below still
      ' happen.
      If objMontJournOnlineTemp.init(objSettings, objConnector) Then

        objMontJournOnlineTemp.initForm(Me)

        ' Every branch except the two single-order ones starts with doNurAuftragsPruefung and
        ' doNurAuftragsTerminVerschiebungen before its own transfer step. The key is upper-cased,
        ' so mixed-case keys still match.
        Select Case e.Command.Key.ToUpper
          Case "ABGLEICH_NURHOLEN"
            objMontJournOnlineTemp.doNurAuftragsPruefung(False, 0)
            objMontJournOnlineTemp.doNurAuftragsTerminVerschiebungen(False, 0)
            objMontJournOnlineTemp.doNurAuftragsDownload(False, 0)
          Case "ABGLEICH_NURSENDEN"                        'Nur Senden von Offline an Online:
            objMontJournOnlineTemp.doNurAuftragsPruefung(False, 0)
            objMontJournOnlineTemp.doNurAuftragsTerminVerschiebungen(False, 0)
            objMontJournOnlineTemp.doNurAuftragsUpload(False, 0)
          Case "ABGLEICH_NURSTATUSABGLEICH"
            objMontJournOnlineTemp.doNurAuftragsPruefung(False, 0)
            objMontJournOnlineTemp.doNurAuftragsTerminVerschiebungen(False, 0)
            objMontJournOnlineTemp.doNurAuftragsStatusUpdate(False, 0)
          Case "ABGLEICH_ARBEITSVORRAT"
            ' General right 2 or more passes at once; otherwise the special read right must be at
            ' least 1. Example: general 1 and special 1 is allowed, general 1 and special 0 is
            ' refused.
            If objSettings.GetRight(clsSettings.BenutzerRecht.MaJ_Auftraege) < 2 Then
              If objSettings.GetRight(clsSettings.BenutzerRecht.MaJArbeitsVorratLesen) < 1 Then
                MessageBox.Show("Für diese Aktion fehlt Ihnen das allg. Schreib-Recht für das Montageauftragsjournal oder das spezielle Lese-Recht für den MAJ-Arbeitsvorrat." _
                                , "Fehlende Rechte", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ' Returning here skips the activation check and the grid refresh at the end of the
                ' handler.
                Return
              End If
            End If
            Dim tmpFRM As New frmMontJournOnline(objSettings, objConnector)
            tmpFRM.ShowDialog()
            ' The download steps run only when the dialog reports that a takeover was done;
            ' cancelling it changes nothing.
            If tmpFRM.bUebernahmeDurchgefuehrt Then
              objMontJournOnlineTemp.doNurAuftragsPruefung(False, 0)
              objMontJournOnlineTemp.doNurAuftragsTerminVerschiebungen(False, 0)
              objMontJournOnlineTemp.doNurAuftragsDownload(False, 0)
            End If
            tmpFRM = Nothing

          Case "ABGLEICH_DELEGIEREN"                       'Nur markierten auftrag delegieren:
            ' Only a selected row above 0 counts; otherwise the case does nothing and the handler
            ' goes on to the refresh.
            If Grid_LokalAufträge.RowSel > 0 Then
              ' Integer.Parse throws if the ID cell text is not a whole number.
              Dim iAuftragID As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)


              ' The current archive and order-type state of the form decides where the order is
              ' loaded from; Nothing skips the whole case.
              Dim objAuftrag As cls_Auftrag = clsFunctions.getAuftrag(iAuftragID, iMontageauftragsART, iHistoryDaten)
              If Not objAuftrag Is Nothing Then

                ' Same rights pattern as the work list case, but the special delegate right must
                ' be 2 or more.
                If objSettings.GetRight(clsSettings.BenutzerRecht.MaJ_Auftraege) < 2 Then
                  If objSettings.GetRight(clsSettings.BenutzerRecht.MaJDelegieren) < 2 Then

                    MessageBox.Show("Für diese Aktion fehlt Ihnen das allg. Schreib-Recht für das Montageauftragsjournal oder das spezielle Schreibrecht MAJ-Aufträge-Delegieren." _
                                    , "Fehlende Rechte", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return
                  End If
                End If

                ' Only MOBStatus 0, -1, 300, 301 or 302 may go on; any other value, for example
                ' 100, shows the message and returns.
                If Not (objAuftrag.MOBStatus = 0 Or
                        objAuftrag.MOBStatus = -1 Or
                        objAuftrag.MOBStatus = 300 Or
                        objAuftrag.MOBStatus = 301 Or
                        objAuftrag.MOBStatus = 302) Then
                  MessageBox.Show("Der Auftrag ist bereits begonnen, läuft, ist pausiert oder bereits abgeschlossen, er kann daher nicht delegiert werden. Nur nicht begonnene oder beendete Aufträge können delegiert werden.", "Auftrag läuft aktuell oder ist bereits abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                  Return
                End If
                ' The second argument 41 is what sets this apart from the return case below, which
                ' calls the same method with 10.
                objMontJournOnlineTemp.doNurAuftragDelegieren(objAuftrag, 41)
              End If

            End If

          Case "ABGLEICH_MARKIERT"                        'Nur markierten auftrag markieren:
            If Grid_LokalAufträge.RowSel > 0 Then
              Dim iAuftragID As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)


              Dim objAuftrag As cls_Auftrag = clsFunctions.getAuftrag(iAuftragID, iMontageauftragsART, iHistoryDaten)
              If Not objAuftrag Is Nothing Then

                ' The special right here must also be 2 or more when the general right is below 2.
                If objSettings.GetRight(clsSettings.BenutzerRecht.MaJ_Auftraege) < 2 Then
                  If objSettings.GetRight(clsSettings.BenutzerRecht.MaJRuecktrans) < 2 Then

                    MessageBox.Show("Für diese Aktion fehlt Ihnen das allg. Schreib-Recht für das Montageauftragsjournal oder das spezielle Schreibrecht MAJ-Aufträge-Zurückübertragen." _
                                    , "Fehlende Rechte", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return
                  End If
                End If

                ' Same allowed status set as the delegate case.
                If Not (objAuftrag.MOBStatus = 0 Or
                        objAuftrag.MOBStatus = -1 Or
                        objAuftrag.MOBStatus = 300 Or
                        objAuftrag.MOBStatus = 301 Or
                        objAuftrag.MOBStatus = 302) Then
                  MessageBox.Show("Der Auftrag ist bereits begonnen, läuft oder pausiert, oder er ist bereits abgeschlossen. Er kann daher nicht über diese Funktion 'zurückübertragen' werden. Nur nicht begonnene und beendete Aufträge können einzeln zurückübertragen werden, abgeschlossene Aufträge werden ohnehin beim Abgleich zurückübertragen." _
                                  , "Auftrag begonnen oder bereits abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                  Return
                End If

                objMontJournOnlineTemp.doNurAuftragDelegieren(objAuftrag, 10)

              End If

            End If

        End Select

      End If

      ' Read after the sync so the reload can reselect the same order; stays 0 when no row above 0
      ' is selected.
      Dim iTempAuftragID As Integer = 0
      If Grid_LokalAufträge.RowSel > 0 Then
        iTempAuftragID = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
      End If

      ' Only when the setting was 0 before the sync: a non-empty "WWv2Aktiviert" field switches it
      ' on and stamps when and by what.
      If iAllgWWv2WurdeAktiviert = 0 Then
        Dim grdAuftragsynchronisationStarten As cls_GrdFeld = clsFunctions.getGrdFeld("WWv2Aktiviert")
        If Not grdAuftragsynchronisationStarten Is Nothing AndAlso grdAuftragsynchronisationStarten.GrdInhalt <> "" Then

          objSettings.AllgWWv2WurdeAktiviert = 1
          objSettings.AllgWWv2WurdeAktiviertAm = DateTime.Now
          objSettings.AllgWWv2WurdeAktiviertDurch = "clsMontJourn.insertW2Anlage"
        End If
        ' Saving happens only when the value is now 1; any exception from saving is swallowed so
        ' the grid refresh still runs.
        If objSettings.AllgWWv2WurdeAktiviert = 1 Then
          Try
            Dim clsSettingsManager1 As New clsSettingsManager
            clsSettingsManager1.SaveSettings(objSettings)
          Catch
          End Try
        End If
      End If

      objMontJournOnlineTemp = Nothing

      ' Set before the reload so it can mark the previously selected order again.
      iIDAuftragMarkierung = iTempAuftragID
      AktualisiereLokaleAufträge()
    End If
  End Sub

  ''' <summary>
  ''' Both date pickers are usable only while the checkbox is ticked.
  ''' </summary>
  Private Sub cb_TerminVereinbart_CheckedChanged(sender As Object, e As EventArgs) Handles cb_TerminVereinbart.CheckedChanged
    If cb_TerminVereinbart.Checked Then
      cal_Terminvereinbarung.Enabled = True
      cal_TerminvereinbarungBis.Enabled = True
    ElseIf Not cb_TerminVereinbart.Checked Then
      cal_Terminvereinbarung.Enabled = False
      cal_TerminvereinbarungBis.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Keeps start no later than end: if the start moves past the end, the end becomes start plus one
  ''' hour. Example: start 10:00, end 09:30 gives end 11:00. The end picker's handler then sees
  ''' start &lt; end and changes nothing, so the two never loop.
  ''' </summary>
  Private Sub cal_Terminvereinbarung_ValueChanged(sender As Object, e As EventArgs) Handles cal_Terminvereinbarung.ValueChanged
    If cal_Terminvereinbarung.Value > cal_TerminvereinbarungBis.Value Then
      cal_TerminvereinbarungBis.Value = cal_Terminvereinbarung.Value.AddHours(1)
    End If
  End Sub

  ''' <summary>
  ''' Mirror of the start handler: end 08:00 with start 09:00 moves the start to 07:00.
  ''' </summary>
  Private Sub cal_TerminvereinbarungBis_ValueChanged(sender As Object, e As EventArgs) Handles cal_TerminvereinbarungBis.ValueChanged
    If cal_Terminvereinbarung.Value > cal_TerminvereinbarungBis.Value Then
      cal_Terminvereinbarung.Value = cal_TerminvereinbarungBis.Value.AddHours(-1)
    End If
  End Sub

  Private Sub tb_Anzeigefilter_TextChanged(sender As Object, e As EventArgs) Handles tb_Anzeigefilter.TextChanged

  End Sub

  ''' <summary>
  ''' An empty box gets the placeholder back and the filter reset before the reload; any other text
  ''' reloads with the typed filter.
  ''' </summary>
  Private Sub tb_Anzeigefilter_Leave(sender As Object, e As EventArgs) Handles tb_Anzeigefilter.Leave
    If tb_Anzeigefilter.Text = "" Then
      tb_Anzeigefilter.Text = "Anzeigefilter ..."
      tb_Anzeigefilter_Reset()
      AktualisiereLokaleAufträge()
    Else
      AktualisiereLokaleAufträge()
    End If
  End Sub
  ''' <summary>
  ''' The placeholder is cleared on entry so it is never used as filter text; real text is selected
  ''' so typing replaces it.
  ''' </summary>
  Private Sub tb_Anzeigefilter_Enter(sender As Object, e As EventArgs) Handles tb_Anzeigefilter.Enter

    If tb_Anzeigefilter.Text = "Anzeigefilter ..." Then
      tb_Anzeigefilter.Text = ""
      tb_Anzeigefilter_Eingabe()
    Else
      tb_Anzeigefilter.SelectAll()
    End If
  End Sub
  ''' <summary>
  ''' Repeats the Enter logic because a click that gives focus would otherwise leave the caret in
  ''' the text instead of selecting all.
  ''' </summary>
  Private Sub tb_Anzeigefilter_MouseClick(sender As Object, e As MouseEventArgs) Handles tb_Anzeigefilter.MouseClick

    If tb_Anzeigefilter.Text = "Anzeigefilter ..." Then
      tb_Anzeigefilter.Text = ""
      tb_Anzeigefilter_Eingabe()
    Else
      tb_Anzeigefilter.SelectAll()
    End If
  End Sub
  ''' <summary>
  ''' Moving focus to the grid raises Leave, which is what reloads the grid with the typed filter.
  ''' </summary>
  Private Sub tb_Anzeigefilter_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Anzeigefilter.KeyDown

    If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
      Grid_LokalAufträge.Focus()
    End If
  End Sub

  ''' <summary>
  ''' Reacts only while the archive filter is active and after the list was filled, so selections
  ''' set during filling trigger nothing.
  ''' </summary>
  Private Sub cb_HistoryDBs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_HistoryDBs.SelectedIndexChanged
    If Me.Anzeigefilter = eAnzeigeFilter.Filter_Archiviert Then
      If cb_HistoryDBsInitialized Then
        ' Index 0 or -1 forgets the remembered archive; index 0 is the single entry the list holds
        ' before archive names are added.
        If Not cb_HistoryDBs.SelectedIndex > 0 Then
          iHistoryDaten = 1

          clsFunctions.setGrdFeld("LastHistoryAufDB", "")
          AktualisiereLokaleAufträge()
        ElseIf cb_HistoryDBs.SelectedIndex > 0 Then
          iHistoryDaten = 1


          Dim sCurrentAuftragsHistoryDatabaseName As String = cb_HistoryDBs.SelectedItem
          clsFunctions.setGrdFeld("LastHistoryAufDB", cb_HistoryDBs.SelectedItem)

          ' This field holds the archive databases already set up for this program version, joined
          ' by " ; ". For example, "" plus "A" gives "A", and "A" plus "B" gives "A ; B". The name
          ' is matched case-insensitively as a whole entry.
          Dim grdAuftragsHistoryDatabases As cls_GrdFeld = clsFunctions.getGrdFeld("H_" & My.Application.Info.Version.ToString)
          ' Setup runs once per archive name and program version; afterwards the name is found in
          ' the field and this block is skipped.
          If Not (" ; " & grdAuftragsHistoryDatabases.GrdInhalt.ToLower & " ; ").Contains(" ; " & sCurrentAuftragsHistoryDatabaseName.ToLower & " ; ") Then

            bnStatusProgressText = "Datenstruktur einmalig aktualisieren"
            bnStatusProgress = enuStatusProgress.LadeBalken_Marquee
            ' DoEvents lets the status bar paint the marquee before the blocking setup starts.
            System.Windows.Forms.Application.DoEvents()
            ' If setup fails the name is not recorded, so it is tried again on the next selection;
            ' the reload below runs either way.
            If clsFunctions.doDatenbankenEinrichtenTestenAuftragsHistoryDb(sCurrentAuftragsHistoryDatabaseName) Then

              ' The field is read again after setup and the name appended with the " ; "
              ' separator.
              Dim sAuftragsHistoryDatabases As String = clsFunctions.getGrdFeld("H_" & My.Application.Info.Version.ToString).GrdInhalt
              Dim sAuftragsHistoryDatabasesUpdated As String = ""

              If sAuftragsHistoryDatabases = "" Then sAuftragsHistoryDatabasesUpdated = sCurrentAuftragsHistoryDatabaseName Else sAuftragsHistoryDatabasesUpdated = sAuftragsHistoryDatabases & " ; " & sCurrentAuftragsHistoryDatabaseName

              clsFunctions.setGrdFeld("H_" & My.Application.Info.Version.ToString, sAuftragsHistoryDatabasesUpdated)

            End If
            bnStatusProgress = enuStatusProgress.LadeBalken_Aus
            System.Windows.Forms.Application.DoEvents()
          End If
          AktualisiereLokaleAufträge()
        End If
      End If

    End If
  End Sub

  ''' <summary>
  ''' Shows or hides the archive picker and its label together, moving the grid's bottom edge by 31
  ''' pixels each way. Each branch acts only when both controls are in the opposite state, so the
  ''' resize is never applied twice.
  ''' </summary>
  Private Sub setHistoryDBsVisible(bVisible As Boolean)

    If bVisible Then
      If Not cb_HistoryDBs.Visible And Not lbl_HistoryDBs.Visible Then
        cb_HistoryDBs.Visible = True
        lbl_HistoryDBs.Visible = True

        Grid_LokalAufträge.Size = New Size(Grid_LokalAufträge.Size.Width, Grid_LokalAufträge.Size.Height - 31)
        ' Fills the list only once, while it still holds just its initial entry.
        If cb_HistoryDBs.Items.Count = 1 And Not cb_HistoryDBsInitialized Then

          Dim sLastHistoryDB As String = clsFunctions.getGrdFeld("LastHistoryAufDB").GrdInhalt

          Dim hDBManager As New bnMOBBasis.Klassen.HistoryDbManager
          Dim iFound As Integer = -1
          ' Counting starts at 1 because index 0 is the initial entry; example: the third archive
          ' name added ends up at index 3.
          Dim iCount As Integer = 1

          For Each archivedDbName As String In hDBManager.myHistoryDatabases()
            cb_HistoryDBs.Items.Add(archivedDbName)
            If sLastHistoryDB.Length > 0 Then
              ' The remembered name is matched case-insensitively against the whole entry name.
              If String.Equals(archivedDbName, sLastHistoryDB, StringComparison.OrdinalIgnoreCase) Then iFound = iCount
            End If
            iCount = iCount + 1
          Next
          ' When no remembered name matches, index 0 is selected, which the change handler treats
          ' as no archive.
          If iFound = -1 Then
            cb_HistoryDBs.SelectedIndex = 0
          Else
            cb_HistoryDBs.SelectedIndex = iFound
          End If

          ' Set only after SelectedIndex was assigned, so the change event raised above is ignored
          ' by the change handler.
          cb_HistoryDBsInitialized = True

        End If
      End If

    Else
      If cb_HistoryDBs.Visible And lbl_HistoryDBs.Visible Then
        cb_HistoryDBs.Visible = False
        lbl_HistoryDBs.Visible = False
        ' Hiding the picker also forgets the remembered archive, so the next show starts at index
        ' 0.
        clsFunctions.setGrdFeld("LastHistoryAufDB", "")

        Grid_LokalAufträge.Size = New Size(Grid_LokalAufträge.Size.Width, Grid_LokalAufträge.Size.Height + 31)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Linear search of the cached address list; returns the first entry whose AdrNrGes equals the
  ''' argument, or Nothing when the list is Nothing or has no match.
  ''' </summary>
  Private Function getAdresseFromList(sAdrNrGes As String) As cls_Adresse
    getAdresseFromList = Nothing
    If Not Me.objListAdressen Is Nothing Then
      For Each tmpClass As cls_Adresse In Me.objListAdressen
        If tmpClass.AdrNrGes = sAdrNrGes Then
          getAdresseFromList = tmpClass
          Exit For
        End If
      Next
    End If
  End Function

  ''' <summary>
  ''' Same first-match search over the cached appointments by TerminID; Nothing when the list is
  ''' missing or no ID matches.
  ''' </summary>
  Private Function getTerminFromList(iTerminId As Integer) As cls_Termin
    getTerminFromList = Nothing
    If Not Me.objListTermine Is Nothing Then
      For Each tmpClass As cls_Termin In Me.objListTermine
        If tmpClass.TerminID = iTerminId Then
          getTerminFromList = tmpClass
          Exit For
        End If
      Next
    End If
  End Function

  ''' <summary>
  ''' First-match search over the cached maintenance systems by AnlagenNr; Nothing when none match.
  ''' </summary>
  Private Function getWAnlageFromList(sAnlagenNr As String) As cls_Wartungsanlage
    getWAnlageFromList = Nothing
    If Not Me.objListWAnlagen Is Nothing Then
      For Each tmpClass As cls_Wartungsanlage In Me.objListWAnlagen
        If tmpClass.AnlagenNr = sAnlagenNr Then
          getWAnlageFromList = tmpClass
          Exit For
        End If
      Next
    End If
  End Function

  ''' <summary>
  ''' Same search as getWAnlageFromList, but over the cached W2 systems list.
  ''' </summary>
  Private Function getW2AnlageFromList(sAnlagenNr As String) As cls_W2Anlage
    getW2AnlageFromList = Nothing
    If Not Me.objListW2Anlagen Is Nothing Then
      For Each tmpClass As cls_W2Anlage In Me.objListW2Anlagen
        If tmpClass.AnlagenNr = sAnlagenNr Then
          getW2AnlageFromList = tmpClass
          Exit For
        End If
      Next
    End If
  End Function
End Class
