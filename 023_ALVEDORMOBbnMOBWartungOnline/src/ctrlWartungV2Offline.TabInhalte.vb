' Fills the tabs of the maintenance-installation control: additional info, addresses, order
' history and installation logbook. Data comes through clsFunctions, keyed by AnlagenNr and
' AnlagenArt. The results are cached in shared fields such as myWartungsanlage,
' myWartungAdresszuordnungen, myWartungAufträge, myMAList and myWartungLogbuch. Each
' Aktualisiere_Tab_* method fetches a cached field again when VorherNeuLaden is True or the field
' is Nothing, and otherwise reuses what an earlier call stored. The order-history method reads
' myWartungsanlage.AdresseAnlage without loading myWartungsanlage itself, so that field must
' already be set when it runs.
Imports ALVEDOR.MOB.melriTix

Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl


#Region "Tab-Inhalte von aussen aktualisieren"
#Region "TAB Zusatzinfos"
    ''' <summary>
    ''' Shows the installation's QR text, its arrival priority and up to twenty non-empty user
    ''' fields in Grid_AnlagenZusatzinfos. Passing True forces a fresh fetch of the installation;
    ''' passing False reuses the cached object unless it is Nothing.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Zusatzinfos(ByVal VorherNeuLaden As Boolean)


        ' A forced reload replaces the cached installation even when one is already present, so
        ' edits stored elsewhere since the last load become visible.
        If VorherNeuLaden = True Then
            myWartungsanlage = ALVEDOR.MOB.melriTix.clsFunctions.getW2Anlage(AnlagenNr, AnlagenArt)

        End If
        ' PRÜFEN OB QR-ANLAGENNUMMER-DATEN GELADEN WERDEN MÜSSEN
        If IsNothing(myWartungsanlage) Then
            ' Lazy load for the first call. If getW2Anlage also returns Nothing, the property
            ' accesses below throw.
            myWartungsanlage = ALVEDOR.MOB.melriTix.clsFunctions.getW2Anlage(AnlagenNr, AnlagenArt)

        End If
        Dim AnlagenBeschreibung As String = ""
        ' The QR text starts with the plain installation number. An address suffix is appended
        ' only if the lookup below succeeds.
        AnlagenBeschreibung = myWartungsanlage.AnlagenNr
        Try
            ' Any failure while resolving or reading the installation address is swallowed, so the
            ' QR text then holds just the number instead of "<Nr>|<Strasse>, <Ort>".
            Dim oAnlAdr As ALVEDOR.MOB.melriTix.cls_Adresse = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(myWartungsanlage.AdresseAnlage)
            AnlagenBeschreibung += "|" & oAnlAdr.Strasse & ", " & oAnlAdr.Ort
        Catch ex As Exception

        End Try
        QRCode_Anlagennummer.Text = AnlagenBeschreibung

        ' Antrittsdringlichkeit 
        Dim myAntrdring As ALVEDOR.MOB.melriTix.cls_W2AntrittsPrioritaet = ALVEDOR.MOB.melriTix.clsFunctions.getW2AntrittsPriorität(myWartungsanlage.fkAntrittsprioritaetKennziffer)
        ' The label text always comes from the priority record, but its colour is only changed
        ' when a colour is stored.
        lbl_AntrittsPriorität.Text = myAntrdring.Beschreibung
        ' A zero colour value leaves the label's current background untouched. Any other value is
        ' read by Color.FromArgb as a packed 32-bit ARGB integer, alpha included.
        If myAntrdring.Farbe <> 0 Then
            lbl_AntrittsPriorität.BackColor = System.Drawing.Color.FromArgb(myAntrdring.Farbe)
        End If

        ' The loop's If branch tests btnTab1Visible, which stays False in this method, so every
        ' pass goes through the Select Case.
        Dim btnTab1Visible As Boolean = False
        ' Counts the rows actually written. Only this count decides whether the explanatory label
        ' is shown after the loop.
        Dim iTab1Anzahldatensätze As Integer = 0
        ' AnlagenZusatzinfos - Grid befüllen -----------------------------------------------------------------------------------
        Me.Grid_AnlagenZusatzinfos.Rows.Count = 0
        ' k is the grid row index for the next entry. Setting Rows.Count to 0 just before removes
        ' every row, so the first added row is index 0 rather than 1.
        Dim k As Integer = 0
        ' Walks user fields 1 to 20 in order. Each field with content becomes one row; empty
        ' fields are skipped without leaving a gap in the grid.
        For i As Integer = 1 To 20

            ' -1 and the empty strings mean "no data for this field". The empty sZusatzinfos is
            ' what keeps a skipped field out of the grid.
            Dim iNr As Integer = -1
            Dim Bezeichnung As String = ""
            Dim sZusatzinfos As String = ""
            If btnTab1Visible = True Then
            Else

                ' Each case copies the matching Benutzerfeld property. Example: if only fields 2
                ' and 5 have text, grid rows 0 and 1 get Nr 2 and Nr 5, each with the label
                ' getBenutzerfeldLabel returns for that number.
                Select Case i
                    Case 1
                        If myWartungsanlage.Benutzerfeld1 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld1
                        End If
                    Case 2
                        If myWartungsanlage.Benutzerfeld2 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld2
                        End If
                    Case 3
                        If myWartungsanlage.Benutzerfeld3 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld3
                        End If
                    Case 4
                        If myWartungsanlage.Benutzerfeld4 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld4
                        End If
                    Case 5
                        If myWartungsanlage.Benutzerfeld5 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld5
                        End If
                    Case 6
                        If myWartungsanlage.Benutzerfeld6 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld6
                        End If
                    Case 7
                        If myWartungsanlage.Benutzerfeld7 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld7
                        End If
                    Case 8
                        If myWartungsanlage.Benutzerfeld8 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld8
                        End If
                    Case 9
                        If myWartungsanlage.Benutzerfeld9 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld9
                        End If
                    Case 10
                        If myWartungsanlage.Benutzerfeld10 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld10
                        End If
                    Case 11
                        If myWartungsanlage.Benutzerfeld11 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld11
                        End If
                    Case 12
                        If myWartungsanlage.Benutzerfeld12 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld12
                        End If
                    Case 13
                        If myWartungsanlage.Benutzerfeld13 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld13
                        End If
                    Case 14
                        If myWartungsanlage.Benutzerfeld14 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld14
                        End If
                    Case 15
                        If myWartungsanlage.Benutzerfeld15 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld15
                        End If
                    Case 16
                        If myWartungsanlage.Benutzerfeld16 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld16
                        End If
                    Case 17
                        If myWartungsanlage.Benutzerfeld17 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld17
                        End If
                    Case 18
                        If myWartungsanlage.Benutzerfeld18 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld18
                        End If
                    Case 19
                        If myWartungsanlage.Benutzerfeld19 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld19
                        End If
                    Case 20
                        If myWartungsanlage.Benutzerfeld20 = "" Then
                        Else
                            iNr = i
                            Bezeichnung = getBenutzerfeldLabel(i)
                            sZusatzinfos = myWartungsanlage.Benutzerfeld20
                        End If
                    Case Else
                End Select
            End If
            ' Rows are added one at a time, so row index k always matches the row just created by
            ' Rows.Add.
            If sZusatzinfos <> "" Then

                Dim objrow As C1.Win.C1FlexGrid.Row = Me.Grid_AnlagenZusatzinfos.Rows.Add()
                Me.Grid_AnlagenZusatzinfos.SetData(k, "Nr", iNr, False)
                Me.Grid_AnlagenZusatzinfos.SetData(k, "Bezeichnung", Bezeichnung, False)
                Me.Grid_AnlagenZusatzinfos.SetData(k, "Inhalt", sZusatzinfos, False)
                k += 1
                iTab1Anzahldatensätze += 1

            End If
        Next
        ' Columns are sized after all rows exist, so the widest content sets each column's width.
        Me.Grid_AnlagenZusatzinfos.AutoSizeCols()

        ' With all twenty fields empty, the grid stays empty and the explanatory label is made
        ' visible instead.
        If iTab1Anzahldatensätze = 0 Then lbl_BFErklärung.Visible = True
    End Sub
