' Refreshes four tabs of the offline maintenance control for the installation in AnlagenNr:
' additional info (user fields and QR text), addresses, order history and measurement data. Each
' Aktualisiere_Tab_ method takes VorherNeuLaden. When it is True, the method reloads its data
' through clsFunctions. Otherwise it reuses the cached field (myWartungsanlage, myWartungAufträge,
' or myWartungMessdatenEbenen with myWartungMessdaten) and loads only when that cache is Nothing.
' The info and address tabs share myWartungsanlage, so a load done by one is reused by the other.
' The history and measurement tabs first check the user's right level through
' objSettings.GetRight; below read level they hide the grid, show a message and stop.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBTextbausteine
Imports ALVEDOR.MOB.bnMOBArtAuswahl
Imports ALVEDOR.MOB.bnMOBBrowser
Imports ALVEDOR.MOB.bnMOBAdressOnline

Imports Janus.Windows.UI.Dock
Imports Janus.Windows.UI.CommandBars
Imports C1.Win.C1FlexGrid

Partial Public Class ctrlWartungOffline
    Inherits System.Windows.Forms.UserControl

#Region "UpdateX"

    ''' <summary>
    ''' Fills the additional-info tab in three passes: the QR text from the installation and its
    ''' address, label captions from the ten WARTBF settings, and text boxes plus label enabling
    ''' from the installation's ten user fields.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Zusatzinfos(ByVal VorherNeuLaden As Boolean)
        If VorherNeuLaden = True Then
            myWartungsanlage = clsFunctions.getWartungsanlage(AnlagenNr)
        End If
        ' This second attempt covers the case where no reload was asked but nothing is cached yet.
        ' If the lookup still gives Nothing, the tab is left as it was.
        If myWartungsanlage Is Nothing Then myWartungsanlage = clsFunctions.getWartungsanlage(AnlagenNr)
        If myWartungsanlage Is Nothing Then Exit Sub

        ' The QR text has the form "AnlagenNr|Strasse, Ort". The street and town part is added
        ' only when the address lookup succeeds.
        Dim šAnlageAdress As String = ""
        šAnlageAdress = myWartungsanlage.AnlagenNr
        ' Any exception from the address lookup or from reading its result is swallowed. Because
        ' the appended string is built in full before it is assigned, the QR text then holds only
        ' the installation number.
        Try
            Dim refAdresse As cls_Adresse = clsFunctions.getAdresse(myWartungsanlage.AnlagenAdr)
            šAnlageAdress &= "|" & refAdresse.Strasse & ", " & refAdresse.Ort
        Catch ex As Exception
        End Try
        QRCode_Anlagennummer.Text = šAnlageAdress


        ' Counts the settings entries that contain a pipe. Only those count as used fields; if
        ' none does, the explanation label is shown at the end.
        Dim iCntUsedBF As Integer = 0
        'Benutzerfelder
        If objSettings.WARTBF01 = "" Then
            lbl_BF1.Text = "-"
        Else
            If objSettings.WARTBF01.Contains("|") Then
                lbl_BF1.Text = objSettings.WARTBF01.Split("|"c)(0)
                If lbl_BF1.Text <> "" Then lbl_BF1.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF1.Text = objSettings.WARTBF01
            End If
        End If
        If objSettings.WARTBF02 = "" Then
            lbl_BF2.Text = "-"
        Else
            If objSettings.WARTBF02.Contains("|") Then
                lbl_BF2.Text = objSettings.WARTBF02.Split("|"c)(0)
                If lbl_BF2.Text <> "" Then lbl_BF2.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF2.Text = objSettings.WARTBF02
            End If
        End If
        If objSettings.WARTBF03 = "" Then
            lbl_BF3.Text = "-"
        Else
            If objSettings.WARTBF03.Contains("|") Then
                lbl_BF3.Text = objSettings.WARTBF03.Split("|"c)(0)
                If lbl_BF3.Text <> "" Then lbl_BF3.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF3.Text = objSettings.WARTBF03
            End If
        End If
        If objSettings.WARTBF04 = "" Then
            lbl_BF4.Text = "-"
        Else
            If objSettings.WARTBF04.Contains("|") Then
                lbl_BF4.Text = objSettings.WARTBF04.Split("|"c)(0)
                If lbl_BF4.Text <> "" Then lbl_BF4.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF4.Text = objSettings.WARTBF04
            End If
        End If
        If objSettings.WARTBF05 = "" Then
            lbl_BF5.Text = "-"
        Else
            If objSettings.WARTBF05.Contains("|") Then
                lbl_BF5.Text = objSettings.WARTBF05.Split("|"c)(0)
                If lbl_BF5.Text <> "" Then lbl_BF5.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF5.Text = objSettings.WARTBF05
            End If
        End If
        If objSettings.WARTBF06 = "" Then
            lbl_BF6.Text = "-"
        Else
            If objSettings.WARTBF06.Contains("|") Then
                lbl_BF6.Text = objSettings.WARTBF06.Split("|"c)(0)
                If lbl_BF6.Text <> "" Then lbl_BF6.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF6.Text = objSettings.WARTBF06
            End If
        End If
        If objSettings.WARTBF07 = "" Then
            lbl_BF7.Text = "-"
        Else
            If objSettings.WARTBF07.Contains("|") Then
                lbl_BF7.Text = objSettings.WARTBF07.Split("|"c)(0)
                If lbl_BF7.Text <> "" Then lbl_BF7.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF7.Text = objSettings.WARTBF07
            End If
        End If
        If objSettings.WARTBF08 = "" Then
            lbl_BF8.Text = "-"
        Else
            If objSettings.WARTBF08.Contains("|") Then
                lbl_BF8.Text = objSettings.WARTBF08.Split("|"c)(0)
                If lbl_BF8.Text <> "" Then lbl_BF8.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF8.Text = objSettings.WARTBF08
            End If
        End If
        If objSettings.WARTBF09 = "" Then
            lbl_BF9.Text = "-"
        Else
            If objSettings.WARTBF09.Contains("|") Then
                lbl_BF9.Text = objSettings.WARTBF09.Split("|"c)(0)
                If lbl_BF9.Text <> "" Then lbl_BF9.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF9.Text = objSettings.WARTBF09
            End If
        End If
        If objSettings.WARTBF10 = "" Then
            lbl_BF10.Text = "-"
        Else
            If objSettings.WARTBF10.Contains("|") Then
                lbl_BF10.Text = objSettings.WARTBF10.Split("|"c)(0)
                If lbl_BF10.Text <> "" Then lbl_BF10.Text &= ":"
                iCntUsedBF += 1
            Else
                lbl_BF10.Text = objSettings.WARTBF10
            End If
        End If

        ' The user field values are copied into the boxes even when the matching setting is empty
        ' and the label shows "-".
        tb_BF1.Text = myWartungsanlage.BenutzerFeld1
        tb_BF2.Text = myWartungsanlage.BenutzerFeld2
        tb_BF3.Text = myWartungsanlage.BenutzerFeld3
        tb_BF4.Text = myWartungsanlage.BenutzerFeld4
        tb_BF5.Text = myWartungsanlage.BenutzerFeld5
        tb_BF6.Text = myWartungsanlage.BenutzerFeld6
        tb_BF7.Text = myWartungsanlage.BenutzerFeld7
        tb_BF8.Text = myWartungsanlage.BenutzerFeld8
        tb_BF9.Text = myWartungsanlage.BenutzerFeld9
        tb_BF10.Text = myWartungsanlage.BenutzerFeld10

        If myWartungsanlage.BenutzerFeld1.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld1.ToLower.StartsWith("ftp") Then
            lbl_BF1.Enabled = True
        Else
            lbl_BF1.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld2.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld2.ToLower.StartsWith("ftp") Then
            lbl_BF2.Enabled = True
        Else
            lbl_BF2.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld3.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld3.ToLower.StartsWith("ftp") Then
            lbl_BF3.Enabled = True
        Else
            lbl_BF3.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld4.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld4.ToLower.StartsWith("ftp") Then
            lbl_BF4.Enabled = True
        Else
            lbl_BF4.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld5.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld5.ToLower.StartsWith("ftp") Then
            lbl_BF5.Enabled = True
        Else
            lbl_BF5.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld6.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld6.ToLower.StartsWith("ftp") Then
            lbl_BF6.Enabled = True
        Else
            lbl_BF6.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld7.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld7.ToLower.StartsWith("ftp") Then
            lbl_BF7.Enabled = True
        Else
            lbl_BF7.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld8.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld8.ToLower.StartsWith("ftp") Then
            lbl_BF8.Enabled = True
        Else
            lbl_BF8.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld9.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld9.ToLower.StartsWith("ftp") Then
            lbl_BF9.Enabled = True
        Else
            lbl_BF9.Enabled = False
        End If
        If myWartungsanlage.BenutzerFeld10.ToLower.StartsWith("http") Or myWartungsanlage.BenutzerFeld10.ToLower.StartsWith("ftp") Then
            lbl_BF10.Enabled = True
        Else
            lbl_BF10.Enabled = False
        End If

        ' This method only ever makes the explanation label visible. It does not hide it again
        ' when a later refresh finds used fields.
        If iCntUsedBF = 0 Then lbl_BFErklärung.Visible = True
    End Sub

    ''' <summary>
    ''' Shows seven address role labels for the installation. Each one displays its role name and
    ''' the address key, or "-" when the key is empty. On first use it also embeds an address frame
    ''' showing the installation address.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Adressen(ByVal VorherNeuLaden As Boolean)
        If VorherNeuLaden = True Then
            myWartungsanlage = clsFunctions.getWartungsanlage(AnlagenNr)
        End If
        If myWartungsanlage Is Nothing Then myWartungsanlage = clsFunctions.getWartungsanlage(AnlagenNr)
        If myWartungsanlage Is Nothing Then Exit Sub

        ' An empty address key produces a disabled link label with "-", so that role cannot be
        ' clicked.
        If myWartungsanlage.AnlagenAdr <> "" Then
            ll_AdrAnlage.Text = "Anlage: " & myWartungsanlage.AnlagenAdr
        Else
            ll_AdrAnlage.Enabled = False
            ll_AdrAnlage.Text = "Anlage: -"
        End If
        If myWartungsanlage.RechnungsAdr <> "" Then
            ll_AdrRechnung.Text = "Rechnung: " & myWartungsanlage.RechnungsAdr
        Else
            ll_AdrRechnung.Enabled = False
            ll_AdrRechnung.Text = "Rechnung: -"
        End If
        If myWartungsanlage.EigentuemerAdr <> "" Then
            ll_AdrEigentuemer.Text = "Eigentümer: " & myWartungsanlage.EigentuemerAdr
        Else
            ll_AdrEigentuemer.Enabled = False
            ll_AdrEigentuemer.Text = "Eigentümer: -"
        End If
        If myWartungsanlage.MieterAdr <> "" Then
            ll_AdrMieter.Text = "Mieter: " & myWartungsanlage.MieterAdr
        Else
            ll_AdrMieter.Enabled = False
            ll_AdrMieter.Text = "Mieter: -"
        End If
        If myWartungsanlage.HausverwalterAdr <> "" Then
            ll_AdrHausverwaltung.Text = "Hausverw.: " & myWartungsanlage.HausverwalterAdr
        Else
            ll_AdrHausverwaltung.Enabled = False
            ll_AdrHausverwaltung.Text = "Hausverw.: -"
        End If
        If myWartungsanlage.HausmeisterAdr <> "" Then
            ll_AdrHausmeister.Text = "Hausmeister: " & myWartungsanlage.HausmeisterAdr
        Else
            ll_AdrHausmeister.Enabled = False
            ll_AdrHausmeister.Text = "Hausmeister: -"
        End If
        If myWartungsanlage.PaechterAdr <> "" Then
            ll_AdrPächter.Text = "Pächter: " & myWartungsanlage.PaechterAdr
        Else
            ll_AdrPächter.Enabled = False
            ll_AdrPächter.Text = "Pächter: -"
        End If

        If Not myWartungsanlage Is Nothing Then
            ' The frame is created only when the panel is empty or the field is Nothing. It is
            ' built with the shared settings and connector, docked to fill the panel and loaded
            ' with the installation address, and the installation link turns green. Later calls
            ' keep the existing frame and do not reload its address, even with VorherNeuLaden.
            If Panel_Adressframe.Controls.Count = 0 Or myCtrlAdressframe Is Nothing Then
                myCtrlAdressframe = New ctrlAdressFrameOfflineMiddlesize(objSettings, objConnector)
                Panel_Adressframe.Controls.Add(myCtrlAdressframe)
                myCtrlAdressframe.Dock = System.Windows.Forms.DockStyle.Fill
                ll_AdrAnlage.ForeColor = Color.Green
                myCtrlAdressframe.SetAdrKrzl(myWartungsanlage.AnlagenAdr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the order history grid from myWartungAufträge, one row per order. It requires at
    ''' least level 1 of the history right.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Auftragshistorie(ByVal VorherNeuLaden As Boolean)
        If objSettings.GetRight(clsSettings.BenutzerRecht.Wartungen_Auftragshistorie) < 1 Then
            Me.Grid_Auftragshistorie.Visible = False
            MessageBox.Show("Sie besitzen keine Leserechte für die Wartungs-Auftragshistorie.", "Nicht genügend Rechte", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If VorherNeuLaden = True Then
            myWartungAufträge = clsFunctions.getWartAufträge(AnlagenNr)
        End If
        If myWartungAufträge Is Nothing Then myWartungAufträge = clsFunctions.getWartAufträge(AnlagenNr)

        If Not myWartungAufträge Is Nothing Then
            Dim i As Integer

            ' Removes every row except row 0, working from the bottom up so that the indices of
            ' rows still to be removed do not shift.
            For i = Grid_Auftragshistorie.Rows.Count - 1 To 1 Step -1
                Grid_Auftragshistorie.Rows.Remove(i)
            Next

            ' i is the grid index of the row just added. It starts at 1 right after the kept row 0
            ' and must advance once per Rows.Add.
            i = 1
            For Each aktAuftrag As cls_WartungAuftrag In myWartungAufträge
                Dim row As Row = Grid_Auftragshistorie.Rows.Add()
                ' Rows are 1.3 times the default height, truncated to an integer. For example, a
                ' default of 20 gives 26.
                row.Height = CInt(1.3 * Grid_Auftragshistorie.Rows.DefaultSize)
                ' The last SetData argument is the C1FlexGrid coerce flag. False stores the value
                ' as given; True converts it to the column's data type.
                Grid_Auftragshistorie.SetData(i, "AuftragsNr", aktAuftrag.AuftragsNr, False)
                Grid_Auftragshistorie.SetData(i, "Betreff", aktAuftrag.Betreff, False)
                Grid_Auftragshistorie.SetData(i, "AnlageDatum", aktAuftrag.AnlageDatum, False)
                Dim iStatus As String = ""
                ' Status codes "0" to "6" map to short display texts. Any other code leaves the
                ' Status cell empty.
                Select Case aktAuftrag.Status
                    Case "0"
                        iStatus = "Angebot"
                    Case "1"
                        iStatus = "angelegt"
                    Case "2"
                        iStatus = "Auftr. gedruckt"
                    Case "3"
                        iStatus = "Pos. angelegt"
                    Case "4"
                        iStatus = "Rech. freigegeben"
                    Case "5"
                        iStatus = "Rech. gedruckt"
                    Case "6"
                        iStatus = "ohne Rech. abg."
                End Select
                Grid_Auftragshistorie.SetData(i, "Status", iStatus, False)
                ' A date equal to its type's default, or not later than 1/1/1960, clears the
                ' Termin cell. For example, a TerminDatum of 1/1/1900 shows as empty.
                If aktAuftrag.TerminDatum <> Nothing Then
                    If aktAuftrag.TerminDatum <> Nothing And aktAuftrag.TerminDatum > #1/1/1960# Then
                        Grid_Auftragshistorie.SetData(i, "Termin", aktAuftrag.TerminDatum, True)
                    Else
                        Grid_Auftragshistorie.SetData(i, "Termin", Nothing, True)
                    End If
                Else
                    Grid_Auftragshistorie.SetData(i, "Termin", Nothing, True)
                End If

                Grid_Auftragshistorie.SetData(i, "Monteur", aktAuftrag.Monteur, True)

                i += 1
            Next

            ' Columns and rows are sized once, after all rows are filled, so that every row is
            ' taken into account.
            Grid_Auftragshistorie.AutoSizeCols()
            Grid_Auftragshistorie.AutoSizeRows()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the measurement grid from scratch: the columns come from the first measurement
    ''' layer and the rows from the measurement records. Right level below 2 blocks adding rows,
    ''' both in the grid and in the toolbar command, and below 1 hides the grid and stops. So level
    ''' 1 means read-only.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Messdaten(ByVal VorherNeuLaden As Boolean)
        If objSettings.GetRight(clsSettings.BenutzerRecht.Wartungen_Messdaten) < 2 Then
            Me.Grid_Messdaten_Bestehende.AllowAddNew = False
            Me.Cont_Messdaten.Commands("Messdaten_NeueZeile").Enabled = Janus.Windows.UI.InheritableBoolean.False
        End If

        If objSettings.GetRight(clsSettings.BenutzerRecht.Wartungen_Messdaten) < 1 Then
            Me.Grid_Messdaten_Bestehende.Visible = False
            MessageBox.Show("Sie besitzen keine Leserechte für Messdaten.", "Nicht genügend Rechte", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Layers and records are always loaded together, whether a reload was asked or either
        ' cache is Nothing. This keeps both collections from the same load.
        If VorherNeuLaden = True Then
            myWartungMessdatenEbenen = clsFunctions.getWartMessdatenEbenen(AnlagenNr)
            myWartungMessdaten = clsFunctions.getWartMessdaten(AnlagenNr)
        End If
        If myWartungMessdatenEbenen Is Nothing Then
            myWartungMessdatenEbenen = clsFunctions.getWartMessdatenEbenen(AnlagenNr)
            myWartungMessdaten = clsFunctions.getWartMessdaten(AnlagenNr)
        End If
        If myWartungMessdaten Is Nothing Then
            myWartungMessdatenEbenen = clsFunctions.getWartMessdatenEbenen(AnlagenNr)
            myWartungMessdaten = clsFunctions.getWartMessdaten(AnlagenNr)
        End If

        Dim i, j As Integer

        ' Unlike the history grid, every row including row 0 and every column is removed, because
        ' the layout is rebuilt from the header layer on each call.
        For i = Grid_Messdaten_Bestehende.Rows.Count - 1 To 0 Step -1
            Grid_Messdaten_Bestehende.Rows.Remove(i)
        Next

        For j = Grid_Messdaten_Bestehende.Cols.Count - 1 To 0 Step -1
            Grid_Messdaten_Bestehende.Cols.Remove(j)
        Next

        ' Only the layer at index 0 is used. Each of its header cells becomes a visible column
        ' named by ZellenIndex and captioned with ZellenInhalt, so an empty layer list leaves the
        ' grid with no rows or columns.
        If Not myWartungMessdatenEbenen Is Nothing Then
            If myWartungMessdatenEbenen.Count > 0 Then
                Dim aktMesssztzEbene As cls_WartungMessdatenEbene = myWartungMessdatenEbenen(0)


                ' This first row is made the single fixed header row, so data rows start at index
                ' 1.
                Dim aktRow As C1.Win.C1FlexGrid.Row = Grid_Messdaten_Bestehende.Rows.Add
                Grid_Messdaten_Bestehende.Rows.Fixed = 1

                j = 0
                For Each aktZelle As cls_WartungEbeneHeaderZelle In aktMesssztzEbene.oZellen
                    Dim col As C1.Win.C1FlexGrid.Column = Grid_Messdaten_Bestehende.Cols.Add
                    col.Name = aktZelle.ZellenIndex.ToString
                    col.Caption = aktZelle.ZellenInhalt
                    j += 1
                Next

                ' Five hidden columns follow the visible ones and carry the key, installation
                ' number, date, origin and order number. They are addressed by name, so their
                ' position after a variable number of header columns does not matter.
                Dim colMDatenKey As C1.Win.C1FlexGrid.Column = Grid_Messdaten_Bestehende.Cols.Add
                colMDatenKey.Name = "MDatenKey"
                colMDatenKey.Caption = "MDatenKey"
                colMDatenKey.Visible = False

                Dim colAnlagenNr As C1.Win.C1FlexGrid.Column = Grid_Messdaten_Bestehende.Cols.Add
                colAnlagenNr.Name = "AnlagenNr"
                colAnlagenNr.Caption = "AnlagenNr"
                colAnlagenNr.Visible = False

                Dim colDatum As C1.Win.C1FlexGrid.Column = Grid_Messdaten_Bestehende.Cols.Add
                colDatum.Name = "Datum"
                colDatum.Caption = "Datum"
                colDatum.Visible = False

                Dim colHerkunft As C1.Win.C1FlexGrid.Column = Grid_Messdaten_Bestehende.Cols.Add
                colHerkunft.Name = "Herkunft"
                colHerkunft.Caption = "Herkunft"
                colHerkunft.Visible = False

                Dim colMontageauftragsnummer As C1.Win.C1FlexGrid.Column = Grid_Messdaten_Bestehende.Cols.Add
                colMontageauftragsnummer.Name = "Montageauftragsnummer"
                colMontageauftragsnummer.Caption = "Montageauftragsnummer"
                colMontageauftragsnummer.Visible = False

                ' i again tracks the grid row index, starting at 1 below the fixed header row.
                i = 1
                For Each aktDaten As cls_WartungMessdaten In myWartungMessdaten
                    aktRow = Grid_Messdaten_Bestehende.Rows.Add()
                    aktRow.Height = CInt(1.3 * Grid_Messdaten_Bestehende.Rows.DefaultSize)
                    ' Rows from the main system are read-only. Rows entered on the mobile side are
                    ' editable and blue only when their order number equals this control's
                    ' Montageauftragsnummer; otherwise they are read-only and dark green. Any
                    ' other origin keeps the default settings.
                    Select Case aktDaten.Herkunftstyp
                        Case cls_WartungMessdaten.eHerkunftstyp.Bestand_Hauptsystem
                            aktRow.AllowEditing = False
                        Case cls_WartungMessdaten.eHerkunftstyp.INSERT_MobMonteur
                            If aktDaten.Montageauftragsnummer = Montageauftragsnummer Then
                                aktRow.AllowEditing = True
                                aktRow.StyleNew.ForeColor = Color.Blue

                            Else
                                aktRow.AllowEditing = False
                                aktRow.StyleNew.ForeColor = Color.DarkGreen
                            End If
                    End Select


                    j = 0
                    ' Values of the first layer are written by position, from column 0 upward.
                    ' Each value therefore lands in the column of the header cell at the same
                    ' position in that layer.
                    For Each aktWert As cls_WartungGerätZelle In aktDaten.oZellen(aktMesssztzEbene)
                        Grid_Messdaten_Bestehende.SetData(i, j, aktWert.ZellenInhalt, False)
                        j += 1
                    Next
                    Grid_Messdaten_Bestehende.SetData(i, "MDatenKey", aktDaten.MDatenKey, False)
                    Grid_Messdaten_Bestehende.SetData(i, "AnlagenNr", aktDaten.AnlagenNr, False)
                    Grid_Messdaten_Bestehende.SetData(i, "Datum", aktDaten.Datum, False)
                    ' The origin is stored as a number: 1 for the main system and 2 for mobile
                    ' entries. Any other origin leaves the Herkunft cell empty.
                    If aktDaten.Herkunftstyp = cls_WartungMessdaten.eHerkunftstyp.Bestand_Hauptsystem Then
                        Grid_Messdaten_Bestehende.SetData(i, "Herkunft", 1, False)
                    ElseIf aktDaten.Herkunftstyp = cls_WartungMessdaten.eHerkunftstyp.INSERT_MobMonteur Then
                        Grid_Messdaten_Bestehende.SetData(i, "Herkunft", 2, False)
                    End If
                    Grid_Messdaten_Bestehende.SetData(i, "Montageauftragsnummer", aktDaten.Montageauftragsnummer, False)
                    i += 1
                Next
                ' Only the columns are autosized here. Row heights stay at 1.3 times the default
                ' set above.
                Grid_Messdaten_Bestehende.AutoSizeCols()
            End If
        End If
    End Sub
#End Region
End Class
