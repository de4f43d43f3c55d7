' Collects the fields for a new cls_BedarfsMeldung in a form, builds the record and saves it
' through clsFunctions. The fields are filled by hand, by copying an existing record
' (frmBMAuswahl), by taking over a Montageauftrag (frmAuftragsauswahl) or by a project search
' (clsProjektOnline). The two address fields sVorgangKommission and sVorgangLiefer are shared
' state: the takeover paths fill them, the clear button empties them, and but_Anlegen_Click reads
' them. The chosen index of cb_Vorgang drives both the enabled controls and the VorgangsArt that
' is saved. The last project choice is stored with setGrdFeld and read back with getGrdFeld when
' the form is built.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsSettings
Imports ALVEDOR.MOB.melriTix.clsConnector
Public Class frmBMNeu
    Dim objSettings As clsSettings
    Dim objConnector As clsConnector
    ''' <summary>
    ''' Declared WithEvents so that OnProjektUebernommen reaches On_objProjektauswahl_Uebernommen
    ''' while an instance is held; but_ProjektRecherche_Click creates a fresh one for each search
    ''' and sets it back to Nothing afterwards.
    ''' </summary>
    Private WithEvents objProjektauswahl As ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
    ''' <summary>
    ''' Address strings taken over from a project, Regieauftrag or Wartungsanlage; they are Friend,
    ''' so other code in the assembly can preset them before the form is shown. An empty pair tells
    ''' but_Anlegen_Click to look the addresses up itself.
    ''' </summary>
    Friend sVorgangKommission As String = ""
    Friend sVorgangLiefer As String = ""
    ''' <summary>
    ''' Flag string that is searched case-insensitively for "AUFTRUEB=TRUE" or "AUFTRBEARB=TRUE" to
    ''' decide which form opens after the form closes; Nothing means that no form is opened.
    ''' </summary>
    Dim Param1 As String

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal sParam1 As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector
        Param1 = sParam1

        ' Runs before Load, so the restored selection in cb_Vorgang already fires
        ' cb_Vorgang_SelectedIndexChanged and sets the search button before the form is shown.
        AktualisiereAnzeige()
    End Sub

    Private Sub frmAuftragNeu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reads the stored form settings under the same key that frmAuftragNeu_FormClosing writes.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmBMNeu", False)
    End Sub

    Private Sub AktualisiereAnzeige()
        ' The appointment date defaults to tomorrow, whatever was chosen last time.
        cal_Terminvereinbarung.Value = Date.Today.AddDays(1)

        Dim sLast As String = getGrdFeld("BMNeuIndexLast").GrdInhalt
        Dim sProjLast As String = getGrdFeld("BMNeuProjLast").GrdInhalt

        Dim iLast As Integer = -1
        ' The stored index is used only if it parses and is below the item count. A stored "0"
        ' with five items selects index 0, and a non-numeric or out-of-range value falls back to
        ' index 0. The project fields are restored only when the selected item's text is
        ' "Projekt".
        If Integer.TryParse(sLast, iLast) Then
            If cb_Vorgang.Items.Count > iLast Then
                cb_Vorgang.SelectedIndex = iLast
                ' unterstück Projekt
                If cb_Vorgang.SelectedItem.ToString = "Projekt" Then
                    tb_VorgangsNr.Text = sProjLast
                    tb_Wartungsanlagennummer.Text = ""
                    tb_Montageauftragsnummer.Text = ""

                    Dim objProjekt As cls_Projekt = getProjekt(sProjLast)
                    If Not objProjekt Is Nothing Then
                        tb_Sachbearbeiter.Text = objProjekt.SachBearb
                        tb_AbtNr.Text = objProjekt.AbtNr.ToString()
                    End If
                End If
            Else
                If cb_Vorgang.Items.Count > 0 Then cb_Vorgang.SelectedIndex = 0
            End If
        Else
            If cb_Vorgang.Items.Count > 0 Then cb_Vorgang.SelectedIndex = 0
        End If
    End Sub

    Private Sub cb_Terminvereinbarung_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Terminvereinbarung.CheckedChanged
        ' The checkbox gates the whole appointment group. When it is checked, the radio button
        ' chooses between the calendar and the hint combo, so only one of the two is ever enabled
        ' at a time.
        If cb_Terminvereinbarung.Checked Then
            rb_BedarfszeitpunktTermin.Enabled = True
            rb_BedarfszeitpunktText.Enabled = True
            If rb_BedarfszeitpunktTermin.Checked Then
                cal_Terminvereinbarung.Enabled = True
                cb_BedarfszeitpunktHinweis.Enabled = False
            Else
                cal_Terminvereinbarung.Enabled = False
                cb_BedarfszeitpunktHinweis.Enabled = True
            End If
        Else
            rb_BedarfszeitpunktTermin.Enabled = False
            rb_BedarfszeitpunktText.Enabled = False
            cal_Terminvereinbarung.Enabled = False
            cb_BedarfszeitpunktHinweis.Enabled = False
        End If
    End Sub

    Private Sub rb_BedarfszeitpunktTermin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_BedarfszeitpunktTermin.CheckedChanged
        ' Acts only when the appointment checkbox is checked, so toggling the radio button while
        ' the group is disabled leaves every control disabled.
        If cb_Terminvereinbarung.Checked Then
            If rb_BedarfszeitpunktTermin.Checked Then
                cal_Terminvereinbarung.Enabled = True
                cb_BedarfszeitpunktHinweis.Enabled = False
            Else
                cal_Terminvereinbarung.Enabled = False
                cb_BedarfszeitpunktHinweis.Enabled = True
            End If
        End If
    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        Me.Close()
        ' The form is closed first. The overview is then reopened with -1 for both IDs, so that no
        ' record is preselected.
        If Not Param1 Is Nothing Then
            If Param1.ToUpper.Contains("AUFTRUEB=TRUE") Then
                frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmAuftragsuebersicht, "", "", -1, -1)
            End If
        End If
    End Sub

    Private Sub but_Anlegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Anlegen.Click
        If tb_Betreff.Text = "" Then
            MessageBox.Show("Bitte geben Sie mindestens einen Betreff ein", "Betreff fehlt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            Dim objBM As New cls_BedarfsMeldung

            Dim sBenutzer As String = objSettings.ALVEDORUserID
            ' Only the first two characters of the user ID are used. A user ID "ABCD" adds "AB"
            ' and a one-character ID is kept whole. With the 12-digit timestamp and the "~"
            ' prefix, this gives a 15-character number.
            If sBenutzer.Length > 2 Then sBenutzer = sBenutzer.Substring(0, 2)
            objBM.Nummer = "~" & DateTime.Now.ToString("yyMMddHHmmss") & sBenutzer
            ' Apostrophes are stripped from the subject and the remarks before saving.
            objBM.Text = tb_Betreff.Text.Replace("'", "")
            objBM.Hinweis = tb_Bemerkungen.Text.Replace("'", "")

            ' The date 1/1/1900 is written whenever no calendar date is chosen, either because the
            ' text hint is selected or because the appointment checkbox is off.
            If cb_Terminvereinbarung.Checked Then
                If rb_BedarfszeitpunktTermin.Checked Then
                    objBM.Bedarfszeitpunkt = cal_Terminvereinbarung.Value
                    objBM.BedarfszeitpunktText = ""
                Else
                    objBM.Bedarfszeitpunkt = #1/1/1900#
                    objBM.BedarfszeitpunktText = cb_BedarfszeitpunktHinweis.Text
                End If
            Else
                objBM.Bedarfszeitpunkt = #1/1/1900#
                objBM.BedarfszeitpunktText = ""
            End If

            objBM.Direktlieferung = cb_Direktlieferung.Checked

            ' If no addresses were taken over and the Projekt item is selected, the addresses are
            ' looked up from tb_VorgangsNr. The delivery address is kept only for direct delivery.
            ' Addresses that were taken over keep the commission address, but the delivery address
            ' is dropped unless direct delivery is checked.
            If sVorgangKommission = "" And sVorgangLiefer = "" Then
                Select Case cb_Vorgang.SelectedIndex
                    Case 0 ' Projekt
                        Dim objProjekt As cls_Projekt = getProjekt(tb_VorgangsNr.Text)
                        If Not objProjekt Is Nothing Then
                            sVorgangKommission = objProjekt.BauHrAdr
                            If cb_Direktlieferung.Checked Then
                                sVorgangLiefer = objProjekt.ProjAdr
                            Else
                                sVorgangLiefer = ""
                            End If
                        End If
                End Select
            Else ' übernommene adressen verwenden
                If cb_Direktlieferung.Checked And sVorgangLiefer <> "" Then
                Else
                    sVorgangLiefer = ""
                End If
            End If
            objBM.LieferAdresse = sVorgangLiefer
            objBM.KommissionsAdresse = sVorgangKommission
            ' The hint text is stored whatever the state of the appointment checkbox and radio
            ' buttons.
            objBM.LieferTerminInfo = cb_BedarfszeitpunktHinweis.Text

            ' Index positions map to the item order Projekt, Regie, Wartung, Lager, Sonstiges. For
            ' Lager no VorgangsNr is stored, and for Sonstiges the Montageauftragsnummer is used
            ' instead.
            Select Case cb_Vorgang.SelectedIndex
                Case 0 ' Projekt
                    objBM.VorgangsArt = clsFunctions.enumBedarfsmeldungVorgangsArt.Projekt
                    objBM.VorgangsNr = tb_VorgangsNr.Text
                Case 1 ' Regie
                    objBM.VorgangsArt = clsFunctions.enumBedarfsmeldungVorgangsArt.Regiearbeiten
                    objBM.VorgangsNr = tb_VorgangsNr.Text
                Case 2 ' Wartung
                    objBM.VorgangsArt = clsFunctions.enumBedarfsmeldungVorgangsArt.Wartung
                    objBM.VorgangsNr = tb_VorgangsNr.Text
                    objBM.WAnlagenNr = tb_Wartungsanlagennummer.Text
                Case 3 ' Lager
                    objBM.VorgangsArt = clsFunctions.enumBedarfsmeldungVorgangsArt.Lager
                    objBM.VorgangsNr = ""
                Case 4 ' Sonstiges
                    objBM.VorgangsArt = clsFunctions.enumBedarfsmeldungVorgangsArt.Sonstiges
                    objBM.VorgangsNr = tb_Montageauftragsnummer.Text
            End Select
            Try
                ' AbtNr is reset first, so that an empty or non-numeric text leaves 0. "12" gives
                ' 12, while "" or "abc" gives 0.
                objBM.AbtNr = 0
                objBM.AbtNr = Integer.Parse(tb_AbtNr.Text)
            Catch ex As Exception

            End Try
            objBM.Sachbearbeiter = tb_Sachbearbeiter.Text

            objBM.Herkunft = 1 ' manuell
            objBM.Status = 1 ' neu
            objBM.MOBStatus = 0
            objBM.AbschlussArt = 0

            objBM.ErstelltAm = Now()
            objBM.ErstelltVon = objSettings.ALVEDORUserID
            objBM.GeändertAm = Now()
            objBM.GeändertVon = objSettings.ALVEDORUserID

            ' The last project is stored before the insert, so it is kept for the next form even
            ' if the insert then fails; AktualisiereAnzeige reads these two keys back.
            If cb_Vorgang.SelectedItem.ToString = "Projekt" And tb_VorgangsNr.Text <> "" Then
                clsFunctions.setGrdFeld("BMNeuIndexLast", cb_Vorgang.SelectedIndex.ToString)
                clsFunctions.setGrdFeld("BMNeuProjLast", tb_VorgangsNr.Text)
            End If

            If clsFunctions.insertBedarfsMeldung(objBM) Then
                Dim iBMMaxID As Integer = -1
                ' The value from getBedarfsMeldungMAXID is passed as the ID argument to whichever
                ' form opens after a successful insert.
                iBMMaxID = clsFunctions.getBedarfsMeldungMAXID()

                ' A linked Montageauftrag is tied to the new record through the generated Nummer,
                ' and its status is then updated with 1.
                If tb_Montageauftragsnummer.Text <> "" Then
                    clsFunctions.insertBedarfsmeldungZuordnung(objBM.Nummer, tb_Montageauftragsnummer.Text)

                    clsFunctions.updateAuftragMobBedarfsmeldung(tb_Montageauftragsnummer.Text, 1)
                End If

                Me.Close()
                If Not Param1 Is Nothing Then
                    ' AUFTRUEB is checked before AUFTRBEARB, so if both flags are present only the
                    ' overview opens.
                    If Param1.ToUpper.Contains("AUFTRUEB=TRUE") Then
                        frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmAuftragsuebersicht, "", "", iBMMaxID, -1)
                    Else
                        If Param1.ToUpper.Contains("AUFTRBEARB=TRUE") Then
                            frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmBMbearbeiten, "", "", iBMMaxID, -1)
                        End If
                    End If
                End If
            Else
                MessageBox.Show("Die Bedarfsmeldung konnte nicht angelegt werden.", "Fehler beim Anlegen der Bedarfsmeldung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    Private Sub but_KopieBM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_KopieBM.Click
        ' Opens the selection dialog modally with -1. Copying happens only if the dialog reports
        ' that a record was taken over.
        Dim frmBMKopie As New frmBMAuswahl(objSettings, objConnector, -1)
        frmBMKopie.ShowDialog()

        If frmBMKopie.myBedarfsMeldungWurdeÜbernommen Then
            Dim objBed As cls_BedarfsMeldung = frmBMKopie.myObjBedarfsMeldung

            tb_Betreff.Text = objBed.Text
            tb_Bemerkungen.Text = "Wurde kopiert aus Bedarfsmeldung #" & objBed.Nummer & " am " & Now.ToString("dd.MM.yyyy HH:mm") & " von " & objSettings.ALVEDORUserID & vbCrLf

            ' A subject longer than 40 characters is cut to 40 plus "...", which is 43 characters.
            ' Remarks longer than 254 characters are cut to 250 plus "...", for example 260
            ' characters become 253.
            If tb_Betreff.Text.Length > 40 Then tb_Betreff.Text = tb_Betreff.Text.Substring(0, 40) & "..."
            If tb_Bemerkungen.Text.Length > 254 Then tb_Bemerkungen.Text = tb_Bemerkungen.Text.Substring(0, 250) & "..."

            ' The index is set before the number is filled, because selecting Lager or Sonstiges
            ' clears tb_VorgangsNr in cb_Vorgang_SelectedIndexChanged. A VorgangsArt outside these
            ' four leaves the current selection and number unchanged.
            If objBed.VorgangsArt = enumBedarfsmeldungVorgangsArt.Regiearbeiten Then
                cb_Vorgang.SelectedIndex = 1
                tb_VorgangsNr.Text = objBed.VorgangsNr
            ElseIf objBed.VorgangsArt = enumBedarfsmeldungVorgangsArt.Projekt Then
                cb_Vorgang.SelectedIndex = 0
                tb_VorgangsNr.Text = objBed.VorgangsNr
            ElseIf objBed.VorgangsArt = enumBedarfsmeldungVorgangsArt.Wartung Then
                cb_Vorgang.SelectedIndex = 2
                tb_VorgangsNr.Text = objBed.VorgangsNr
            ElseIf objBed.VorgangsArt = enumBedarfsmeldungVorgangsArt.Lager Then
                cb_Vorgang.SelectedIndex = 3
                tb_VorgangsNr.Text = ""
            End If

            ' These three fields are copied for every VorgangsArt, including the cases that leave
            ' the selection untouched.
            tb_Wartungsanlagennummer.Text = objBed.WAnlagenNr
            tb_AbtNr.Text = objBed.AbtNr.ToString()
            tb_Sachbearbeiter.Text = objBed.Sachbearbeiter
        Else
            ' keine Übernahme gewählt
        End If
        ' The dialog's record reference is cleared before the dialog is disposed and released.
        frmBMKopie.myObjBedarfsMeldung = Nothing
        frmBMKopie.Dispose()
        frmBMKopie = Nothing
    End Sub

    Private Sub but_AusMontauftrag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_AusMontauftrag.Click
        Dim frmKopieauftrag As New frmAuftragsauswahl(objSettings, objConnector, -1, "")
        frmKopieauftrag.ShowDialog()

        If frmKopieauftrag.myAuftragWurdeÜbernommen Then
            Dim objAuftrag As cls_Auftrag = frmKopieauftrag.myObjAuftrag

            tb_Betreff.Text = "zu MA # " & objAuftrag.Montageauftragsnummer
            tb_Bemerkungen.Text = "Übernommen am " & Now.ToString("dd.MM.yyyy HH:mm") & " von " & objSettings.ALVEDORUserID & vbCrLf

            If tb_Betreff.Text.Length > 40 Then tb_Betreff.Text = tb_Betreff.Text.Substring(0, 40) & "..."
            If tb_Bemerkungen.Text.Length > 254 Then tb_Bemerkungen.Text = tb_Bemerkungen.Text.Substring(0, 250) & "..."

            ' The order's numeric VorgangsArt maps to combo indexes here: 1 gives 0, 0 gives 1, 2
            ' gives 2, and any other value gives 4. The AbtNr from the order is overwritten when
            ' the project or Regieauftrag is found.
            If objAuftrag.VorgangsArt = 1 Then
                cb_Vorgang.SelectedIndex = 0
                tb_VorgangsNr.Text = objAuftrag.VorgangsNr
                tb_Wartungsanlagennummer.Text = ""
                tb_Montageauftragsnummer.Text = objAuftrag.Montageauftragsnummer
                tb_AbtNr.Text = objAuftrag.AbtNr.ToString()

                Dim objProjekt As cls_Projekt = clsFunctions.getProjekt(objAuftrag.VorgangsNr)
                If Not objProjekt Is Nothing Then
                    tb_Sachbearbeiter.Text = objProjekt.SachBearb
                    tb_AbtNr.Text = objProjekt.AbtNr.ToString()

                    sVorgangLiefer = objProjekt.ProjAdr
                    sVorgangKommission = objProjekt.BauHrAdr
                End If
            ElseIf objAuftrag.VorgangsArt = 0 Then
                cb_Vorgang.SelectedIndex = 1
                tb_VorgangsNr.Text = objAuftrag.VorgangsNr
                tb_Wartungsanlagennummer.Text = ""
                tb_Montageauftragsnummer.Text = objAuftrag.Montageauftragsnummer
                tb_AbtNr.Text = objAuftrag.AbtNr.ToString()

                Dim objRegieauftrag As cls_Regieauftrag = clsFunctions.getRegieauftrag(objAuftrag.VorgangsNr)
                If Not objRegieauftrag Is Nothing Then
                    tb_Sachbearbeiter.Text = objRegieauftrag.SachBearb
                    tb_AbtNr.Text = objRegieauftrag.AbtNr.ToString()

                    sVorgangLiefer = objRegieauftrag.ProjAdr
                    sVorgangKommission = objRegieauftrag.BauHrAdr
                End If
            ElseIf objAuftrag.VorgangsArt = 2 Then
                cb_Vorgang.SelectedIndex = 2
                tb_VorgangsNr.Text = objAuftrag.VorgangsNr
                tb_Wartungsanlagennummer.Text = objAuftrag.WAnlagenNr
                tb_Montageauftragsnummer.Text = objAuftrag.Montageauftragsnummer
                tb_AbtNr.Text = objAuftrag.AbtNr.ToString()

                ' The Sachbearbeiter comes from the first maintenance order in the list for the
                ' Wartungsanlage. A null or empty list leaves the field as it was.
                Dim objWAuftrag As List(Of cls_WartungAuftrag) = clsFunctions.getWartAufträge(objAuftrag.WAnlagenNr)
                If Not objWAuftrag Is Nothing Then
                    If objWAuftrag.Count > 0 Then
                        tb_Sachbearbeiter.Text = objWAuftrag(0).SachBearb
                    End If
                End If

                ' A found Wartungsanlage overrides the order's AbtNr and supplies both addresses.
                Dim objWAnl As cls_Wartungsanlage = clsFunctions.getWartungsanlage(objAuftrag.WAnlagenNr)
                If Not objWAnl Is Nothing Then
                    tb_AbtNr.Text = objWAnl.AbteilungsNr.ToString()

                    sVorgangLiefer = objWAnl.AnlagenAdr
                    sVorgangKommission = objWAnl.EigentuemerAdr
                End If
            Else
                ' Any other VorgangsArt is treated as Sonstiges, with only the
                ' Montageauftragsnummer kept and AbtNr set to "0".
                cb_Vorgang.SelectedIndex = 4
                tb_VorgangsNr.Text = ""
                tb_Wartungsanlagennummer.Text = ""
                tb_Montageauftragsnummer.Text = objAuftrag.Montageauftragsnummer
                tb_AbtNr.Text = "0"
                tb_Sachbearbeiter.Text = ""
            End If
        Else
            ' keine Übernahme gewählt
        End If
        frmKopieauftrag.myObjAuftrag = Nothing
        frmKopieauftrag.Dispose()
        frmKopieauftrag = Nothing
    End Sub

    Private Sub but_ProjektRecherche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_ProjektRecherche.Click
        ' The fields are cleared before searching, so a cancelled search leaves them empty. The
        ' stored addresses are cleared as well.
        but_ProjektAnzeigeLeeren_Click(Nothing, Nothing)

        ' The instance is created and initialised only when none is held. Because it is released
        ' at the end of this method, each search in practice starts with a new one.
        If objProjektauswahl Is Nothing Then
            objProjektauswahl = New bnMOBProjektOnline.clsProjektOnline
            objProjektauswahl.init(objSettings, objConnector)
        End If

        ' With the Alle filter, the search opens without a restriction. With Einschraenkung, the
        ' user must be listed. With any other setting, no search window is opened.
        If objSettings.BM_Benutzerauswahl = clsSettings.enumBM_BenutzerFilter.Alle Then
            objProjektauswahl.ShowProjektAuswahl(bnMOBProjektOnline.clsProjektOnline.Auswahlmodus.kein_Filter, True)
        ElseIf objSettings.BM_Benutzerauswahl = clsSettings.enumBM_BenutzerFilter.Einschraenkung Then
            ' The restriction is split into lines on LF, each of the form "USER:dept;dept". A line
            ' "AB:10;20" for user "ab" limits the search to departments "10" and "20", and "AB"
            ' alone opens it unfiltered. A user who appears in no line gets no search window, and
            ' each matching line opens the search once.
            Dim arrBenutzer() As String = objSettings.BM_Benutzereinschraenkung.Split(Chr(10))

            For Each myBenutzer As String In arrBenutzer
                Dim arr() As String = myBenutzer.Split(":"c)
                If arr.Length >= 1 Then
                    If arr(0).ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                        Dim sAbtNrFilter As String = ""
                        If arr.Length > 1 Then
                            sAbtNrFilter = arr(1)
                        End If
                        If sAbtNrFilter = "" Then
                            objProjektauswahl.ShowProjektAuswahl(bnMOBProjektOnline.clsProjektOnline.Auswahlmodus.kein_Filter, True)
                        Else
                            Dim arrAbteilungen() As String = sAbtNrFilter.Split(";"c)
                            objProjektauswahl.ShowProjektAuswahl(bnMOBProjektOnline.clsProjektOnline.Auswahlmodus.kein_Filter, True, arrAbteilungen)
                        End If
                    End If
                End If
            Next

        End If

        ' Releasing the instance also detaches the WithEvents handler.
        objProjektauswahl.DisposeItems()
        objProjektauswahl = Nothing
    End Sub

    Private Sub On_objProjektauswahl_Uebernommen(ByVal e As bnMOBProjektOnline.ProjektAuswahlOnlineEventArgs) Handles objProjektauswahl.OnProjektUebernommen
        ' Takes over the chosen project. Its Sachbearbeiter, AbtNr and both addresses are filled
        ' only if getProjekt finds it.
        tb_VorgangsNr.Text = e.ProjNr
        tb_Wartungsanlagennummer.Text = ""
        tb_Montageauftragsnummer.Text = ""

        Dim objProjekt As cls_Projekt = clsFunctions.getProjekt(e.ProjNr)
        If Not objProjekt Is Nothing Then
            tb_Sachbearbeiter.Text = objProjekt.SachBearb
            tb_AbtNr.Text = objProjekt.AbtNr.ToString()

            Me.sVorgangLiefer = objProjekt.ProjAdr
            Me.sVorgangKommission = objProjekt.BauHrAdr
        End If
    End Sub

    ''' <summary>
    ''' Also called directly with Nothing arguments before a project search. It resets the fields
    ''' and the takeover addresses, but not the subject, the remarks or the cb_Vorgang selection.
    ''' </summary>
    Private Sub but_ProjektAnzeigeLeeren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_ProjektAnzeigeLeeren.Click
        tb_VorgangsNr.Text = ""
        tb_Wartungsanlagennummer.Text = ""
        tb_Montageauftragsnummer.Text = ""
        tb_AbtNr.Text = ""
        tb_Sachbearbeiter.Text = ""
        sVorgangKommission = ""
        sVorgangLiefer = ""
    End Sub

    Private Sub frmAuftragNeu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmBMNeu", False)
    End Sub

    Private Sub cb_Vorgang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Vorgang.SelectedIndexChanged
        ' This also fires when code sets SelectedIndex, as in AktualisiereAnzeige and both
        ' takeover methods. Only Projekt enables the project search, and Lager and Sonstiges clear
        ' the VorgangsNr.
        Select Case cb_Vorgang.SelectedIndex
            Case 0 ' Projekt
                ' projektrechercheknopf aktivieren
                but_ProjektRecherche.Enabled = True
            Case 1 ' Regie
                ' projektrechercheknopf deaktivieren
                but_ProjektRecherche.Enabled = False
            Case 2 ' Wartung
                ' projektrechercheknopf deaktivieren
                but_ProjektRecherche.Enabled = False
            Case 3 ' Lager
                ' projektrechercheknopf deaktivieren
                but_ProjektRecherche.Enabled = False
                tb_VorgangsNr.Text = ""
            Case 4 ' Sonstiges
                ' projektrechercheknopf deaktivieren
                but_ProjektRecherche.Enabled = False
                tb_VorgangsNr.Text = ""
        End Select
    End Sub
End Class