#End Region
#Region "TAB Adressen"
    ''' <summary>
    ''' Fills the addresses tab: eight role link labels, the grid of extra address assignments, and
    ''' an embedded address frame. VorherNeuLaden=True refetches both the installation and its
    ''' assignments; otherwise each is fetched only when Nothing.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Adressen(ByVal VorherNeuLaden As Boolean)
        ' UNTER-TAB-1 - Adressen-Zusatzinfo
        If VorherNeuLaden = True Then
            myWartungsanlage = ALVEDOR.MOB.melriTix.clsFunctions.getW2Anlage(AnlagenNr, AnlagenArt)
            ' The assignments are fetched by AnlagenNr alone, without AnlagenArt, unlike the
            ' installation lookup above.
            myWartungAdresszuordnungen = ALVEDOR.MOB.melriTix.clsFunctions.getW2Adresszuordnungen(AnlagenNr)
        End If
        ' PRÜFEN OB QR-ANLAGENNUMMER-DATEN GELADEN WERDEN MÜSSEN
        If IsNothing(myWartungsanlage) Then
            myWartungsanlage = ALVEDOR.MOB.melriTix.clsFunctions.getW2Anlage(AnlagenNr, AnlagenArt)
        End If
        If IsNothing(myWartungAdresszuordnungen) Then
            myWartungAdresszuordnungen = ALVEDOR.MOB.melriTix.clsFunctions.getW2Adresszuordnungen(AnlagenNr)
        End If


        ' Each role follows the same pattern. A stored address key enables the link label and
        ' shows "<Rolle>: <key>"; a missing key disables it and shows "<Rolle>: -", so no click
        ' can start for an empty address.
        If myWartungsanlage.AdresseAnlage <> "" Then
            Me.ll_AdrAnlage.Enabled = True
            Me.ll_AdrAnlage.Text = "Anlage: " & myWartungsanlage.AdresseAnlage
        Else
            Me.ll_AdrAnlage.Enabled = False
            Me.ll_AdrAnlage.Text = "Anlage: -"
        End If
        If myWartungsanlage.AdresseRechnung <> "" Then
            Me.ll_AdrRechnung.Enabled = True
            Me.ll_AdrRechnung.Text = "Rechnung: " & myWartungsanlage.AdresseRechnung
        Else
            Me.ll_AdrRechnung.Enabled = False
            Me.ll_AdrRechnung.Text = "Rechnung: -"
        End If
        If myWartungsanlage.AdresseEigentuemer <> "" Then
            Me.ll_AdrEigentuemer.Enabled = True
            Me.ll_AdrEigentuemer.Text = "Eigentümer: " & myWartungsanlage.AdresseEigentuemer
        Else
            Me.ll_AdrEigentuemer.Enabled = False
            Me.ll_AdrEigentuemer.Text = "Eigentümer: -"
        End If
        If myWartungsanlage.AdresseMieter <> "" Then
            Me.ll_AdrMieter.Enabled = True
            Me.ll_AdrMieter.Text = "Mieter: " & myWartungsanlage.AdresseMieter
        Else
            Me.ll_AdrMieter.Enabled = False
            Me.ll_AdrMieter.Text = "Mieter: -"
        End If
        If myWartungsanlage.AdresseHausverwalter <> "" Then
            Me.ll_AdrHausverwaltung.Enabled = True
            Me.ll_AdrHausverwaltung.Text = "Hausverw.: " & myWartungsanlage.AdresseHausverwalter
        Else
            Me.ll_AdrHausverwaltung.Enabled = False
            Me.ll_AdrHausverwaltung.Text = "Hausverw.: -"
        End If
        If myWartungsanlage.AdresseHausmeister <> "" Then
            Me.ll_AdrHausmeister.Enabled = True
            Me.ll_AdrHausmeister.Text = "Hausmeister: " & myWartungsanlage.AdresseHausmeister
        Else
            Me.ll_AdrHausmeister.Enabled = False
            Me.ll_AdrHausmeister.Text = "Hausmeister: -"
        End If
        If myWartungsanlage.AdressePaechter <> "" Then
            Me.ll_AdrPächter.Enabled = True
            Me.ll_AdrPächter.Text = "Pächter: " & myWartungsanlage.AdressePaechter
        Else
            Me.ll_AdrPächter.Enabled = False
            Me.ll_AdrPächter.Text = "Pächter: -"
        End If
        If myWartungsanlage.AdresseLeistungsempfaenger <> "" Then
            Me.ll_AdrLeistungsempfaenger.Enabled = True
            Me.ll_AdrLeistungsempfaenger.Text = "Leistungsempfänger: " & myWartungsanlage.AdresseLeistungsempfaenger
        Else
            Me.ll_AdrLeistungsempfaenger.Enabled = False
            Me.ll_AdrLeistungsempfaenger.Text = "Leistungsempfänger: -"
        End If

        ' AnlagenZusatzinfos - Grid befüllen -----------------------------------------------------------------------------------
        Me.Grid_AdressenZusatz.Rows.Count = 1
        ' Setting Rows.Count to 1 keeps the header row 0, so data rows start at index 1 and j
        ' follows each Rows.Add.
        Dim j As Integer = 1
        ' When no assignment list could be loaded, the grid keeps only its header row and
        ' AdressZusatzGridComplete is left unchanged.
        If Not IsNothing(myWartungAdresszuordnungen) Then

            ' Each assignment becomes one row with its role name, full address number and
            ' contact-person id. The id is stored in the fkAnsprechpartnerID column so a row can
            ' later be tied back to a contact.
            For Each adrZ As cls_W2Adresszuordnungen In myWartungAdresszuordnungen
                Dim objrow As C1.Win.C1FlexGrid.Row = Me.Grid_AdressenZusatz.Rows.Add()
                Me.Grid_AdressenZusatz.SetData(j, "Rolle", adrZ.RolleBezeichnung, False)
                Me.Grid_AdressenZusatz.SetData(j, "Adresskürzel", adrZ.AdrNrGes, False)
                Me.Grid_AdressenZusatz.SetData(j, "fkAnsprechpartnerID", adrZ.fkAnsprechpartnerId, False)
                j += 1
            Next
            ' Set only after the whole list has been written, so it marks a fully filled grid.
            AdressZusatzGridComplete = True
        End If
        Me.Grid_AdressenZusatz.AutoSizeCols()
        ' in den Tab 2 das Adressframe Laden

        If Not IsNothing(myWartungsanlage) Then
            ' The address frame is built only once: when the panel is still empty or no frame
            ' reference exists. Later calls, including forced reloads, reuse the existing frame
            ' without focusing it again.
            If Panel_Adressframe.Controls.Count = 0 Or IsNothing(myCtrlAdressframe) Then
                ' The frame shares this control's objSettings and objConnector, so it runs with
                ' the same user rights and data connection.
                myCtrlAdressframe = New ALVEDOR.MOB.bnMOBAdressOnline.ctrlAdressFrameOfflineMiddlesize(objSettings, objConnector)
                Me.Panel_Adressframe.Controls.Add(myCtrlAdressframe)
                ' Docking to Fill makes the frame resize together with Panel_Adressframe.
                myCtrlAdressframe.Dock = Windows.Forms.DockStyle.Fill
                ' The green installation link shows which address the frame was initially focused
                ' on.
                Me.ll_AdrAnlage.ForeColor = Color.Green
                ' The frame opens on the installation address and its installation contact person.
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdresseAnlage, myWartungsanlage.fkAnsprechpartnerIDAnlage)
            End If
        End If
    End Sub
