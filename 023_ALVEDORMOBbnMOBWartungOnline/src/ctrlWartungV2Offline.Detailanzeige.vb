' Fills the detail panel of the maintenance-order control from a cls_Auftrag and looks up related
' data for the device and interval tabs. AktualisiereDetailanzeige copies the order's fields into
' text boxes, radio buttons and date pickers, and stores the order, process, address and plant
' numbers in onl_ fields. The four link-label handlers read those onl_ fields later, build a
' "TYPE|number" parameter and pass it to openBrowser, which shows the online documentation in a
' modal window. The remaining helpers map IDs to texts through dictionaries and settings, and turn
' combo box entries of the form "number | text" back into group or level objects.
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports ALVEDOR.MOB.bnMOBBrowser


Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl

#Region "Member WartungV2"

#End Region

#Region "Controls"

#End Region

    Public Delegate Sub Anlagedaten_TauschAnlagenverknuepfungEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)


#Region "Detailanzeige"

    ''' <summary>
    ''' Rebuilds every part of the detail view from one order. Besides filling the controls it sets
    ''' onl_MontAuftragsNr, onl_VorgangsArt, onl_VorgangsNr, onl_WAnlagenNr and onl_AdrNrGes, which
    ''' the LinkClicked handlers below rely on, so it must run before any link is clicked for the
    ''' shown order.
    ''' </summary>
    Private Sub AktualisiereDetailanzeige(ByVal myAuftrag As cls_Auftrag)

        'Zeige den Montageauftrag an
        Me.tb_Montageauftragsnummer.Text = myAuftrag.Montageauftragsnummer
        ' The number is kept in onl_MontAuftragsNr because llbl_OnlineMontageauftrag_LinkClicked
        ' reads only this field, not the text box.
        Me.onl_MontAuftragsNr = myAuftrag.Montageauftragsnummer
        Me.llbl_OnlineMontageauftrag.Text = "Online Dokumentation zum Montageauftrag " & myAuftrag.Montageauftragsnummer
        ' An empty order number hides the link, although the label text has already been set with
        ' nothing appended.
        If myAuftrag.Montageauftragsnummer <> "" Then
            Me.llbl_OnlineMontageauftrag.Visible = True
        Else
            Me.llbl_OnlineMontageauftrag.Visible = False
        End If

        ' VorgangsArt selects the prefix shown in tb_Vorgang and the value stored in
        ' onl_VorgangsArt. Values 0 to 2 are stored unchanged and later become REGIE, PROJEKT or
        ' WAUFTRAG in the browser parameter. A value outside 0 to 3 matches no case and leaves
        ' these controls as they were.
        Select Case myAuftrag.VorgangsArt
            Case 0 'Regieauftrag
                Me.tb_Vorgang.Text = "Regie: " & myAuftrag.VorgangsNr
                Me.onl_VorgangsArt = 0
                Me.onl_VorgangsNr = myAuftrag.VorgangsNr
                Me.llbl_OnlineVorgang.Text = "Online Dokumentation zum Regieauftrag " & myAuftrag.VorgangsNr
                Me.llbl_OnlineVorgang.Visible = True
                If myAuftrag.WAnlagenNr <> "" Then
                    Me.onl_WAnlagenNr = myAuftrag.WAnlagenNr
                    Me.llbl_OnlineAnlage.Text = "Online Dokumentation zur Anlage " & myAuftrag.WAnlagenNr
                    Me.llbl_OnlineAnlage.Visible = True
                End If
            Case 1 'Projekt
                Me.tb_Vorgang.Text = "Projekt: " & myAuftrag.VorgangsNr
                Me.onl_VorgangsArt = 1
                Me.onl_VorgangsNr = myAuftrag.VorgangsNr
                Me.llbl_OnlineVorgang.Text = "Online Dokumentation zum Projekt " & myAuftrag.VorgangsNr
                Me.llbl_OnlineVorgang.Visible = True
            Case 2 'Wartungsauftrag
                Me.tb_Vorgang.Text = "Wartung: " & myAuftrag.VorgangsNr
                Me.onl_VorgangsArt = 2
                Me.onl_VorgangsNr = myAuftrag.VorgangsNr
                Me.onl_WAnlagenNr = myAuftrag.WAnlagenNr
                Me.llbl_OnlineVorgang.Text = "Online Dokumentation zum Wartungsauftrag " & myAuftrag.VorgangsNr
                Me.llbl_OnlineVorgang.Visible = True
                Me.llbl_OnlineAnlage.Text = "Online Dokumentation zur Anlage " & myAuftrag.WAnlagenNr
                Me.llbl_OnlineAnlage.Visible = True
            Case 3 'Sonst. Vorgang
                Me.tb_Vorgang.Text = "Sonst.: " & myAuftrag.VorgangsNr
                ' Other processes store -1 and an empty number, so llbl_OnlineVorgang_LinkClicked
                ' fails its check and shows the "not assigned" message instead of opening the
                ' browser.
                Me.onl_VorgangsArt = -1
                Me.onl_VorgangsNr = ""
                Me.llbl_OnlineVorgang.Text = "Online Dokumentation zum Vorgang"
                Me.llbl_OnlineVorgang.Visible = False
        End Select
        Me.tb_Auftraggeber.Text = myAuftrag.AuftrGeber
        Me.tb_ExtAuftragsnr.Text = myAuftrag.ExtAuftragsNummer
        Me.tb_Betreff.Text = myAuftrag.Betreff
        ' The creation time is shown in German day-first form, for example 05.03.2021 14:07.
        Me.lbl_Zusatzinfos.Text = "Erfasst von " & myAuftrag.CreateUser & " am " & myAuftrag.CreateDate.ToString("dd.MM.yyyy HH:mm")

        'Richte die OnlineAdresse aus
        If myAuftrag.AdrNrGes <> "" Then
            Me.onl_AdrNrGes = myAuftrag.AdrNrGes
            Me.llbl_OnlineAdresse.Text = "Online Dokumentation zur Adresse " & myAuftrag.AdrNrGes
            Me.llbl_OnlineAdresse.Visible = True
        Else
            Me.llbl_OnlineAdresse.Text = "Online Dokumentation zur Adresse"
            Me.llbl_OnlineAdresse.Visible = False
        End If

        Dim iMonteur As Integer = myAuftrag.Hauptmonteur
        ' A main fitter number of 0 or less is shown as "k.A.". A positive number is resolved to a
        ' name. An empty name falls back to the number itself, and any exception from the lookup
        ' shows "ex.".
        If iMonteur > 0 Then
            Try
                Dim sMonteurname As String = clsFunctions.getMonteur(iMonteur).Name
                If sMonteurname <> "" Then
                    Me.tb_MobHauptmonteur.Text = sMonteurname
                Else
                    Me.tb_MobHauptmonteur.Text = iMonteur.ToString
                End If
            Catch ex As Exception
                Me.tb_MobHauptmonteur.Text = "ex."
            End Try
        Else
            Me.tb_MobHauptmonteur.Text = "k.A."
        End If

        Me.tb_Bemerkung.Text = myAuftrag.Bemerkung

        ' Image 0 on the remarks tab marks that remarks exist. -1 removes the image when the
        ' remark is empty.
        If myAuftrag.Bemerkung <> "" Then
            Me.tab_Bemerkung.ImageIndex = 0
        Else
            Me.tab_Bemerkung.ImageIndex = -1
        End If

        Me.tb_AusgefArbeiten.Text = myAuftrag.AuftrAusgefArb.TrimEnd(" "c)

        ' Only 0 and 1 check a radio button. Any other value leaves both buttons as they were left
        ' by the previously shown order.
        If myAuftrag.AuftrErledigt = 0 Then
            Me.rb_Sonst_ErledigtNein.Checked = True
        ElseIf myAuftrag.AuftrErledigt = 1 Then
            Me.rb_Sonst_ErledigtJa.Checked = True
        End If
        Me.tb_Sonst_ErledigtZusatz.Text = myAuftrag.AuftrErledigtZusatz.TrimEnd(" "c)
        Me.tb_Bemerkung_Folgeauftrag.Text = myAuftrag.FolgeauftragBeschreibung
        Me.ni_PlanStundenFolgeauftrag.Value = myAuftrag.FolgeauftragPlanstunden

        ' A TerminId of 1 or more counts as a linked appointment. A new cls_Termin is filled with
        ' the order's start and end, and the status, text, description and participant controls
        ' are made visible.
        If myAuftrag.TerminId >= 1 Then
            Dim oTerm As cls_Termin = Nothing

            oTerm = New cls_Termin
            oTerm.TerminVon = myAuftrag.Termin
            oTerm.TerminBis = myAuftrag.TerminBis

            If oTerm IsNot Nothing Then
                ' Start dates on or before 01.01.1960 count as "no appointment agreed", and the
                ' date pickers are disabled instead of being set.
                If oTerm.TerminVon > New Date(1960, 1, 1) Then
                    Me.cb_TerminVereinbart.Checked = True
                    Me.cal_Terminvereinbarung.Value = oTerm.TerminVon
                    Me.cal_TerminvereinbarungBis.Value = oTerm.TerminBis
                Else
                    Me.cb_TerminVereinbart.Checked = False
                    Me.cal_Terminvereinbarung.Enabled = False
                    Me.cal_TerminvereinbarungBis.Enabled = False
                End If
                Me.lbl_Terminstatus.Visible = True
                Me.cb_TerminStatus.Visible = True
                Me.lbl_Termintext.Visible = True
                Me.lbl_Terminbeschr.Visible = True
                Me.tb_Termintext.Visible = True
                Me.tb_Terminbeschreibung.Visible = True
                Me.tb_TerminTeilnehmer.Visible = True

                Try
                    Dim status As Integer = -1
                    ' The status text must parse as an integer from 0 to 5 to pick the matching
                    ' combo entry. For example, "3" selects index 3, while "7" or "x" leave the
                    ' selection unchanged. Only an exception resets the combo to index 0.
                    If Integer.TryParse(oTerm.Status, status) = True Then
                        If (status >= 0) And (status <= 5) Then
                            Me.cb_TerminStatus.SelectedIndex = status
                        End If
                    End If
                Catch ex As Exception
                    Me.cb_TerminStatus.SelectedIndex = 0
                End Try

                Me.tb_Termintext.Text = oTerm.Kurzbezeichnung
                Me.tb_Terminbeschreibung.Text = oTerm.Beschreibung

                ' The participant box is cleared first because names are appended with &=. Only
                ' entries with PersArt 1 are resolved by fitter number, one name per line. An
                ' exception ends the loop silently and keeps the names gathered so far.
                Me.tb_TerminTeilnehmer.Text = ""
                Try
                    For Each pers As cls_TerminPers In oTerm.TerminPersItemContainer
                        If pers.PersArt = 1 Then
                            Me.tb_TerminTeilnehmer.Text &= clsFunctions.getMonteur(Integer.Parse(pers.PersNr)).Name & vbNewLine
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If

        Else
            ' Without a linked appointment, all appointment detail controls are hidden and only
            ' the agreed-date check box and the pickers remain.
            Me.lbl_Terminstatus.Visible = False
            Me.cb_TerminStatus.Visible = False
            Me.lbl_Termintext.Visible = False
            Me.lbl_Terminbeschr.Visible = False
            Me.tb_Termintext.Visible = False
            Me.tb_Terminbeschreibung.Visible = False
            Me.tb_TerminTeilnehmer.Visible = False

            ' Comparing a Date with Nothing tests for the default date 01.01.0001. Any other value
            ' is treated as an agreed appointment and copied into both pickers.
            If myAuftrag.Termin <> Nothing Then
                Me.cb_TerminVereinbart.Checked = True
                Me.cal_Terminvereinbarung.Value = myAuftrag.Termin
                Me.cal_TerminvereinbarungBis.Value = myAuftrag.TerminBis
            Else
                Me.cb_TerminVereinbart.Checked = False
                Me.cal_Terminvereinbarung.Enabled = False
                Me.cal_TerminvereinbarungBis.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the online documentation for the process. The parameter is the process type keyword
    ''' plus the number, for example VorgangsArt 2 and number 4711 give "WAUFTRAG|4711".
    ''' </summary>
    Private Sub llbl_OnlineVorgang_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_OnlineVorgang.LinkClicked

        If onl_VorgangsArt >= 0 And onl_VorgangsNr <> "" Then
            Dim myLoginTarget As clsBrowser.elogintarget = clsBrowser.elogintarget.Waelogintarget_WAUFTRAG
            Dim myTargetParam As String = ""

            Select Case onl_VorgangsArt
                Case 0
                    myTargetParam = "REGIE|" & onl_VorgangsNr
                Case 1
                    myTargetParam = "PROJEKT|" & onl_VorgangsNr
                Case 2
                    myTargetParam = "WAUFTRAG|" & onl_VorgangsNr
            End Select

            openBrowser(myLoginTarget, myTargetParam)
        Else
            MessageBox.Show("Der markierte Montageauftrag ist keinem Vorgang zugeordnet.", "Leider nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' All four link handlers use the same login target and differ only in the keyword before the
    ''' "|". Each one shows an information box instead of opening the browser when its onl_ field is
    ''' empty.
    ''' </summary>
    Private Sub llbl_OnlineMontageauftrag_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_OnlineMontageauftrag.LinkClicked

        If onl_MontAuftragsNr <> "" Then
            Dim myLoginTarget As clsBrowser.elogintarget = clsBrowser.elogintarget.Waelogintarget_WAUFTRAG
            Dim myTargetParam As String = "MONTAUFTRAG|" & onl_MontAuftragsNr
            openBrowser(myLoginTarget, myTargetParam)
        Else
            MessageBox.Show("Der markierte Montageauftrag hat keine Montageauftragsnummer.", "Leider nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub llbl_OnlineAdresse_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_OnlineAdresse.LinkClicked

        If onl_AdrNrGes <> "" Then
            Dim myLoginTarget As clsBrowser.elogintarget = clsBrowser.elogintarget.Waelogintarget_WAUFTRAG
            Dim myTargetParam As String = "ADRESSE|" & onl_AdrNrGes
            openBrowser(myLoginTarget, myTargetParam)
        Else
            MessageBox.Show("Der markierte Montageauftrag ist keiner Lieferadresse zugeordnet.", "Leider nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The plant number is set only for maintenance orders and for Regie orders with a plant, so
    ''' for other process types this handler depends on what was stored earlier.
    ''' </summary>
    Private Sub llbl_OnlineAnlage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_OnlineAnlage.LinkClicked
        If onl_WAnlagenNr <> "" Then
            Dim myLoginTarget As clsBrowser.elogintarget = clsBrowser.elogintarget.Waelogintarget_WAUFTRAG
            Dim myTargetParam As String = "WANLAGE|" & onl_WAnlagenNr

            openBrowser(myLoginTarget, myTargetParam)
        Else
            MessageBox.Show("Der markierte Montageauftrag hat keine zugeordnete Anlagennummer.", "Leider nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Creates and initialises a clsBrowser from objSettings and objConnector when none exists,
    ''' then shows the page modally. Because the call blocks until the window closes, the browser
    ''' can be disposed and set to Nothing right after it, so every click starts with a fresh
    ''' instance.
    ''' </summary>
    Private Sub openBrowser(ByRef myLoginTarget As clsBrowser.elogintarget, ByRef myTargetParam As String)
        If myBrowser Is Nothing Then
            myBrowser = New clsBrowser
            myBrowser.init(objSettings, objConnector)
        End If
        If myBrowser IsNot Nothing Then
            myBrowser.openAndNavigateModal(myLoginTarget, myTargetParam)
        End If
        myBrowser.Dispose()
        myBrowser = Nothing
        GC.Collect()
        GC.Collect()
        GC.Collect()
    End Sub

#Region "Tab Intervalle"

    ''' <summary>
    ''' Shows the description and the fitter info of the interval selected in Grid_Intervalle.
    ''' Selection changes are ignored until IntervalleGridComplete is True.
    ''' </summary>
    Private Sub Grid_Intervalle_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Intervalle.AfterSelChange
        Dim iIntervallId As Integer
        Dim selectedIntervall As cls_W2Intervall

        If IntervalleGridComplete Then
            ' Row 0 is the fixed header row of the FlexGrid, so only rows from 1 upwards are data
            ' rows. With no data row selected, both detail boxes are cleared.
            If Me.Grid_Intervalle.RowSel > 0 Then
                If Me.Grid_Intervalle.GetData(Me.Grid_Intervalle.RowSel, "ID") IsNot Nothing Then
                    ' The hidden "ID" column holds the interval Id. myWartungIntervalle is
                    ' searched in order, and the first interval with that Id is used.
                    iIntervallId = Integer.Parse(Me.Grid_Intervalle.GetData(Me.Grid_Intervalle.RowSel, "ID").ToString)
                    selectedIntervall = Nothing
                    For Each oInt As cls_W2Intervall In myWartungIntervalle
                        If oInt.Id = iIntervallId Then
                            selectedIntervall = oInt
                            Exit For
                        End If
                    Next

                    Me.tb_IntervallDetailbeschreibung.Text = selectedIntervall.Detailbeschreibung
                    Me.tb_IntervallInfoFuerMonteur.Text = selectedIntervall.InfoFuerMonteur
                End If
            Else
                Me.tb_IntervallDetailbeschreibung.Text = ""
                Me.tb_IntervallInfoFuerMonteur.Text = ""
            End If
        End If
    End Sub

#End Region

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Reloads the intervals tab with False as the first argument and the check state as the
    ''' second, but only while the check box is visible.
    ''' </summary>
    Private Sub cb_IntervallZuordnung_CheckedChanged(sender As Object, e As EventArgs) Handles cb_IntervallZuordnung.CheckedChanged
        'Die CheckBox ist nur im Ausnahmefall zu sehen
        If Me.cb_IntervallZuordnung.Visible = True Then
            Me.Aktualisiere_Tab_Intervalle(False, cb_IntervallZuordnung.Checked)
        Else
            'Nichts tun, die Checkbox ist unsichtbar
        End If
    End Sub

    ''' <summary>
    ''' Returns the group text stored for the ID, or an empty string when the dictionary is Nothing
    ''' or has no such key. The two lookups below follow the same rule for device levels and logbook
    ''' types.
    ''' </summary>
    Private Function getmyWartungGeräteGruppenDic(iID As Integer) As String
        Dim sReturn As String = ""
        If myWartungGeräteGruppenDic IsNot Nothing Then
            If myWartungGeräteGruppenDic.ContainsKey(iID) Then
                sReturn = myWartungGeräteGruppenDic.Item(iID)
            End If
        End If
        Return sReturn
    End Function

    Private Function getmyWartungGeräteEbenenDic(iID As Integer) As String
        Dim sReturn As String = ""
        If myWartungGeräteEbenenDic IsNot Nothing Then
            If myWartungGeräteEbenenDic.ContainsKey(iID) Then
                sReturn = myWartungGeräteEbenenDic.Item(iID)
            End If
        End If
        Return sReturn
    End Function

    Private Function getmyWartungLogbuchArtenDic(iID As Integer) As String
        Dim sReturn As String = ""
        If myWartungLogbuchArtenDic IsNot Nothing Then
            If myWartungLogbuchArtenDic.ContainsKey(iID) Then
                sReturn = myWartungLogbuchArtenDic.Item(iID)
            End If
        End If
        Return sReturn
    End Function

    ''' <summary>
    ''' The default label is "Benutzerfeld" plus the index, for example "Benutzerfeld 3". The first
    ''' setting with a matching Index replaces it with its Bezeichnung.
    ''' </summary>
    Private Function getBenutzerfeldLabel(iIndex As Integer) As String
        Dim sReturn As String = "Benutzerfeld " & iIndex.ToString
        If oWW2Settings IsNot Nothing Then
            For Each myF As DtoBenutzerfeldEinstellung In oWW2Settings.BenutzerfeldEinstellungen
                If myF.Index = iIndex Then
                    sReturn = myF.Bezeichnung
                    Exit For
                End If
            Next
        End If
        Return sReturn
    End Function

    ''' <summary>
    ''' Turns the selected level entry back into a cls_W2GeraeteEbene. For example, "12 | Heizung"
    ''' splits into "12" and "Heizung", and the level with Id 12 is returned.
    ''' </summary>
    Private Function getGeräteEbeneSelected() As cls_W2GeraeteEbene
        Dim oSelectEbene As cls_W2GeraeteEbene = Nothing
        Dim iSelectEbene As Integer = -1
        Dim sSelectEbene As String = cb_Gerätedaten_Ebene.SelectedItem.ToString
        ' Returns Nothing when the entry has no "|", when the number is "*", when it is not an
        ' integer, or when no level in myWartungGeräteEbenen has that Id.
        If sSelectEbene.Contains("|") Then
            Dim sSplit() As String = sSelectEbene.Split("|"c)
            If sSplit.Length > 1 Then
                Dim sNr As String = Trim(sSplit(0))
                Dim sBez As String = Trim(sSplit(1))
                If sNr = "*" Then
                    iSelectEbene = -1
                Else
                    If Integer.TryParse(sNr, iSelectEbene) = False Then
                        Return Nothing
                    Else
                        If myWartungGeräteEbenen IsNot Nothing Then
                            ' The loop has no Exit For, so if several levels share the Id, the
                            ' last one in the list is returned.
                            For Each ge As cls_W2GeraeteEbene In myWartungGeräteEbenen
                                If ge.Id = iSelectEbene Then
                                    oSelectEbene = ge
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return oSelectEbene
    End Function

    ''' <summary>
    ''' Works like getGeräteEbeneSelected but reads cb_Gerätedaten_Gruppe and
    ''' myWartungGeräteGruppen. An empty selection returns Nothing before any text is parsed.
    ''' </summary>
    Private Function getGeräteGruppeSelected() As cls_W2GeraeteGruppe
        Dim oSelectGruppe As cls_W2GeraeteGruppe = Nothing
        Dim iSelectGruppe As Integer = -1
        If cb_Gerätedaten_Gruppe.SelectedItem IsNot Nothing Then
            Dim sSelectGruppe As String = cb_Gerätedaten_Gruppe.SelectedItem.ToString
            If sSelectGruppe.Contains("|") Then
                Dim sSplit() As String = sSelectGruppe.Split("|"c)
                If sSplit.Length > 1 Then
                    Dim sNr As String = Trim(sSplit(0))
                    Dim sBez As String = Trim(sSplit(1))
                    If sNr = "*" Then
                        iSelectGruppe = -1
                    Else
                        If Integer.TryParse(sNr, iSelectGruppe) = False Then
                            Return Nothing
                        Else
                            If myWartungGeräteGruppen IsNot Nothing Then
                                ' The last group with a matching Id wins. "*" and entries without
                                ' "|" give Nothing.
                                For Each gg As cls_W2GeraeteGruppe In myWartungGeräteGruppen
                                    If gg.Id = iSelectGruppe Then
                                        oSelectGruppe = gg
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return oSelectGruppe
    End Function

#End Region

End Class
