' Runs the settings dialog: a tree on the left picks one of ten sub-forms, which is shown inside a
' panel, and every sub-form reads and writes the one shared objSettings instance. OK copies the
' controls of all sub-forms back into objSettings, refuses to save if the last online retrieval
' was made for another user name, and then persists through clsSettingsManager. The retrieve
' button runs do_EinstAbrufen, which tests web service access, pulls master data, reports to the
' main system, and loads user settings and form templates into objSettings and local tables. The
' flag bEinstellungenAktualisiert ties these steps together, so cancelling or closing after a
' retrieval warns that the fetched data will be discarded.
Imports ALVEDOR.MOB.melriTix

Public Class frmEinstellungen

    ''' <summary>
    ''' The same settings instance is handed to every sub-form constructor. Values typed in any
    ''' sub-form and values written by do_EinstAbrufen all end up in this one object, which
    ''' but_OK_Click finally saves.
    ''' </summary>
    Public objSettings As bnMOBBasis.clsSettings
    ''' <summary>
    ''' Created in the constructor and used only by but_OK_Click to persist objSettings.
    ''' </summary>
    Private objSettingsManager As clsSettingsManager
    ''' <summary>
    ''' Supplies the authentication object (objAuth) and the web service proxy (objService) that
    ''' do_EinstAbrufen reconfigures and calls.
    ''' </summary>
    Private objConnector As bnMOBBasis.clsConnector
    ''' <summary>
    ''' Set to True after an online retrieval and back to False after a successful save or a
    ''' confirmed cancel. While it is True, Cancel asks for confirmation and FormClosing shows a
    ''' warning.
    ''' </summary>
    Private bEinstellungenAktualisiert As Boolean = False

    ''' <summary>
    ''' The sub-form fields live for the whole dialog. The tree handler moves them in and out of the
    ''' panel, and OK reads their controls directly.
    ''' </summary>
    Private frmEinst_Allgemein As Einst_Allgemein
    Private frmEinst_Online As Einst_Online
    Private frmEinst_Gerät As Einst_Gerät
    Private frmEinst_Anzeige As Einst_Anzeige
    Private frmEinst_Personal As Einst_Personal
    Private frmEinst_Auftragsuebersicht As Einst_Auftragsuebersicht
    Private frmEinst_Artikelauswahl As Einst_Artikelauswahl
    Private frmEinst_AutoAbgleich As Einst_AutoAbgleich
    Private frmEinst_Anhänge As Einst_Anhänge
    Private frmEinst_Sonstige As Einst_Sonstige


    ''' <summary>
    ''' Both arguments are kept in fields. The settings object is then shared with all ten sub-forms
    ''' built below, so they show and edit the same instance.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        objSettings = myObjSettings
        objSettingsManager = New clsSettingsManager()
        objConnector = myObjConnector


        ' Expanding the tree up front means every settings node is visible without clicking its
        ' parent.
        tv_Einstellungen.ExpandAll()

        'erstelle den Einstellungs-Dialog fertig, da er sonst bei wiederholtem aufruf nicht alle Sub-Form-Instanzen bereits initial erstellt braucht
        frmEinst_Allgemein = New Einst_Allgemein(objSettings)
        ' All ten sub-forms are built here, not when their node is first chosen. but_OK_Click
        ' reads controls of every sub-form, so each must exist even if the user never opened its
        ' page.
        frmEinst_Online = New Einst_Online(objSettings)
        frmEinst_Gerät = New Einst_Gerät(objSettings)
        frmEinst_Anzeige = New Einst_Anzeige(objSettings)
        frmEinst_Personal = New Einst_Personal(objSettings)
        frmEinst_Auftragsuebersicht = New Einst_Auftragsuebersicht(objSettings)
        frmEinst_Artikelauswahl = New Einst_Artikelauswahl(objSettings)
        frmEinst_AutoAbgleich = New Einst_AutoAbgleich(objSettings)
        frmEinst_Anhänge = New Einst_Anhänge(objSettings)
        frmEinst_Sonstige = New Einst_Sonstige(objSettings)

    End Sub

    ''' <summary>
    ''' Restores what FormToRegistry writes under the same key on closing, then selects the first
    ''' child of the first root node. This fires AfterSelect and shows the first page, so the tree
    ''' must hold at least one root node with a child.
    ''' </summary>
    Private Sub frmEinstellungen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmEinstellungen", False)
        ' Choosing Nodes(0).Nodes(0) rather than a root lands on a real page name that the Select
        ' Case below handles.
        Me.tv_Einstellungen.SelectedNode = Me.tv_Einstellungen.Nodes(0).Nodes(0)
    End Sub


    ''' <summary>
    ''' Swaps the sub-form that belongs to the chosen node name into Panel_Einstellungen. A node
    ''' whose name matches no case leaves the panel as it was, but the retrieve button stays
    ''' disabled.
    ''' </summary>
    Private Sub tv_Einstellungen_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv_Einstellungen.AfterSelect
        ' Disabled first so that only the Online case below turns it back on. The online retrieval
        ' reads its credentials from the Online page.
        Me.but_EinstAbrufen.Enabled = False

        Select Case e.Node.Name
            Case "Allgemein"
                Me.but_EinstAbrufen.Enabled = False
                ' Controls.Clear only detaches the previous sub-form and does not dispose it. The
                ' instance in its field keeps the values the user entered and can be shown again
                ' later.
                Me.Panel_Einstellungen.Controls.Clear()

                ' A form must have TopLevel set to False before it can be added as a child
                ' control. Windows Forms raises an error when a top-level form is added to a
                ' control.
                frmEinst_Allgemein.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Allgemein)
                ' Dock is set after adding so the sub-form fills the panel and resizes with the
                ' dialog.
                frmEinst_Allgemein.Dock = DockStyle.Fill
                frmEinst_Allgemein.Show()
            Case "Online"
                ' Online is the only page that enables the retrieve button, because
                ' but_EinstAbrufen_Click reads user name, password and URIs from this sub-form.
                Me.but_EinstAbrufen.Enabled = True
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_Online.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Online)
                frmEinst_Online.Dock = DockStyle.Fill
                frmEinst_Online.Show()
            Case "Gerät"
                Me.but_EinstAbrufen.Enabled = False
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_Gerät.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Gerät)
                frmEinst_Gerät.Dock = DockStyle.Fill
                frmEinst_Gerät.Show()
            Case "Anzeige"
                Me.but_EinstAbrufen.Enabled = False
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_Anzeige.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Anzeige)
                frmEinst_Anzeige.Dock = DockStyle.Fill
                frmEinst_Anzeige.Show()
            Case "Personal"
                Me.but_EinstAbrufen.Enabled = False
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_Personal.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Personal)
                frmEinst_Personal.Dock = DockStyle.Fill
                frmEinst_Personal.Show()
            Case "Auftragsübersicht"
                Me.but_EinstAbrufen.Enabled = False
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_Auftragsuebersicht.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Auftragsuebersicht)
                frmEinst_Auftragsuebersicht.Dock = DockStyle.Fill
                frmEinst_Auftragsuebersicht.Show()
            Case "Artikelauswahl"
                Me.but_EinstAbrufen.Enabled = False
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_Artikelauswahl.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Artikelauswahl)
                frmEinst_Artikelauswahl.Dock = DockStyle.Fill
                frmEinst_Artikelauswahl.Show()
            Case "Datenabgleich"
                Me.but_EinstAbrufen.Enabled = False
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_AutoAbgleich.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_AutoAbgleich)
                frmEinst_AutoAbgleich.Dock = DockStyle.Fill
                frmEinst_AutoAbgleich.Show()
            Case "Anhänge"
                Me.but_EinstAbrufen.Enabled = False
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_Anhänge.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Anhänge)
                frmEinst_Anhänge.Dock = DockStyle.Fill
                frmEinst_Anhänge.Show()
            Case "Sonstiges"
                Me.but_EinstAbrufen.Enabled = False
                Me.Panel_Einstellungen.Controls.Clear()

                frmEinst_Sonstige.TopLevel = False
                Me.Panel_Einstellungen.Controls.Add(frmEinst_Sonstige)
                frmEinst_Sonstige.Dock = DockStyle.Fill
                frmEinst_Sonstige.Show()
        End Select
    End Sub

    ''' <summary>
    ''' If a retrieval happened, the user must confirm that the fetched data will be dropped.
    ''' Answering No keeps the dialog open. Answering Yes clears the flag so FormClosing does not
    ''' warn a second time.
    ''' </summary>
    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        If bEinstellungenAktualisiert = True Then
            If MessageBox.Show("Sie haben Ihre Einstellungen online neu abgerufen - ein Abbrechen ohne Übernahme würde diese Aktualisierung nun verwerfen." & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                            "Wollen Sie die geänderten Einstellungen wirklich verwerfen ?", "Einstellungen verwerfen?",
                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                ' No is the default button, so pressing Enter keeps the dialog and the retrieved
                ' data.
                Exit Sub
            Else
                bEinstellungenAktualisiert = False
            End If
        End If

        ' Close raises FormClosing, which saves the window state. Dispose then releases the dialog
        ' and the sub-forms it contains.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Saving runs in three steps: copy every sub-form's controls into objSettings, check that any
    ''' retrieved settings belong to the entered user name, then persist. objSettings is already
    ''' changed by step one even when step two or three stops the save.
    ''' </summary>
    Private Sub but_OK_Click(sender As Object, e As EventArgs) Handles but_OK.Click
        '#1 die Einstellungen aus den Einstellungs-Dialogen übernehmen (Allgemein Z Anhänge)
        '--------------------------------------------------------------------------------------

        '- Allgemein
        If Me.frmEinst_Allgemein.cb_AllgMM_FensterNichtSchliessen.Checked = True Then
            ' Checkboxes in this part are stored as 1 or 0 instead of Boolean, and the same
            ' pattern is used for the grid and display flags below.
            objSettings.AllgMM_FensterNichtSchliessen = 1
        Else
            objSettings.AllgMM_FensterNichtSchliessen = 0
        End If
        ' SelectedIndex is stored as is, so a combo box with nothing selected writes -1.
        objSettings.AllgLagerbuchungDefaultNeuePosKat = Me.frmEinst_Allgemein.cb_AllgLagerbuchungDefaultNeuePosKat.SelectedIndex
        objSettings.AllgLagerbuchungDefaultNeuePosLV = Me.frmEinst_Allgemein.cb_AllgLagerbuchungDefaultNeuePosLV.SelectedIndex
        objSettings.AllgLagerbuchungDefaultRueckgabe = Me.frmEinst_Allgemein.cb_AllgLagerbuchungDefaultRueckgabe.SelectedIndex

        '- Online
        objSettings.Benutzername = Me.frmEinst_Online.tb_Benutzername.Text
        ' The typed password is passed with objSettings to clsFunctions.setPasswortClearText, so
        ' it is set through that helper and not through a plain property assignment.
        clsFunctions.setPasswortClearText(Me.frmEinst_Online.tb_Passwort.Text, objSettings)
        objSettings.OverrideDefaultMobServiceURI = Me.frmEinst_Online.cb_OverrideDefaultMobServiceURI.Checked()
        objSettings.MobServiceURI = Me.frmEinst_Online.tb_URIWebservice.Text
        objSettings.OverrideDefaultMobAutoLoginURI = Me.frmEinst_Online.cb_OverrideDefaultAutoLoginURI.Checked
        objSettings.MobAutoLoginURI = Me.frmEinst_Online.tb_URIAutoLogin.Text
        objSettings.AllgOnlineModulArt = Me.frmEinst_Online.cb_OnlineArt.SelectedIndex
        ' The account override is stored in lower case and the client abbreviation below in upper
        ' case, for example "Abc" becomes "abc" and "ab" becomes "AB".
        objSettings.AllgOnlinePWAOverrideAccount = Me.frmEinst_Online.tb_OnlineAccountOverride.Text.ToLower
        objSettings.AllgOnlinePWAOverrideMandantKrzl = Me.frmEinst_Online.tb_OnlineMandantOverride.Text.ToUpper
        objSettings.OverrideDefaultFtpServer = Me.frmEinst_Online.CbOverrideDefaultFtpServer.Checked
        objSettings.FtpServerUri = Me.frmEinst_Online.tb_UriFtpServer.Text

        '- Gerät
        If Me.frmEinst_Gerät.rb_MotionC5F5.Checked = True Then
            objSettings.GeraetIsMotionF5 = True
        Else
            objSettings.GeraetIsMotionF5 = False
        End If

        objSettings.GeraetBildAufnahmeArt = frmEinst_Gerät.cb_GeraetBildaufnahme.SelectedIndex
        objSettings.UseSignotecSignPad = Me.frmEinst_Gerät.cb_SignotecSignPad.Checked
        objSettings.UseSignotecSignPadNeuSigma = Me.frmEinst_Gerät.cb_SignotecNeuSigma.Checked
        objSettings.UseSignPriraVoPad = Me.frmEinst_Gerät.cb_SignPriraVo.Checked
        objSettings.UseSignTouchpad = Me.frmEinst_Gerät.cb_SignTouchpad.Checked

        objSettings.CameraWidth = Me.frmEinst_Gerät.num_CameraWidth.Value
        ' Height is derived from width at a 4:3 ratio: a width of 640 gives 640 / 4 * 3 = 480. A
        ' width of 650 gives 487.5, which CInt rounds to the even value 488.
        objSettings.CameraHeight = CInt(objSettings.CameraWidth / 4 * 3)
        objSettings.CameraEnum = Me.frmEinst_Gerät.cb_KameraEnum.SelectedIndex
        objSettings.CameraZoom = Me.frmEinst_Gerät.num_CameraZoom.Value

        '- Anzeige
        objSettings.GridUebFontSize = Me.frmEinst_Anzeige.num_GridFontSize.Value
        If Me.frmEinst_Anzeige.cb_GridAutoSize.Checked = True Then
            objSettings.GridUebAutoSizeCol = 1
        Else
            objSettings.GridUebAutoSizeCol = 0
        End If
        If Me.frmEinst_Anzeige.cb_GridAutoSizeRows.Checked = True Then
            objSettings.GridUebAutoSizeRow = 1
        Else
            objSettings.GridUebAutoSizeRow = 0
        End If

        objSettings.GridErfFontSize = Me.frmEinst_Anzeige.num_GridFontSizeErf.Value
        If Me.frmEinst_Anzeige.cb_GridAutoSizeErf.Checked = True Then
            objSettings.GridErfAutoSizeCol = 1
        Else
            objSettings.GridErfAutoSizeCol = 0
        End If
        If Me.frmEinst_Anzeige.cb_GridAutoSizeRowsErf.Checked = True Then
            objSettings.GridErfAutoSizeRow = 1
        Else
            objSettings.GridErfAutoSizeRow = 0
        End If

        If Me.frmEinst_Anzeige.cb_AbschlussUposAusblenden.Checked = True Then
            objSettings.AbschlussUposAusblendenAnzeige = 1
        Else
            objSettings.AbschlussUposAusblendenAnzeige = 0
        End If
        If Me.frmEinst_Anzeige.cb_DruckUposAusblenden.Checked = True Then
            objSettings.AbschlussUposAusblendenDruck = 1
        Else
            objSettings.AbschlussUposAusblendenDruck = 0
        End If


        '- Personal
        objSettings.PersonalZusätzlich = Me.frmEinst_Personal.lPersNr

        '- Auftragsübersicht
        objSettings.AUEFilterMerken = Me.frmEinst_Auftragsuebersicht.cb_AUEFilterMerken.Checked
        ' 0 means sorted by creation and 1 by appointment. If neither radio button is checked,
        ' AUESortierung keeps its previous value.
        If Me.frmEinst_Auftragsuebersicht.rb_AUESortierungAnlage.Checked = True Then
            objSettings.AUESortierung = 0
        Else
            If Me.frmEinst_Auftragsuebersicht.rb_AUESortierungTermin.Checked = True Then
                objSettings.AUESortierung = 1
            End If
        End If
        objSettings.AUEAnzeigeFilterAb = Me.frmEinst_Auftragsuebersicht.num_AUEAnzeigefilter.Value

        If Me.frmEinst_Auftragsuebersicht.cb_AUEWAnlageKopfdatenAnzeigen.Checked = True Then
            objSettings.AUEAnzeigeWAnlageKopfdaten = True
        Else
            objSettings.AUEAnzeigeWAnlageKopfdaten = False
        End If

        ' Only indices 0 and 1 are mapped. Any other index leaves AllgAdressNavigation unchanged.
        If Me.frmEinst_Auftragsuebersicht.cb_AUEKartendienst.SelectedIndex = 0 Then
            objSettings.AllgAdressNavigation = 0
        Else
            If Me.frmEinst_Auftragsuebersicht.cb_AUEKartendienst.SelectedIndex = 1 Then
                objSettings.AllgAdressNavigation = 1
            End If
        End If

        '- Artikelauswahl
        If frmEinst_Artikelauswahl.cb_KatalogF5.SelectedItem IsNot Nothing Then
            objSettings.KatF5 = frmEinst_Artikelauswahl.cb_KatalogF5.SelectedItem.ToString
        End If
        If frmEinst_Artikelauswahl.cb_KatalogF6.SelectedItem IsNot Nothing Then
            objSettings.KatF6 = frmEinst_Artikelauswahl.cb_KatalogF6.SelectedItem.ToString
        End If
        If frmEinst_Artikelauswahl.cb_KatalogF7.SelectedItem IsNot Nothing Then
            objSettings.KatF7 = frmEinst_Artikelauswahl.cb_KatalogF7.SelectedItem.ToString
        End If
        If frmEinst_Artikelauswahl.cb_KatalogF8.SelectedItem IsNot Nothing Then
            objSettings.KatF8 = frmEinst_Artikelauswahl.cb_KatalogF8.SelectedItem.ToString
        End If

        objSettings.ArtAuswAnzahlTreffer = frmEinst_Artikelauswahl.num_AnzTreffer.Value

        objSettings.ArtAuswUGSDefaultPath = frmEinst_Artikelauswahl.tb_UGSDefault.Text
        ' Stored as the combo box index, so the order of its items defines the meaning of the
        ' stored number.
        objSettings.ArtAuswUGSLoeschenNachEinlesen = frmEinst_Artikelauswahl.cb_UGSLoeschen.SelectedIndex

        '- Datenabgleich
        If frmEinst_AutoAbgleich.cb_AutoAbglAktiv.Checked Then
            objSettings.AutoAbgl_Aktiv = 1
        Else
            objSettings.AutoAbgl_Aktiv = 0
        End If
        ' Numeric up-down value for the sync interval, stored without range checks here.
        objSettings.AutoAbgl_Zyklus = frmEinst_AutoAbgleich.num_AutoAbglMinuten.Value
        If frmEinst_AutoAbgleich.cb_AutoAbgl_MA_Status.Checked Then
            objSettings.AutoAbgl_MA_Status = 1
        Else
            objSettings.AutoAbgl_MA_Status = 0
        End If
        If frmEinst_AutoAbgleich.cb_AutoAbgl_MA_NeueHolen.Checked Then
            objSettings.AutoAbgl_MA_NeueAuftraege = 1
        Else
            objSettings.AutoAbgl_MA_NeueAuftraege = 0
        End If
        If frmEinst_AutoAbgleich.cb_AutoAbgl_MA_AbglZurueck.Checked Then
            objSettings.AutoAbgl_MA_AbgeschlosseneZurueck = 1
        Else
            objSettings.AutoAbgl_MA_AbgeschlosseneZurueck = 0
        End If
        ' Connection mode: 1 for the first radio button, 2 for the second, and 0 when neither is
        ' checked.
        If frmEinst_AutoAbgleich.rb_AutoAbglVerbindungNurBestehend.Checked Then
            objSettings.AutoAbgl_Verbindung = 1
        Else
            If frmEinst_AutoAbgleich.rb_AutoAbglVerbindungAufbauen.Checked Then
                objSettings.AutoAbgl_Verbindung = 2
            Else
                objSettings.AutoAbgl_Verbindung = 0
            End If
        End If


        '- Anhänge
        If frmEinst_Anhänge.rb_BildSystempfad.Checked Then
            objSettings.Anhang_DefaultBilderSystempfad = True
        Else
            objSettings.Anhang_DefaultBilderSystempfad = False
        End If
        objSettings.Anhang_DefaultBilderBenutzerpfad = frmEinst_Anhänge.tb_BilderDefault.Text
        If frmEinst_Anhänge.cb_BilderNachUebernahmeLoeschen.Checked Then
            objSettings.Anhang_BilderLoeschenNachUebernahme = True
        Else
            objSettings.Anhang_BilderLoeschenNachUebernahme = False
        End If

        objSettings.Anhang_DefaultChecklistenBenutzerpfad = frmEinst_Anhänge.tb_ChecklistenDefault.Text

        ' Both rb_TempDokumente and any state where neither radio button is checked give 0. Only
        ' rb_TempTemp gives 1.
        If frmEinst_Anhänge.rb_TempDokumente.Checked Then
            objSettings.Anhang_TempUeberwacht = 0
        Else
            If frmEinst_Anhänge.rb_TempTemp.Checked Then
                objSettings.Anhang_TempUeberwacht = 1
            Else
                objSettings.Anhang_TempUeberwacht = 0
            End If
        End If

        If frmEinst_Anhänge.cb_IntDOCX.Checked Then
            objSettings.Anhang_DOCX_Intern = True
        Else
            objSettings.Anhang_DOCX_Intern = False
        End If
        If frmEinst_Anhänge.cb_IntDOC.Checked Then
            objSettings.Anhang_DOC_Intern = True
        Else
            objSettings.Anhang_DOC_Intern = False
        End If
        If frmEinst_Anhänge.cb_IntRTF.Checked Then
            objSettings.Anhang_RTF_Intern = True
        Else
            objSettings.Anhang_RTF_Intern = False
        End If
        If frmEinst_Anhänge.cb_IntTXT.Checked Then
            objSettings.Anhang_TXT_Intern = True
        Else
            objSettings.Anhang_TXT_Intern = False
        End If

        ' The checked entries are joined with a leading and trailing "|". Checked "pdf" and "xls"
        ' give "|pdf|xls|", and nothing checked gives "|". This lets each entry be found by
        ' searching for "|entry|".
        Dim sList As String = "|"
        If frmEinst_Anhänge.clb_NichtUeberwachtOeffnen.Items.Count > 0 Then
            For Each sOk As String In frmEinst_Anhänge.clb_NichtUeberwachtOeffnen.CheckedItems
                sList = sList & sOk & "|"
            Next
        End If
        objSettings.Anhang_NichtUeberwachtOeffnen = sList

        '#2 die Einstellungen online überprüfen - wenn der Benutzer mit Daten vorhanden, also durch Abgleich geholt, nicht versehentlich überschreiben
        '---------------------------------------------------------------------

        'teste ob die Einstellungen für andere Benutzer / persönliche Einstellungen geholt wurden - wenn ja, dann nicht überschreiben
        If objSettings.ALVEDORSettingsAktualisiertVon <> "" Then
            ' The comparison ignores case, so "Max" and "MAX" match. Benutzername was just copied
            ' from the Online text box, so changing the user name after a retrieval blocks the
            ' save until the user retrieves again or cancels.
            If objSettings.Benutzername.ToUpper <> objSettings.ALVEDORSettingsAktualisiertVon.ToUpper Then
                MessageBox.Show("Die übertragenen Einstellungen (Benutzer '" & objSettings.ALVEDORSettingsAktualisiertVon & "') stimmen nicht mit dem hinterlegten Benutzernamen ('" & objSettings.Benutzername & "') überein." & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                            "Bitte aktualisieren Sie die übertragenen Einstellungen oder brechen Sie die Änderung der Einstellung ab. Diese werden dann nicht gespeichert.", "Einstellungen stimmen nicht überein",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ' Leaving here keeps the dialog open and the flag unchanged. Nothing is persisted,
                ' although objSettings already holds the copied control values.
                Exit Sub
            End If
        End If

        '#3 Die Einstellungen in der Datenbank eintragen
        '---------------------------------------------------------------------
        If objSettingsManager.SaveSettings(objSettings) = False Then
            MessageBox.Show("Die Einstellungen konnten nicht gespeichert werden.", "Fehler beim Speichern der Einstellungen", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            ' The flag is cleared before Close so FormClosing does not report the retrieved
            ' settings as discarded.
            bEinstellungenAktualisiert = False
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Refuses to run while a background sync is busy. Otherwise it triggers an action on the sync
    ''' timer, fetches all online settings using the values currently typed on the Online page, and
    ''' then refreshes the sub-forms that display fetched data.
    ''' </summary>
    Private Sub but_EinstAbrufen_Click(sender As Object, e As EventArgs) Handles but_EinstAbrufen.Click
        '#0 überprüfen ob der Auto-Abgleich aktiv verläuft
        '-------------------------------------------------
        Dim bAutoAbgleichBusy As Boolean = False
        ' bAutoAbgleichBusy starts as False and is passed to be filled in. If the call leaves it
        ' untouched, the retrieval proceeds.
        Me.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bAutoAbgleichBusy)

        If bAutoAbgleichBusy = True Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit keine Überprüfung/Übernahme der Einstellungen über einen weiteren Online-Zugriff durchgeführt werden." & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                            "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten die Übernahme dann erneut.", "Datenabglich läuft im Hintergrund",
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If

        '#1 einen Autoabgleich starten, um sicherzustellen das ggf. vorhandene Daten auch aktuell sind
        '---------------------------------------------------------------------
        Me.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

        '#2 die Einstellungen holen
        '---------------------------------------------------------------------
        do_EinstAbrufen(Me.frmEinst_Online.tb_Benutzername.Text, Me.frmEinst_Online.tb_Passwort.Text,
                            Me.frmEinst_Online.cb_OverrideDefaultMobServiceURI.Checked, Me.frmEinst_Online.tb_URIWebservice.Text,
                            Me.frmEinst_Online.cb_OverrideDefaultAutoLoginURI.Checked, Me.frmEinst_Online.tb_URIAutoLogin.Text)

        '#3 die Einstellungs-Dialoge (soweit noch nicht geschehen - unter Allgemein und Artikelauswahl/Übersichtsfelder) mit den Daten aus objSettings anreichern
        frmEinst_Online.AktualisiereAnzeige(objSettings)
        frmEinst_Personal.AktualisiereAnzeige(objSettings)
        frmEinst_Gerät.AktualisiereAnzeige(objSettings)
        frmEinst_Auftragsuebersicht.AktualisiereAnzeige(objSettings)




        '#4 die momentan angezeigten Speicher-Werte der momentan angezeigten Tabs aus den gepersistierten Einstellungen aktualisieren 
        '---------------------------------------------------------------------
        frmEinst_Sonstige.AktualisiereAnzeige(objSettings)
        ' The flag is set whatever do_EinstAbrufen returned, so even a failed or partial retrieval
        ' makes Cancel and closing warn about discarded settings.
        bEinstellungenAktualisiert = True

    End Sub

    ''' <summary>
    ''' Runs four steps in order: A stores the credentials and URIs and tests access, B fetches
    ''' master data, C reports to the main system, and D fetches user settings and form templates.
    ''' Each later step needs objStateInfo.state to be True and its Message to be empty. Every early
    ''' exit returns False, because the function's return variable is never assigned. objSettings
    ''' and local tables keep whatever earlier steps wrote.
    ''' </summary>
    Public Function do_EinstAbrufen(sUserOverride As String, sPasswordOverride As String,
                                    OverrideDefaultMobServiceURI As Boolean, MobServiceURI As String,
                                    OverrideDefaultMobAutoLoginURI As Boolean, MobAutoLoginURI As String) As Boolean

        ' Declared without a value, so it is False when the access test fails and the code jumps
        ' straight to the Return.
        Dim bAbrufOk As Boolean
        Dim bAlleDatenOK = False

        ' Each status update is followed by Application.DoEvents so the progress text repaints
        ' before the next blocking web call.
        Me.bnStatusProgressText = "Fernzugriff - teste Webservicezugriff"
        Me.bnStatusProgress = enuStatusProgress.active
        Application.DoEvents()

        '#A die Override-Credentials übernehmen und die Zugriffsrechte prüfen (UC WS10 Anmelden)
        '--------------------------------------------------------------------------------------
        '- Benutzername setzen
        objSettings.Benutzername = sUserOverride
        '- Passwort setzen
        clsFunctions.setPasswortClearText(sPasswordOverride, objSettings)
        objSettings.OverrideDefaultMobServiceURI = OverrideDefaultMobServiceURI
        objSettings.MobServiceURI = MobServiceURI
        objSettings.OverrideDefaultMobAutoLoginURI = OverrideDefaultMobAutoLoginURI
        objSettings.MobAutoLoginURI = MobAutoLoginURI

        '- access credentials setzen
        objConnector.objAuth.Username = sUserOverride
        ' The connector's auth object is sent with every service call below, so it must be set
        ' before testZugriff.
        objConnector.objAuth.Password = sPasswordOverride
        If OverrideDefaultMobServiceURI = True Then
            ' Setting Url can throw for a malformed address. The user is told, and the proxy gets
            ' a fixed fallback address so that testZugriff fails instead of the whole method
            ' throwing.
            Try
                objConnector.objService.Url = MobServiceURI
            Catch ex As Exception
                MessageBox.Show("Die URL " & MobServiceURI & " aus Ihren Einstellungen ist keine gültige URL. Der Aufbau von Verbindungen zum Hauptsystem ist somit nicht möglich.",
                                "Ungültige URL", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                objConnector.objService.Url = "http://localhost/Service.asmx"
            End Try
        Else
            ' Without the override, a fixed default service address is used.
            objConnector.objService.Url = "https://www.service.example/MobService2.asmx"
        End If

        Dim sErr As String = ""
        ' testZugriff fills sErr with the reason, which is appended to the error message. A failed
        ' test skips steps B to D and returns False.
        If Not objConnector.testZugriff(sErr) Then
            Me.Cursor = Cursors.Arrow
            Me.bnStatusProgress = enuStatusProgress.failed
            Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & sErr, "Kein Webservice-Zugriff",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            '#B die gesamten Einstellungen holen (UC Wartung WA02 Stammdaten aktualisieren)
            '--------------------------------------------------------------------------------------
            Dim objStateInfo As New de.velvoro.mob.MobStateInfo
            objStateInfo.Message = ""
            objStateInfo.state = True
            Me.bnStatusProgressText = "Überprüfe Einstellungen"
            Application.DoEvents()

            Try
                Dim oMobGrunddaten = New de.velvoro.mob.MobGrunddaten
                ' Master data has its own timeout setting, which is reused for step D.
                objConnector.objService.Timeout = objSettings.Timeout_EinstGrunddaten
                oMobGrunddaten = objConnector.objService.GetGrunddaten(objConnector.objAuth, objStateInfo)
                '- User-Info aktualisieren
                objSettings.ALVEDORFirmenID = oMobGrunddaten.FirmenId
                objSettings.BuBoDefinition = oMobGrunddaten.BuBoDefinition
                ' A missing linked user ends the retrieval with False, because later steps depend
                ' on the user ID.
                If oMobGrunddaten.EigenerIxviLinUser IsNot Nothing Then
                    objSettings.ALVEDORUserID = oMobGrunddaten.EigenerIxviLinUser.UserID
                    objSettings.ALVEDORUserName = oMobGrunddaten.EigenerIxviLinUser.UserName
                    objSettings.ALVEDORUserAdresse = oMobGrunddaten.EigenerIxviLinUser.Adresse
                    objSettings.ALVEDORUserMemberIn = oMobGrunddaten.EigenerIxviLinUser.MemberIn
                    objSettings.ALVEDORUserRights = oMobGrunddaten.EigenerIxviLinUser.UserRights
                Else
                    objStateInfo.state = False
                    Me.bnStatusProgress = enuStatusProgress.failed
                    Application.DoEvents()
                    MessageBox.Show("Fehler beim Überprüfen der Einstellungen: " & Chr(13) & Chr(10) & "Es konnte kein verknüpfter IXVILIN-Benutzer ermittelt werden. Bitte überprüfen Sie dies in Ihrer Benutzerverwaltung der Online-Module.", "Fehlerhafte Einstellungen",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If

                '- Monteur-Info aktualisieren
                If oMobGrunddaten.EigenerMonteur IsNot Nothing Then
                    objSettings.ALVEDORMonteurPersonalNr = oMobGrunddaten.EigenerMonteur.PersonalNr
                    objSettings.ALVEDORMonteurName = oMobGrunddaten.EigenerMonteur.Name
                    objSettings.ALVEDORMonteurAdressKrzl = oMobGrunddaten.EigenerMonteur.AdrKuerzel
                    objSettings.ALVEDORMonteurEintritt = oMobGrunddaten.EigenerMonteur.Eintritt
                    objSettings.ALVEDORMonteurAustritt = oMobGrunddaten.EigenerMonteur.Austritt
                    objSettings.ALVEDORMonteurBenutzerKrzl = oMobGrunddaten.EigenerMonteur.BenutzerID
                    objSettings.ALVEDORMonteurmobDeviceID = oMobGrunddaten.EigenerMonteur.mobDeviceID
                    objSettings.ALVEDORMonteurMobMonteurLager = oMobGrunddaten.EigenerMonteur.MobMonteurLager
                Else
                    objStateInfo.state = False
                    Me.bnStatusProgress = enuStatusProgress.failed
                    Application.DoEvents()
                    MessageBox.Show("Fehler beim Überprüfen der Einstellungen: " & Chr(13) & Chr(10) & "Es konnte kein verknüpfter IXVILIN-Monteur ermittelt werden. Bitte überprüfen Sie die Einstellungen in der Personalverwaltung von alvedor-ixviLin.net." & Chr(13) & Chr(10) &
                                    "Es muss ein korrespondierender Benutzer zum Monteur hinterlegt sein.", "Fehlerhafte Einstellungen",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If

                '- Lohnarten
                If clsFunctions.deleteLohnarten Then
                    If oMobGrunddaten.LohnartenItems IsNot Nothing Then
                        clsFunctions.insertLohnarten(clsFunctions.CastMOBLohnarten(oMobGrunddaten.LohnartenItems))
                    End If
                Else
                    MessageBox.Show("Die Lohnarten konnten nicht aktualisiert werden.")
                End If


                '- IXVILIN-Benutzer
                If clsFunctions.deleteIxvilinUser Then
                    If oMobGrunddaten.IxvilinBenutzerItems IsNot Nothing Then
                        clsFunctions.insertIxvilinUsers(clsFunctions.CastMOBIxvilinUsers(oMobGrunddaten.IxvilinBenutzerItems))
                    End If
                End If
                '- alvedor-IXVILIN-Monteure
                If clsFunctions.deleteMonteure Then
                    If oMobGrunddaten.IxvilinMonteureItems IsNot Nothing Then
                        clsFunctions.insertMonteure(clsFunctions.CastMOBMonteure(oMobGrunddaten.IxvilinMonteureItems))
                    End If
                End If
                '- Erlaubte Arbeitsgruppen
                clsFunctions.setGrdFeld("ErlGrp", "")
                If oMobGrunddaten.ErlGrpItems IsNot Nothing Then
                    Dim oListErlGrp As New List(Of cls_ErlGrp)
                    Dim myObj As de.velvoro.mob.ErlGrp

                    ' Service objects are mapped to local classes before serialising, so the
                    ' stored XML has the shape of the local List(Of cls_ErlGrp).
                    For Each myObj In oMobGrunddaten.ErlGrpItems
                        oListErlGrp.Add(clsFunctions.CastMOBErlGrp(myObj))
                    Next

                    Dim sw_ErlGrp As New System.IO.StringWriter()
                    ' XmlSerializer is built for the runtime type of the list, and StringWriter
                    ' gathers the XML text that is stored in the field.
                    Dim serializer_ErlGrp As New System.Xml.Serialization.XmlSerializer(oListErlGrp.GetType())
                    serializer_ErlGrp.Serialize(sw_ErlGrp, oListErlGrp)
                    Dim xmlString_ErlGrp As String = sw_ErlGrp.ToString()
                    'xmlString_ErlGrp in GRD-Feld "ErlGrp" speichern
                    clsFunctions.setGrdFeld("ErlGrp", xmlString_ErlGrp)
                End If

                '- Feiertage
                clsFunctions.setGrdFeld("Feiertage", "")
                If oMobGrunddaten.FeiertageItems IsNot Nothing Then
                    Dim oListFT As New List(Of cls_Feiertag)
                    Dim myObj As de.velvoro.mob.Feiertag

                    For Each myObj In oMobGrunddaten.FeiertageItems
                        oListFT.Add(clsFunctions.CastMOBFeiertag(myObj))
                    Next

                    Dim sw_ft As New System.IO.StringWriter()
                    Dim serializer_ft As New System.Xml.Serialization.XmlSerializer(oListFT.GetType())
                    serializer_ft.Serialize(sw_ft, oListFT)
                    Dim xmlString_ft As String = sw_ft.ToString()
                    clsFunctions.setGrdFeld("Feiertage", xmlString_ft)
                End If

                '- Regelarbeitszeiten
                clsFunctions.setGrdFeld("RAZEigenID", oMobGrunddaten.RegelarbeitszeitEigeneID.ToString)
                clsFunctions.setGrdFeld("RAZ", "")
                clsFunctions.setGrdFeld("RAZEigene", "")
                If oMobGrunddaten.RegelarbeitszeitenItems IsNot Nothing Then
                    Dim oListRAZ As New List(Of cls_RegelArbeitszeit)
                    Dim myObj As de.velvoro.mob.RegelArbeitsZeit
                    For Each myObj In oMobGrunddaten.RegelarbeitszeitenItems
                        oListRAZ.Add(clsFunctions.CastMOBRegelarbeitszeit(myObj))
                        'wenn es die eigt. Regelarbeitszeit des Monteurs ist, persistiere sie zusätzlich im GRD-Feld "RAZEigene"
                        If myObj.ID = oMobGrunddaten.RegelarbeitszeitEigeneID Then
                            Dim RA0Eigene = clsFunctions.CastMOBRegelarbeitszeit(myObj)
                            Dim sw_eRaz As New System.IO.StringWriter()
                            Dim serializer_eRaz As New System.Xml.Serialization.XmlSerializer(RA0Eigene.GetType())
                            serializer_eRaz.Serialize(sw_eRaz, RA0Eigene)
                            Dim xmlString_eRaz As String = sw_eRaz.ToString()
                            'xmlString_eRaz in GRD-Feld "RAZEigene" speichern
                            clsFunctions.setGrdFeld("RAZEigene", xmlString_eRaz)
                        End If
                    Next

                    Dim sw_Raz As New System.IO.StringWriter()
                    Dim serializer_Raz As New System.Xml.Serialization.XmlSerializer(oListRAZ.GetType())
                    serializer_Raz.Serialize(sw_Raz, oListRAZ)
                    Dim xmlString_Raz As String = sw_Raz.ToString()
                    'xmlString_Raz in GRD-Feld "RAZ" speichern
                    clsFunctions.setGrdFeld("RAZ", xmlString_Raz)
                End If

                '- Tätigkeiten 
                clsFunctions.setGrdFeld("Tätigkeiten", "")
                If oMobGrunddaten.TätigkeitenItems IsNot Nothing Then
                    Dim oListHT As New List(Of cls_Tätigkeit)
                    Dim myObj As de.velvoro.mob.Tätigkeit

                    For Each myObj In oMobGrunddaten.TätigkeitenItems
                        oListHT.Add(clsFunctions.CastMOBTätigkeit(myObj))
                    Next

                    Dim sw_ht As New System.IO.StringWriter()
                    Dim serializer_ht As New System.Xml.Serialization.XmlSerializer(oListHT.GetType())
                    serializer_ht.Serialize(sw_ht, oListHT)
                    Dim xmlString_ht As String = sw_ht.ToString()
                    'xmlString_ht in GRD-Feld "Tätigkeiten" speichern
                    clsFunctions.setGrdFeld("Tätigkeiten", xmlString_ht)
                End If

                'den Status des Abgleichs liefern
                objStateInfo.oStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)

                'die Anforderung zum Abgleich der Einstellungen abschliessen
                objStateInfo.oStatusAbgleich.MobLetzteEinstPruefung = Date.Now
                'den Abruf der Settings abschliessen
                objConnector.objService.SetStatus(objConnector.objAuth, objStateInfo)
                'prüfen, ob neue Settings erwartet werden
                clsFunctions.setStatusAbgleichObjektWeb(objStateInfo.oStatusAbgleich)

                'die neuen Einstellungen aktualisieren
                objSettings.ALVEDORSettingsAktualisiertAm = Date.Now
                ' This value marks the settings as fetched for this user name. but_OK_Click
                ' compares it with the saved user name before persisting.
                objSettings.ALVEDORSettingsAktualisiertVon = Me.frmEinst_Online.tb_Benutzername.Text

            Catch ex As Exception
                ' Any exception ends step B here. Tables and fields already replaced in this block
                ' keep whatever state they had reached, and ALVEDORSettingsAktualisiertVon is not
                ' updated.
                objStateInfo.state = False
                Me.bnStatusProgress = enuStatusProgress.failed
                Application.DoEvents()
                MessageBox.Show("Fehler beim Überprüfen der Einstellungen: " & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                                            "Ggf. Servicemeldung: " & objStateInfo.Message, "Fehler",
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Function
            End Try

            ' Step C sends ALVEDORMonteurPersonalNr, which step B filled.
            If objStateInfo.state And objStateInfo.Message = "" Then
                '#C Anmelden am Hauptsystem (UC WS09 Phone-Home)
                '--------------------------------------------------------------------------------------
                Try
                    Me.bnStatusProgressText = "Anmeldung am Hauptsystem"
                    Application.DoEvents()
                    ' The report to the main system uses a separate timeout setting.
                    objConnector.objService.Timeout = objSettings.Timeout_EinstSetGrunddaten
                    objConnector.objService.SetGrunddatenInfoPersVerwaltung(objConnector.objAuth, objSettings.ALVEDORMonteurPersonalNr, objStateInfo)
                    ' These timestamps are written as soon as the call returns, even if the
                    ' service then reports failure through objStateInfo.
                    objSettings.ALVEDORSetGrunddatenAktualisiertAm = Date.Now
                    objSettings.ALVEDORSetGrunddatenAktualisiertVon = Me.frmEinst_Online.tb_Benutzername.Text
                    '-> wenn Fehler
                    If Not objStateInfo.state Then
                        Me.bnStatusProgress = enuStatusProgress.failed
                        Application.DoEvents()
                        MessageBox.Show("Die Anmeldung am Hauptsystem war nicht erfolgreich." & Chr(13) & Chr(10) & "Service-Meldung: " & objStateInfo.Message, "Anmeldung nicht erfolgreich",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If
                Catch ex As Exception
                    Me.bnStatusProgress = enuStatusProgress.failed
                    Application.DoEvents()
                    objStateInfo.state = False
                    MessageBox.Show("Fehler beim Anmelden am Hauptsystem." & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                                            "Ggf. Servicemeldung: " & objStateInfo.Message, "Fehler",
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Function
                End Try
            End If

            ' Same gate as step C: a failure in C, whether reported or thrown, keeps D from
            ' running.
            If objStateInfo.state And objStateInfo.Message = "" Then
                '#D die Anwednerspezifischen Einstellungen abrufen (UC AdHoc CON + (UC KON SEA ZMP))
                '--------------------------------------------------------------------------------------
                Try
                    Me.bnStatusProgressText = "Einstellungen und Formulare"
                    Application.DoEvents()
                    Dim oMobSettingsAndFormulare = New de.velvoro.mob.MobSettingsAndFormulare
                    objConnector.objService.Timeout = objSettings.Timeout_EinstGrunddaten
                    ' The returned object's fields are copied one by one into objSettings. Later
                    ' copies do not depend on earlier ones, apart from the shared exception
                    ' handler.
                    oMobSettingsAndFormulare = objConnector.objService.GetMobSettingsAndFormulare(objConnector.objAuth, objStateInfo)
                    'Mobile Settings übernehmen
                    If Not oMobSettingsAndFormulare.LANConnection Is Nothing Then objSettings.LANDataserviceURI = oMobSettingsAndFormulare.LANConnection
                    objSettings.AllgArchivierenFunktion = oMobSettingsAndFormulare.AllgArchivierenFunktion
                    objSettings.AllgParkenFunktion = oMobSettingsAndFormulare.AllgParkenFunktion
                    objSettings.AllgAusgefArbErsteTextpos = oMobSettingsAndFormulare.AllgAusgefArbErsteTextpos
                    objSettings.AllgAZtBeiAbschlussInPosition = oMobSettingsAndFormulare.AllgAZtBeiAbschlussInPositionen
                    objSettings.AllgTerminDurchAZtAktionAnpassen = oMobSettingsAndFormulare.AllgTerminAnpassungDurchAZtAktion
                    objSettings.AllgArbeitErledigtPflichtfeld = oMobSettingsAndFormulare.AllgArbeitErledigtPflichtfeld
                    objSettings.AllgLagerbuchungAktiv = oMobSettingsAndFormulare.AllgLagerbuchungAktiv
                    objSettings.AllgWartMessdatenDruckLetzte = oMobSettingsAndFormulare.AllgWartMessdatenDruckLetzte
                    objSettings.AllgVorabKundenUnterschrift = oMobSettingsAndFormulare.AllgVorabKundenUnterschrift
                    objSettings.AllgSynchMAErweitert = oMobSettingsAndFormulare.AllgSynchMAErweitert

                    objSettings.KatZugriffsbeschraenkung = oMobSettingsAndFormulare.KatZugriffsbeschraenkung
                    objSettings.TxtZugriffsbeschraenkung = oMobSettingsAndFormulare.TxtZugriffsbeschraenkung

                    objSettings.ArbZtRunden = oMobSettingsAndFormulare.ArbZtRunden
                    objSettings.ArbZtRundenAuf = oMobSettingsAndFormulare.ArbZtRundenAuf
                    objSettings.ArbZtGleichVerrechZeit = oMobSettingsAndFormulare.ArbZtGleichVerrechZeit
                    objSettings.ArbZtFehlenVorAbschlussAktion = oMobSettingsAndFormulare.ArbZtFehlenVorAbschlussAktion
                    objSettings.ArbZtNurEineLaufend = oMobSettingsAndFormulare.ArbZtNurEineLaufend
                    objSettings.ArbZtKoArtAuswahlErlauben = oMobSettingsAndFormulare.ArbZtKoArtAuswahlErlauben
                    objSettings.ArbZtKoArtDefault = oMobSettingsAndFormulare.ArbZtKoArtDefault
                    objSettings.ArbZtErfassungNurHeute = oMobSettingsAndFormulare.ArbZtErfassungNurHeute
                    objSettings.ArbZtLoAPosListeInaktiv = oMobSettingsAndFormulare.ArbZtLoAPosListeInaktiv
                    objSettings.ArbZtTätigkeitenVerwenden = oMobSettingsAndFormulare.ArbZtTätigkeitenVerwenden
                    objSettings.ArbZtAuswahlErlauben = oMobSettingsAndFormulare.ArbZtAuswahlErlauben
                    objSettings.FahZtAuswahlErlauben = oMobSettingsAndFormulare.FahZtAuswahlErlauben
                    objSettings.ArbZtenInAuswahl = oMobSettingsAndFormulare.ArbZtenInAuswahl
                    objSettings.FahZtenInAuswahl = oMobSettingsAndFormulare.FahZtenInAuswahl
                    objSettings.ArbZtAWAktiv = oMobSettingsAndFormulare.ArbZtAWAktiv
                    objSettings.ArbZtAWArtNr = oMobSettingsAndFormulare.ArbZtAWArtNr
                    objSettings.ArbZtAWFaktor = oMobSettingsAndFormulare.ArbZtAWFaktor
                    objSettings.ArbZtAWAbSchwelle = oMobSettingsAndFormulare.ArbZtAWAbSchwelle
                    objSettings.ArbZtAWBisSchwelle = oMobSettingsAndFormulare.ArbZtAWBisSchwelle
                    objSettings.ArbZtAWKategorieFilter = oMobSettingsAndFormulare.ArbZtAWKategorieFilter
                    objSettings.ArbZtAWKategorieFilterAusschluss = oMobSettingsAndFormulare.ArbZtAWKategorieFilterAusschluss

                    objSettings.Zeit1Aktiv = oMobSettingsAndFormulare.Zeit1Aktiv
                    objSettings.Zeit1Bezeichnung = oMobSettingsAndFormulare.Zeit1Bezeichnung
                    objSettings.Zeit1Start = oMobSettingsAndFormulare.Zeit1Start
                    objSettings.Zeit1Pause = oMobSettingsAndFormulare.Zeit1Pause
                    objSettings.Zeit1Stop = oMobSettingsAndFormulare.Zeit1Stop
                    objSettings.Zeit1ProMonteur = oMobSettingsAndFormulare.Zeit1ProMonteur
                    objSettings.Zeit1Positionsliste = oMobSettingsAndFormulare.Zeit1Positionsliste
                    objSettings.Zeit1Artikelnr = oMobSettingsAndFormulare.Zeit1Artikelnr
                    objSettings.Zeit1Lohnart = oMobSettingsAndFormulare.Zeit1Lohnart
                    objSettings.Zeit1Terminanpassung = oMobSettingsAndFormulare.Zeit1Terminanpassung
                    objSettings.Zeit1Runden = oMobSettingsAndFormulare.Zeit1Runden
                    objSettings.Zeit1RundenAuf = oMobSettingsAndFormulare.Zeit1RundenAuf
                    objSettings.Zeit1GleichVerrechZeit = oMobSettingsAndFormulare.Zeit1GleichVerrechZeit
                    objSettings.Zeit1FehlenVorAbschlussAktion = oMobSettingsAndFormulare.Zeit1FehlenVorAbschlussAktion
                    objSettings.Zeit1InAZtKumulieren = oMobSettingsAndFormulare.Zeit1InAZtKumulieren
                    objSettings.Zeit1KoArtDefault = oMobSettingsAndFormulare.Zeit1KoArtDefault

                    objSettings.Zeit2Aktiv = oMobSettingsAndFormulare.Zeit2Aktiv
                    objSettings.Zeit2Bezeichnung = oMobSettingsAndFormulare.Zeit2Bezeichnung
                    objSettings.Zeit2Start = oMobSettingsAndFormulare.Zeit2Start
                    objSettings.Zeit2Pause = oMobSettingsAndFormulare.Zeit2Pause
                    objSettings.Zeit2Stop = oMobSettingsAndFormulare.Zeit2Stop
                    objSettings.Zeit2ProMonteur = oMobSettingsAndFormulare.Zeit2ProMonteur
                    objSettings.Zeit2Positionsliste = oMobSettingsAndFormulare.Zeit2Positionsliste
                    objSettings.Zeit2Artikelnr = oMobSettingsAndFormulare.Zeit2Artikelnr
                    objSettings.Zeit2Lohnart = oMobSettingsAndFormulare.Zeit2Lohnart
                    objSettings.Zeit2Terminanpassung = oMobSettingsAndFormulare.Zeit2Terminanpassung
                    objSettings.Zeit2Runden = oMobSettingsAndFormulare.Zeit2Runden
                    objSettings.Zeit2RundenAuf = oMobSettingsAndFormulare.Zeit2RundenAuf
                    objSettings.Zeit2GleichVerrechZeit = oMobSettingsAndFormulare.Zeit2GleichVerrechZeit
                    objSettings.Zeit2FehlenVorAbschlussAktion = oMobSettingsAndFormulare.Zeit2FehlenVorAbschlussAktion
                    objSettings.Zeit2InAZtKumulieren = oMobSettingsAndFormulare.Zeit2InAZtKumulieren
                    objSettings.Zeit2KoArtDefault = oMobSettingsAndFormulare.Zeit2KoArtDefault

                    objSettings.ZMP_Benutzerauswahl = oMobSettingsAndFormulare.ZMP_Benutzerauswahl
                    objSettings.ZMP_Benutzereinschraenkung = oMobSettingsAndFormulare.ZMP_Benutzereinschraenkung
                    objSettings.ZMP_Einschraenkung = oMobSettingsAndFormulare.ZMP_Einschraenkung
                    objSettings.ZMP_EinschraenkungTage = oMobSettingsAndFormulare.ZMP_EinschraenkungTage
                    objSettings.ZMV_Benutzerauswahl = oMobSettingsAndFormulare.ZMV_Benutzerauswahl
                    objSettings.ZMV_Benutzereinschraenkung = oMobSettingsAndFormulare.ZMV_Benutzereinschraenkung
                    objSettings.ZMV_Einschraenkung = oMobSettingsAndFormulare.ZMV_Einschraenkung
                    objSettings.ZMV_EinschraenkungTage = oMobSettingsAndFormulare.ZMV_EinschraenkungTage
                    objSettings.BM_Benutzerauswahl = oMobSettingsAndFormulare.BM_Benutzerauswahl
                    objSettings.BM_Benutzereinschraenkung = oMobSettingsAndFormulare.BM_Benutzereinschraenkung
                    objSettings.MA_Benutzerauswahl = oMobSettingsAndFormulare.MA_Benutzerauswahl
                    objSettings.MA_Benutzereinschraenkung = oMobSettingsAndFormulare.MA_Benutzereinschraenkung
                    objSettings.ZMLAAuswahlErlauben = oMobSettingsAndFormulare.ZMLAAuswahlErlauben
                    objSettings.ZMLAInAuswahl = oMobSettingsAndFormulare.ZMLAInAuswahl


                    objSettings.PRO_Benutzerauswahl = oMobSettingsAndFormulare.PRO_Benutzerauswahl
                    objSettings.PRO_Benutzereinschraenkung = oMobSettingsAndFormulare.PRO_Benutzereinschraenkung
                    objSettings.PROLV_Benutzerauswahl = oMobSettingsAndFormulare.PROLV_Benutzerauswahl
                    objSettings.PROLV_Benutzereinschraenkung = oMobSettingsAndFormulare.PROLV_Benutzereinschraenkung
                    objSettings.PROLV_EPGP = oMobSettingsAndFormulare.PROLV_EPGP
                    objSettings.PROLV_ZInfo = oMobSettingsAndFormulare.PROLV_ZInfo
                    objSettings.PROLV_AZt = oMobSettingsAndFormulare.PROLV_AZt
                    objSettings.PROLV_AZTKorrektur = oMobSettingsAndFormulare.PROLV_AZTKorrektur

                    objSettings.PROTB_Benutzerauswahl = oMobSettingsAndFormulare.PROTB_Benutzerauswahl
                    objSettings.PROTB_Benutzereinschraenkung = oMobSettingsAndFormulare.PROTB_Benutzereinschraenkung
                    objSettings.PROTB_PersonalnummerDivers = oMobSettingsAndFormulare.PROTB_PersonalnummerDivers

                    objSettings.PROAUFM_Benutzerauswahl = oMobSettingsAndFormulare.PROAUFM_Benutzerauswahl
                    objSettings.PROAUFM_Benutzereinschraenkung = oMobSettingsAndFormulare.PROAUFM_Benutzereinschraenkung
                    objSettings.PROAUFM_ZusatztextAllgemein = oMobSettingsAndFormulare.PROAUFM_ZusatztextAllgemein
                    objSettings.PROAUFM_MultiplikatorAllgemein = oMobSettingsAndFormulare.PROAUFM_MultiplikatorAllgemein

                    ' An empty or Nothing list leaves the stored value unchanged, since VB treats
                    ' Nothing as equal to "". Invalid XML sets the list to Nothing instead of
                    ' aborting step D.
                    If oMobSettingsAndFormulare.PSCPauschalartikelliste <> "" Then
                        Try
                            Dim strXMLPSCPauschalartikelliste As String = oMobSettingsAndFormulare.PSCPauschalartikelliste
                            Dim oStringReader As IO.StringReader = New IO.StringReader(strXMLPSCPauschalartikelliste)
                            Dim oXMLSerializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(clsMOBPauschalartikelListe))
                            objSettings.PSCPauschalartikelliste = CType(oXMLSerializer.Deserialize(oStringReader), clsMOBPauschalartikelListe)
                        Catch ex As Exception
                            objSettings.PSCPauschalartikelliste = Nothing
                        End Try
                    End If

                    '- LohnartenSplit
                    Dim sSplit = oMobSettingsAndFormulare.ArbZtLoArtSplit
                    Dim pAutomatik = oMobSettingsAndFormulare.ArbZtPausenautomatik

                    If Not String.IsNullOrEmpty(sSplit) Then
                        objSettings.LohnartensplitSettings = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Klassen_Objekte.LohnartensplitSettings)(sSplit)
                    Else
                        objSettings.LohnartensplitSettings = New Klassen_Objekte.LohnartensplitSettings
                    End If

                    If Not String.IsNullOrEmpty(pAutomatik) Then
                        objSettings.PausenautomatikSettings = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Klassen_Objekte.PausenautomatikSettings)(pAutomatik)
                    Else
                        objSettings.PausenautomatikSettings = New Klassen_Objekte.PausenautomatikSettings
                        ' The default pause settings allow the user to change the preset, which a
                        ' fresh object would not do on its own.
                        objSettings.PausenautomatikSettings.PausenVoreinstellungAendernErlauben = True
                    End If

                    'diese werden über die Pfadangaben für die Synchronisation geführt - daher erstmal alle löschen
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_HINTERGRUDBILD)
                    If oMobSettingsAndFormulare.BackgroundImage IsNot Nothing Then
                        'als Base64-Item speichern
                        Dim myBase64Item As New cls_Base64Item
                        myBase64Item.Art = eItemArt.BASE64ITEM_HINTERGRUDBILD
                        ' ALVEDORUserID was set in step B of this same call.
                        myBase64Item.CreateUser = objSettings.ALVEDORUserID
                        myBase64Item.CreateDate = Date.Now
                        myBase64Item.ItemBase64 = oMobSettingsAndFormulare.BackgroundImage
                        myBase64Item.ItemBeschreibung = "Hintergrundbild"
                        myBase64Item.ItemDateidatum = Date.Now
                        myBase64Item.ItemDateiname = "Hintergrundbild.jpg"
                        myBase64Item.ItemEndung = "jpg"
                        ' Size and ink are stored as 0 and "", because only the Base64 payload is
                        ' kept.
                        myBase64Item.ItemGroesse = 0
                        myBase64Item.ItemInkBase64 = ""
                        'in den Arrays speichern
                        clsFunctions.insertBase64Item(myBase64Item)
                    End If
                    'Benutzerdefiniertes Logo für Drucklayouts 
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_DRUCKLOGO)
                    If oMobSettingsAndFormulare.PrintImage IsNot Nothing Then
                        'als Base64-Item speichern
                        Dim myBase64Item As New cls_Base64Item
                        myBase64Item.Art = eItemArt.BASE64ITEM_DRUCKLOGO
                        myBase64Item.CreateUser = objSettings.ALVEDORUserID
                        myBase64Item.CreateDate = Date.Now
                        myBase64Item.ItemBase64 = oMobSettingsAndFormulare.PrintImage
                        myBase64Item.ItemBeschreibung = "Drucklogo"
                        myBase64Item.ItemDateidatum = Date.Now
                        myBase64Item.ItemDateiname = "Drucklogo.jpg"
                        myBase64Item.ItemEndung = "jpg"
                        myBase64Item.ItemGroesse = 0
                        myBase64Item.ItemInkBase64 = ""
                        'in den Arrays speichern
                        clsFunctions.insertBase64Item(myBase64Item)
                    End If
                    'Formulare übernehmen
                    objSettings.AutoDruckAuchOhneKdUnterschrift = oMobSettingsAndFormulare.AutoDruckAuchOhneKdUnterschrift

                    'diese werden in einem Array geführt - daher erstmal alle löschen und neu einfügen 
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_MONTAGEBERICHTE)
                    If oMobSettingsAndFormulare.Formulare_MontageberichtItems IsNot Nothing Then
                        ' The counter makes file names unique within a kind: three reports give
                        ' "Montage-Bericht0.rap", "Montage-Bericht1.rap" and
                        ' "Montage-Bericht2.rap".
                        Dim iCount As Integer = 0

                        For Each myFormular As de.velvoro.mob.MobFormular In oMobSettingsAndFormulare.Formulare_MontageberichtItems
                            Dim myBase64Item As New cls_Base64Item
                            myBase64Item.Art = eItemArt.BASE64ITEM_MONTAGEBERICHTE

                            myBase64Item.ItemBeschreibung = myFormular.Bezeichnung
                            myBase64Item.ItemBase64 = myFormular.ItemBase64
                            myBase64Item.ItemInkBase64 = ""
                            myBase64Item.ItemDateiname = "Montage-Bericht" & iCount.ToString & ".rap"
                            myBase64Item.ItemEndung = "rap"
                            myBase64Item.ItemGroesse = 0
                            myBase64Item.ItemDateidatum = Date.Now
                            myBase64Item.CreateDate = Date.Now
                            myBase64Item.CreateUser = objSettings.ALVEDORUserID

                            clsFunctions.insertBase64Item(myBase64Item)

                            iCount += 1
                        Next
                    End If

                    '- Tagesbericht
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_tagesberichte)
                    If oMobSettingsAndFormulare.Formulare_TagesberichtItems IsNot Nothing Then
                        Dim iCount As Integer = 0

                        For Each myFormular As de.velvoro.mob.MobFormular In oMobSettingsAndFormulare.Formulare_TagesberichtItems
                            Dim myBase64Item As New cls_Base64Item
                            myBase64Item.Art = eItemArt.BASE64ITEM_tagesberichte

                            myBase64Item.ItemBeschreibung = myFormular.Bezeichnung
                            myBase64Item.ItemBase64 = myFormular.ItemBase64
                            myBase64Item.ItemInkBase64 = ""
                            ' The file name carries ".MMT" while ItemEndung below is "rap", so the
                            ' two fields differ for this kind.
                            myBase64Item.ItemDateiname = "Tagesbericht_" & iCount.ToString & ".MMT"
                            myBase64Item.ItemEndung = "rap"
                            myBase64Item.ItemGroesse = 0
                            myBase64Item.ItemDateidatum = Date.Now
                            myBase64Item.CreateDate = Date.Now
                            myBase64Item.CreateUser = objSettings.ALVEDORUserID

                            clsFunctions.insertBase64Item(myBase64Item)

                            iCount += 1
                        Next
                    End If

                    '- Zeitmeldung persönlich
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_zeitmeldungpersoenlich)
                    If oMobSettingsAndFormulare.Formulare_ZeitmeldungPersoenlichItems IsNot Nothing Then
                        Dim iCount As Integer = 0

                        For Each myFormular As de.velvoro.mob.MobFormular In oMobSettingsAndFormulare.Formulare_ZeitmeldungPersoenlichItems
                            Dim myBase64Item As New cls_Base64Item
                            myBase64Item.Art = eItemArt.BASE64ITEM_zeitmeldungpersoenlich

                            myBase64Item.ItemBeschreibung = myFormular.Bezeichnung
                            myBase64Item.ItemBase64 = myFormular.ItemBase64
                            myBase64Item.ItemInkBase64 = ""
                            ' File name suffix and ItemEndung also differ here: ".MZP" and "AZP".
                            myBase64Item.ItemDateiname = "ZeitmeldungPersoenlich" & iCount.ToString & ".MZP"
                            myBase64Item.ItemEndung = "AZP"
                            myBase64Item.ItemGroesse = 0
                            myBase64Item.ItemDateidatum = Date.Now
                            myBase64Item.CreateDate = Date.Now
                            myBase64Item.CreateUser = objSettings.ALVEDORUserID

                            clsFunctions.insertBase64Item(myBase64Item)

                            iCount += 1
                        Next
                    End If

                    '- Zeitmeldung Vorgang
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_zeitmeldungvorgang)
                    If oMobSettingsAndFormulare.Formulare_ZeitmeldungVorgangItems IsNot Nothing Then
                        Dim iCount As Integer = 0

                        For Each myFormular As de.velvoro.mob.MobFormular In oMobSettingsAndFormulare.Formulare_ZeitmeldungVorgangItems
                            Dim myBase64Item As New cls_Base64Item
                            myBase64Item.Art = eItemArt.BASE64ITEM_zeitmeldungvorgang

                            myBase64Item.ItemBeschreibung = myFormular.Bezeichnung
                            myBase64Item.ItemBase64 = myFormular.ItemBase64
                            myBase64Item.ItemInkBase64 = ""
                            myBase64Item.ItemDateiname = "ZeitmeldungVorgangsbezogen" & iCount.ToString & ".MZV"
                            myBase64Item.ItemEndung = "AZP"
                            myBase64Item.ItemGroesse = 0
                            myBase64Item.ItemDateidatum = Date.Now
                            myBase64Item.CreateDate = Date.Now
                            myBase64Item.CreateUser = objSettings.ALVEDORUserID

                            clsFunctions.insertBase64Item(myBase64Item)

                            iCount += 1
                        Next
                    End If

                    '- Aufmass-Bericht Monteurmappe
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_aufmass)
                    If oMobSettingsAndFormulare.Formulare_AufmassItems IsNot Nothing Then
                        Dim iCount As Integer = 0

                        For Each myFormular As de.velvoro.mob.MobFormular In oMobSettingsAndFormulare.Formulare_AufmassItems
                            Dim myBase64Item As New cls_Base64Item
                            myBase64Item.Art = eItemArt.BASE64ITEM_aufmass

                            myBase64Item.ItemBeschreibung = myFormular.Bezeichnung
                            myBase64Item.ItemBase64 = myFormular.ItemBase64
                            myBase64Item.ItemInkBase64 = ""
                            myBase64Item.ItemDateiname = "Aufmass_MM" & iCount.ToString & ".MMA"
                            myBase64Item.ItemEndung = "rap"
                            myBase64Item.ItemGroesse = 0
                            myBase64Item.ItemDateidatum = Date.Now
                            myBase64Item.CreateDate = Date.Now
                            myBase64Item.CreateUser = objSettings.ALVEDORUserID

                            clsFunctions.insertBase64Item(myBase64Item)

                            iCount += 1
                        Next
                    End If

                    '-Zusatzdokumente
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_zusatzdokumente)
                    If oMobSettingsAndFormulare.Formulare_ZusatzdokumenteItems IsNot Nothing Then
                        Dim iCount As Integer = 0

                        For Each myFormular As de.velvoro.mob.MobFormular In oMobSettingsAndFormulare.Formulare_ZusatzdokumenteItems
                            Dim myBase64Item As New cls_Base64Item
                            myBase64Item.Art = eItemArt.BASE64ITEM_zusatzdokumente

                            myBase64Item.ItemBeschreibung = myFormular.Bezeichnung
                            myBase64Item.ItemBase64 = myFormular.ItemBase64
                            myBase64Item.ItemInkBase64 = ""
                            myBase64Item.ItemDateiname = "Zusatzdokument" & iCount.ToString & ".rap"
                            myBase64Item.ItemEndung = "rap"
                            myBase64Item.ItemGroesse = 0
                            myBase64Item.ItemDateidatum = Date.Now
                            myBase64Item.CreateDate = Date.Now
                            myBase64Item.CreateUser = objSettings.ALVEDORUserID

                            clsFunctions.insertBase64Item(myBase64Item)

                            iCount += 1
                        Next
                    End If

                    '- Aufmass-Tab-Bericht Monteurmappe
                    clsFunctions.deleteBase64Items(eItemArt.BASE64ITEM_aufmasstabellarisch)
                    If oMobSettingsAndFormulare.Formulare_AufmassTabellarischItems IsNot Nothing Then
                        Dim iCount As Integer = 0

                        For Each myFormular As de.velvoro.mob.MobFormular In oMobSettingsAndFormulare.Formulare_AufmassTabellarischItems
                            Dim myBase64Item As New cls_Base64Item
                            myBase64Item.Art = eItemArt.BASE64ITEM_aufmasstabellarisch

                            myBase64Item.ItemBeschreibung = myFormular.Bezeichnung
                            myBase64Item.ItemBase64 = myFormular.ItemBase64
                            myBase64Item.ItemInkBase64 = ""
                            myBase64Item.ItemDateiname = "AufmassTAB_MM" & iCount.ToString & ".AMD"
                            myBase64Item.ItemEndung = "AMD"
                            myBase64Item.ItemGroesse = 0
                            myBase64Item.ItemDateidatum = Date.Now
                            myBase64Item.CreateDate = Date.Now
                            myBase64Item.CreateUser = objSettings.ALVEDORUserID

                            clsFunctions.insertBase64Item(myBase64Item)

                            iCount += 1
                        Next
                    End If

                    ' Caption, field and maintenance label values are copied as received, without
                    ' checks.
                    objSettings.BSTLBenutzerfeldCaptions = oMobSettingsAndFormulare.BSTLBenutzerfeldCaptions

                    objSettings.AUFMGRD0001 = oMobSettingsAndFormulare.AUFMGRD0001

                    objSettings.WARTBF01 = oMobSettingsAndFormulare.WARTBF01
                    objSettings.WARTBF02 = oMobSettingsAndFormulare.WARTBF02
                    objSettings.WARTBF03 = oMobSettingsAndFormulare.WARTBF03
                    objSettings.WARTBF04 = oMobSettingsAndFormulare.WARTBF04
                    objSettings.WARTBF05 = oMobSettingsAndFormulare.WARTBF05
                    objSettings.WARTBF06 = oMobSettingsAndFormulare.WARTBF06
                    objSettings.WARTBF07 = oMobSettingsAndFormulare.WARTBF07
                    objSettings.WARTBF08 = oMobSettingsAndFormulare.WARTBF08
                    objSettings.WARTBF09 = oMobSettingsAndFormulare.WARTBF09
                    objSettings.WARTBF10 = oMobSettingsAndFormulare.WARTBF10

                    ' The raw WW2Settings string is stored unchanged in its own local field.
                    clsFunctions.setGrdFeld("WW2Settings", oMobSettingsAndFormulare.WW2Settings)

                    ' The progress display is set to failed here before the state is checked,
                    ' whatever the outcome.
                    Me.bnStatusProgress = enuStatusProgress.failed
                    Application.DoEvents()
                    ' A failure reported by the service only shows a message. The values above are
                    ' already copied, and the False state passes through to the return value.
                    If Not objStateInfo.state Then
                        MessageBox.Show("Das Laden von Einstellungen und Formularen war nicht erfolgreich." & Chr(13) & Chr(10) & "Service-Meldung: " & objStateInfo.Message, "Übertragung nicht erfolgreich",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If
                Catch ex As Exception
                    Me.bnStatusProgress = enuStatusProgress.failed
                    Application.DoEvents()
                    objStateInfo.state = False
                    MessageBox.Show("Fehler Laden von Einstellungen und Formularen." & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                                            "Ggf. Servicemeldung: " & objStateInfo.Message, "Fehler",
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Function
                End Try
            End If

            Me.bnStatusProgress = enuStatusProgress.failed
            Application.DoEvents()

            '#F Fehler behandeln
            '--------------------------------------------------------------------------------------
            bAlleDatenOK = objStateInfo.state
            bAbrufOk = bAlleDatenOK
        End If

        Return bAbrufOk
    End Function


    ''' <summary>
    ''' Runs on every close, including after OK and Cancel. The warning only appears while the
    ''' retrieval flag is set, and the form state is then stored under the key FormFromRegistry
    ''' reads on load.
    ''' </summary>
    Private Sub frmEinstellungen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If bEinstellungenAktualisiert = True Then
            ' Only a notice: closing is not cancelled, so the retrieved values are not saved
            ' through this dialog.
            MessageBox.Show("Sie haben Ihre Einstellungen online neu abgerufen. Die geänderten Einstellungen wurden aber nicht übernommen!",
                            "Einstellungen verworfen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

        clsRegistry.FormToRegistry(Me, "bribeLix_frmEinstellungen", False)
    End Sub


End Class