#End Region
#Region "TAB Auftragshistorie"
    ''' <summary>
    ''' Shows the work orders for this installation in Grid_Auftragshistorie. Each order row is
    ''' followed directly by the assembly orders filed under the same order number.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Auftragshistorie(ByVal VorherNeuLaden As Boolean)
        ' A rights level below 1 means no read access. The grid is then hidden and a message shown
        ' before any data is loaded, so cached lists stay as they were.
        If objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.Wartung_Auftrags_History) < 1 Then
            Me.Grid_Auftragshistorie.Visible = False
            MessageBox.Show("Sie besitzen keine Leserechte für die Wartungs-Auftragshistorie.", "Nicht genügend Rechte", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Both lists are rebuilt together when a reload is forced or either cache is missing. This
        ' keeps the assembly-order grouping in step with the order list.
        If VorherNeuLaden = True Or IsNothing(myWartungAufträge) = True Or IsNothing(myMAList) Then
            ' The True argument is passed through to the order lookup unchanged.
            myWartungAufträge = ALVEDOR.MOB.melriTix.clsFunctions.getRegieaufträgeForWAnlagenNr(AnlagenNr, True)
            ' Montageaufträge
            myMAList = New Generic.Dictionary(Of String, Generic.List(Of ALVEDOR.MOB.melriTix.cls_Auftrag))
            ' ************************************ MOntageauftrags history holen: 
            oHistAufträge = ALVEDOR.MOB.melriTix.clsFunctions.getAdressMontJournHistoryAuftraege(myWartungsanlage.AdresseAnlage, "")
            ' Groups assembly orders by VorgangsNr. Entries with an empty VorgangsNr are dropped
            ' because they cannot be matched to an order. Example: three assembly orders with
            ' VorgangsNr A, A and B give two keys, A with two entries and B with one.
            For Each EinMontageAuftrag As ALVEDOR.MOB.melriTix.cls_Auftrag In oHistAufträge
                ' The ContainsKey check creates the list the first time a number appears. Without
                ' it, Dictionary.Add would throw on the second entry with the same number.
                If EinMontageAuftrag.VorgangsNr <> "" Then
                    If myMAList.ContainsKey(EinMontageAuftrag.VorgangsNr) = False Then
                        Dim eineAuflistungVonMAofTheEineRegieOrder As New Generic.List(Of cls_Auftrag)
                        eineAuflistungVonMAofTheEineRegieOrder.Add(EinMontageAuftrag)
                        myMAList.Add(EinMontageAuftrag.VorgangsNr, eineAuflistungVonMAofTheEineRegieOrder)
                    Else
                        myMAList(EinMontageAuftrag.VorgangsNr).Add(EinMontageAuftrag)
                    End If
                End If
            Next

        End If
        ' If no order list could be loaded, the grid keeps its previous rows and
        ' AuftragshistorieGridComplete is not set.
        If Not IsNothing(myWartungAufträge) Then
            ' Redraw stays off while rows are removed and added, so the grid is repainted once at
            ' the end instead of after every change.
            Me.Grid_Auftragshistorie.Redraw = False
            ' Rows are removed from the last index down to 1. This keeps header row 0, and
            ' removing from the end means the indices still to be removed do not shift.
            Dim l As Integer = Me.Grid_Auftragshistorie.Rows.Count - 1
            For i As Integer = l To 1 Step -1
                Me.Grid_Auftragshistorie.Rows.Remove(i)
            Next
            ' j is the index of the row just added. It rises by one for each order row and each
            ' assembly-order row, so rows always stay in step with Rows.Add.
            Dim j As Integer = 1
            Dim objrow1 As C1.Win.C1FlexGrid.Row

            For Each regieAuf As ALVEDOR.MOB.melriTix.cls_Regieauftrag In myWartungAufträge
                ' MESSEN REGIEAUFTRAG
                objrow1 = Me.Grid_Auftragshistorie.Rows.Add()
                ' Order rows get 1.2 times the default row height and a WhiteSmoke background.
                ' Example: DefaultSize 20 gives a height of 24.
                objrow1.Height = CInt(Me.Grid_Auftragshistorie.Rows.DefaultSize * 1.2)
                objrow1.StyleNew.BackColor = Drawing.Color.WhiteSmoke
                objrow1.StyleDisplay.BackColor = Drawing.Color.WhiteSmoke
                Me.Grid_Auftragshistorie.SetData(j, "Vorgang", regieAuf.ProjNr, False)
                Me.Grid_Auftragshistorie.SetData(j, "Betreff", regieAuf.ProjBezeichnung, False)
                Me.Grid_Auftragshistorie.SetData(j, "AnlageDatum", regieAuf.ProjAnlage, False)
                Dim Status As String = ""
                ' Status codes 0 to 6 map to fixed texts. Any other code is shown in brackets,
                ' e.g. "7" becomes "[7]".
                Select Case regieAuf.AuftragStatus
                    Case "0" ' Aufträge
                        Status = "beauftragt (0)"
                    Case "1"
                        Status = "abgeschlossen (1)"
                    Case "2"
                        Status = "Auftr. gedruckt"
                    Case "3"
                        Status = "abgeschlossen (3)"
                    Case "4"
                        Status = "Angebot (4)"
                    Case "5"
                        Status = "Rech. gedruckt"
                    Case "6"
                        Status = "ohne Rech. abg."
                    Case Else
                        Status = "[" & regieAuf.AuftragStatus.ToString & "]"

                End Select

                Me.Grid_Auftragshistorie.SetData(j, "Status", Status, False)
                j += 1

                ' REGIEAUFTRAG EXPAND und begabe der MONTAGEAUFTRÄGE
                If myMAList.ContainsKey(regieAuf.ProjNr) Then
                    ' Assembly orders are taken from myMAList using the order's ProjNr, so they
                    ' appear directly beneath their order. An empty "Vorgang" cell sets them apart
                    ' from the order rows.
                    For Each monAuf As ALVEDOR.MOB.melriTix.cls_Auftrag In myMAList(regieAuf.ProjNr)
                        objrow1 = Me.Grid_Auftragshistorie.Rows.Add()
                        ' Assembly-order rows are 1.3 times the default height, e.g. DefaultSize
                        ' 20 gives 26.
                        objrow1.Height = CInt(Me.Grid_Auftragshistorie.Rows.DefaultSize * 1.3)
                        Me.Grid_Auftragshistorie.SetData(j, "Vorgang", "", False)
                        Me.Grid_Auftragshistorie.SetData(j, "MA-ID", monAuf.ID, False)
                        Me.Grid_Auftragshistorie.SetData(j, "MA-Nr", monAuf.Montageauftragsnummer, False)
                        Me.Grid_Auftragshistorie.SetData(j, "Betreff", monAuf.Betreff, False)
                        ' Without a scheduled appointment (TerminId 0 or less), only the plain
                        ' Termin date is shown. Dates earlier than the cut-off in the comparison
                        ' are treated as unset and the cell is cleared.
                        If Not monAuf.TerminId > 0 Then
                            If monAuf.Termin < New Date(1960, 1, 1) Then
                                Me.Grid_Auftragshistorie.SetData(j, "Termin", Nothing, True)
                            Else
                                Me.Grid_Auftragshistorie.SetData(j, "Termin", monAuf.Termin, True)
                            End If
                        Else
                            ' For a scheduled appointment, a temporary cls_Termin is filled with
                            ' the start and end times so that its Beschreibung can supply the text
                            ' for the "Termintext" column.
                            Dim Termin As ALVEDOR.MOB.melriTix.cls_Termin = Nothing
                            Termin = New cls_Termin
                            Termin.TerminVon = monAuf.Termin
                            Termin.TerminBis = monAuf.TerminBis
                            If Not IsNothing(Termin) Then
                                If Termin.TerminVon >= New Date(1960, 1, 1) Then
                                    Me.Grid_Auftragshistorie.SetData(j, "Termin", Termin.TerminVon, True)
                                    Me.Grid_Auftragshistorie.SetData(j, "Termintext", Termin.Beschreibung, True)
                                Else
                                    Me.Grid_Auftragshistorie.SetData(j, "Termin", Nothing, True)
                                End If
                            Else
                                Me.Grid_Auftragshistorie.SetData(j, "Termin", Nothing, True)
                            End If
                        End If
                        ' The main fitter column shows the fitter's name if it can be resolved. If
                        ' the name is empty it falls back to the numeric id, a failed lookup gives
                        ' "ex.", and an id of 0 or less gives "k.A.".
                        Dim HauptMonteurID As Integer = monAuf.Hauptmonteur
                        If HauptMonteurID > 0 Then
                            Try
                                Dim HautMonteurName As String = ALVEDOR.MOB.melriTix.clsFunctions.getMonteur(HauptMonteurID).Name
                                If HautMonteurName <> "" Then
                                    Me.Grid_Auftragshistorie.SetData(j, "Hauptmonteur", HautMonteurName, False)
                                Else
                                    Me.Grid_Auftragshistorie.SetData(j, "Hauptmonteur", HauptMonteurID.ToString, False)

                                End If
                            Catch ex As Exception
                                Me.Grid_Auftragshistorie.SetData(j, "Hauptmonteur", "ex.", False)
                            End Try
                        Else
                            Me.Grid_Auftragshistorie.SetData(j, "Hauptmonteur", "k.A.", False)
                        End If
                        j += 1
                    Next
                End If


            Next
            ' Columns and rows are sized while Redraw is still off, then a single repaint shows
            ' the finished grid.
            Me.Grid_Auftragshistorie.AutoSizeCols()
            Me.Grid_Auftragshistorie.AutoSizeRows()
            Me.Grid_Auftragshistorie.Redraw = True
            AuftragshistorieGridComplete = True
            ' Called directly with Nothing for sender and event args, so the selection handler
            ' runs once for whatever row is selected after the refill.
            Grid_Auftragshistorie_AfterSelChange(Nothing, Nothing)
        End If

    End Sub

#End Region
#Region "TAB Anlagenbuch"
    ''' <summary>
    ''' Shows the installation logbook in Grid_Anlagenbuch and resolves each entry's type id to its
    ''' type name through myWartungLogbuchArtenDic.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Anlagenbuch(ByVal VorherNeuLaden As Boolean)

        ' Entries and entry types are always loaded as a pair. If either is missing, both are
        ' fetched again, so a list is never shown against a type table from another load.
        If VorherNeuLaden = True Then
            myWartungLogbuch = ALVEDOR.MOB.melriTix.clsFunctions.getW2Logbuch(AnlagenNr)
            myWartungLogbuchArten = ALVEDOR.MOB.melriTix.clsFunctions.getW2LogbuchArten()
        End If
        ' LadenF 
        If IsNothing(myWartungLogbuch) Then
            myWartungLogbuch = ALVEDOR.MOB.melriTix.clsFunctions.getW2Logbuch(AnlagenNr)
            myWartungLogbuchArten = ALVEDOR.MOB.melriTix.clsFunctions.getW2LogbuchArten()
        End If

        If IsNothing(myWartungLogbuchArten) Then
            myWartungLogbuch = ALVEDOR.MOB.melriTix.clsFunctions.getW2Logbuch(AnlagenNr)
            myWartungLogbuchArten = ALVEDOR.MOB.melriTix.clsFunctions.getW2LogbuchArten()
        End If

        ' LogbuchArten 
        If Not IsNothing(myWartungLogbuchArten) Then
            ' The lookup is rebuilt on every call from the current type list. Dictionary.Add
            ' throws if two types share an Id. If the type list is Nothing, the previous lookup is
            ' kept.
            myWartungLogbuchArtenDic = New System.Collections.Generic.Dictionary(Of Integer, String)
            For Each artLogB As cls_W2LogbuchArt In myWartungLogbuchArten
                myWartungLogbuchArtenDic.Add(artLogB.Id, artLogB.Art)
            Next
        End If

        ' Grid Update 
        Me.Grid_Anlagenbuch.Redraw = False
        ' Old rows are removed from the bottom up to index 1, so the header row stays and the
        ' remaining indices do not shift during removal.
        Dim l As Integer = Me.Grid_Anlagenbuch.Rows.Count - 1
        For i As Integer = l To 1 Step -1
            Me.Grid_Anlagenbuch.Rows.Remove(i)
        Next
        Dim j As Integer = 1
        ' One row per logbook entry, in the order the list returns them. j starts at 1 and rises
        ' with each Rows.Add, right below the header row.
        For Each mylogb As cls_W2Logbuch In myWartungLogbuch
            Dim objrow As C1.Win.C1FlexGrid.Row = Me.Grid_Anlagenbuch.Rows.Add()
            ' Rows are 1.3 times the default height, e.g. DefaultSize 20 gives 26. AutoSizeRows
            ' below can still change this after the text is filled in.
            objrow.Height = CInt(Me.Grid_Anlagenbuch.Rows.DefaultSize * 1.3)
            Me.Grid_Anlagenbuch.SetData(j, "Id", mylogb.Id, False)
            ' The type column shows the text that getmyWartungLogbuchArtenDic returns for the
            ' entry's fkLogbuchArt, not the raw id.
            Me.Grid_Anlagenbuch.SetData(j, "Art", getmyWartungLogbuchArtenDic(mylogb.fkLogbuchArt), False)
            Me.Grid_Anlagenbuch.SetData(j, "Datum", mylogb.Datum, False)
            Me.Grid_Anlagenbuch.SetData(j, "Benutzer", mylogb.Benutzer, False)
            Me.Grid_Anlagenbuch.SetData(j, "Beschreibung", mylogb.Beschreibung, False)

            j += 1
        Next

        Me.Grid_Anlagenbuch.AutoSizeCols()
        Me.Grid_Anlagenbuch.AutoSizeRows()
        ' Redraw is turned back on only after both auto-size passes, so the grid is repainted once
        ' with its final layout.
        Me.Grid_Anlagenbuch.Redraw = True
    End Sub
#End Region

#End Region

End Class
