' Keeps the header data and the material list of a requirement notification in sync with the
' database as the user works in the form. Changes to the need-time and direct-delivery controls
' are saved at once through saveBMKopfdaten, but only while DetailsComplete is True. Material rows
' come from three sources: catalog article selection, project LV position selection and copying
' from order positions. They can also be added or edited in Grid_Material itself. Every new row
' goes through Verarbeitung_NewRow, every change through Verarbeitung_UpdateRow, and both write
' the row back with Verarbeitung_AktualisiereGridRow. All paths share myBM as the header record
' and the GridComplete and DetailsComplete flags, which gate event-driven saving. Closing the form
' can reopen a project history or project details form, depending on flags in Param1.
Partial Public Class frmBMbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Turns every header, material and LV-assignment control back on in one step. The calendar and
    ''' the hint box are both enabled here, whichever need-time radio button is checked.
    ''' </summary>
    Private Sub AktualisiereAbschlussBearbeitungssperreAufheben()

        cb_Bedarfszeitpunkt.Enabled = True
        cb_BedarfszeitpunktHinweis.Enabled = True
        cb_Direktlieferung.Enabled = True
        rb_BedarfszeitpunktTermin.Enabled = True
        rb_BedarfszeitpunktText.Enabled = True
        cal_Bedarfszeitpunkt.Enabled = True
        but_Mat_Neu.Enabled = True
        but_Mat_Bearbeiten.Enabled = True
        Grid_Material.AllowEditing = True

        llbl_LVPositionLeeren.Enabled = True
        llbl_LVPositionZuordnen.Enabled = True

    End Sub
    ''' <summary>
    ''' Closes the form first, then reads Param1 without regard to case to decide whether a
    ''' follow-up form is opened. Dispose runs last, after any reopening.
    ''' </summary>
    Private Sub but_Schliessen_Click(sender As System.Object, e As System.EventArgs) Handles but_Schliessen.Click
        Me.Close()
        If Not Param1 Is Nothing Then
            ' AUFTRUEB takes priority over PROJDETAILS when both flags are present.
            If Param1.ToUpper.Contains("AUFTRUEB=TRUE") Then
                frmMainForm.OpenMdiForm(bnMOBBasis.clsFunctions.bribeLixForms.ProjektHistorie, "", "", myBM.ID, -1)
            ElseIf Param1.ToUpper.Contains("PROJDETAILS=TRUE") Then
                ' Param1 is split on "|" and a token must match exactly. For example,
                ' "projdetails=true|projnr=4711" with VorgangsNr "4711" yields the token
                ' "PROJNR=4711", so details are reopened; a different project number reopens
                ' nothing.
                If Array.IndexOf(Param1.ToUpper.Split("|"c), "PROJNR=" & myBM.VorgangsNr.ToUpper) >= 0 Then
                    'Projektdetails neu öffnen oder aktualisieren

                    Dim strParam As String = ""
                    ' The PROJBM flag is passed on to the details form only when it appears
                    ' anywhere in Param1.
                    If Param1.ToUpper.Contains("PROJBM=TRUE") Then strParam = "PROJBM=TRUE"
                    frmMainForm.OpenMdiForm(bnMOBBasis.clsFunctions.bribeLixForms.ProjektDetails, strParam, myBM.VorgangsNr, -1, -1)

                End If
            End If
        End If
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Drops the article-selection reference and disposes the LV position selection form, so
    ''' neither outlives this form.
    ''' </summary>
    Private Sub frmAuftragsbearbeitung_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not objArtAuswahl Is Nothing Then objArtAuswahl = Nothing
        If Not myFrmProjektLVPositionsauswahl Is Nothing Then
            myFrmProjektLVPositionsauswahl.Dispose()
            myFrmProjektLVPositionsauswahl = Nothing
        End If
    End Sub
    Private Sub frmBMbearbeitung_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Window layout is written to the registry only when the form was not opened as an MDI
        ' child.
        If MDIAufruf = False Then
            bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmBMbearbeitung3", True)
        End If
    End Sub

#Region "Kopfdaten Verarbeitung"
    ''' <summary>
    ''' Writes the header controls into myBM and saves it. The need time is stored in one of three
    ''' shapes: no time, a fixed date, or a free text. 1900-01-01 serves as the "no date" value. The
    ''' hint text for the material positions is updated only if the header update returns True.
    ''' </summary>
    Private Sub saveBMKopfdaten()
        ' Stays empty when no need time is selected, so the positions then receive an empty hint.
        Dim strHinweisMatPos As String = ""

        '18.11.2015: Bedarfstermin wird nun in 3 Varianten unterstützt
        '(1) kein Bedarfszeitpunkt
        '(2) festes Datum
        '(3) info-Text
        If cb_Bedarfszeitpunkt.Checked = True Then
            If rb_BedarfszeitpunktTermin.Checked = True Then
                'Festes Datum
                myBM.Bedarfszeitpunkt = cal_Bedarfszeitpunkt.Value
                myBM.BedarfszeitpunktText = ""
                ' For example, 18 Nov 2015 at 14:30 becomes "18.11.2015 14:30".
                strHinweisMatPos = myBM.Bedarfszeitpunkt.ToString("dd.MM.yyyy HH:mm")
            Else
                myBM.Bedarfszeitpunkt = New Date(1900, 1, 1)
                myBM.BedarfszeitpunktText = cb_BedarfszeitpunktHinweis.Text
                strHinweisMatPos = myBM.BedarfszeitpunktText
            End If
        Else
            'kein Datum
            myBM.Bedarfszeitpunkt = New Date(1900, 1, 1)
            myBM.BedarfszeitpunktText = ""
        End If
        myBM.Direktlieferung = cb_Direktlieferung.Checked
        If myBM.Direktlieferung = True Then

            ' The delivery address comes from the linked process. VorgangsArt 1 reads the project,
            ' 0 reads the Regieauftrag and 2 reads the maintenance plant by WAnlagenNr. Any other
            ' VorgangsArt, or a lookup that returns Nothing, leaves the previous LieferAdresse
            ' unchanged.
            If myBM.VorgangsArt = 1 Then
                Dim objProjekt As bnMOBBasis.cls_Projekt = bnMOBBasis.clsFunctions.getProjekt(myBM.VorgangsNr)
                If Not objProjekt Is Nothing Then
                    myBM.LieferAdresse = objProjekt.ProjAdr
                End If
            ElseIf myBM.VorgangsArt = 0 Then
                Dim objRegie As bnMOBBasis.cls_Regieauftrag = bnMOBBasis.clsFunctions.getRegieauftrag(myBM.VorgangsNr)
                If Not objRegie Is Nothing Then
                    myBM.LieferAdresse = objRegie.ProjAdr
                End If
            ElseIf myBM.VorgangsArt = 2 Then
                Dim objWartungsanlage As bnMOBBasis.cls_Wartungsanlage
                objWartungsanlage = bnMOBBasis.clsFunctions.getWartungsanlage(myBM.WAnlagenNr)
                If Not objWartungsanlage Is Nothing Then
                    myBM.LieferAdresse = objWartungsanlage.AnlagenAdr
                End If
            End If
        ElseIf myBM.Direktlieferung = False Then
            ' Without direct delivery, no address is kept.
            myBM.LieferAdresse = ""
        End If


        ' Change stamp is set before the update, so the saved row carries it.
        myBM.GeändertAm = DateTime.Now
        myBM.GeändertVon = objSettings.ALVEDORUserID
        ' Propagation to the positions depends on the header update succeeding; a failed header
        ' save leaves the positions untouched.
        If bnMOBBasis.clsFunctions.updateBedarfsMeldung(myBM) = True Then
            bnMOBBasis.clsFunctions.updateBedarfsPositionenZeitpunkt(myBM.ID, strHinweisMatPos)
        End If
    End Sub
    ''' <summary>
    ''' Enables only the need-time controls that match the checkbox and radio state: calendar for a
    ''' fixed date, hint box for text. It then saves, but only once DetailsComplete is True. While
    ''' the flag is False, setting these controls from code changes only the UI.
    ''' </summary>
    Private Sub cb_Bedarfszeitpunkt_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_Bedarfszeitpunkt.CheckedChanged
        If cb_Bedarfszeitpunkt.Checked = True Then
            rb_BedarfszeitpunktTermin.Enabled = True
            rb_BedarfszeitpunktText.Enabled = True

            If rb_BedarfszeitpunktTermin.Checked = True Then
                cal_Bedarfszeitpunkt.Enabled = True
                cb_BedarfszeitpunktHinweis.Enabled = False
            Else
                cal_Bedarfszeitpunkt.Enabled = False
                cb_BedarfszeitpunktHinweis.Enabled = True
            End If
        Else
            rb_BedarfszeitpunktTermin.Enabled = False
            rb_BedarfszeitpunktText.Enabled = False

            cal_Bedarfszeitpunkt.Enabled = False
            cb_BedarfszeitpunktHinweis.Enabled = False
        End If

        If DetailsComplete = True Then
            saveBMKopfdaten()
        End If
    End Sub

    ''' <summary>
    ''' Repeats the calendar and hint-box toggling for the radio pair, but only while the need-time
    ''' checkbox is ticked; otherwise both stay disabled.
    ''' </summary>
    Private Sub rb_BedarfszeitpunktTermin_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_BedarfszeitpunktTermin.CheckedChanged
        If cb_Bedarfszeitpunkt.Checked = True Then
            If rb_BedarfszeitpunktTermin.Checked = True Then
                cal_Bedarfszeitpunkt.Enabled = True
                cb_BedarfszeitpunktHinweis.Enabled = False
            Else
                cal_Bedarfszeitpunkt.Enabled = False
                cb_BedarfszeitpunktHinweis.Enabled = True
            End If
        End If
        If DetailsComplete = True Then
            saveBMKopfdaten()
        End If
    End Sub
    Private Sub cb_Direktlieferung_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_Direktlieferung.CheckedChanged
        If DetailsComplete = True Then
            saveBMKopfdaten()
        End If
    End Sub
    ''' <summary>
    ''' Saving on Leave rather than on each keystroke writes the free-text hint once per edit.
    ''' </summary>
    Private Sub cb_BedarfszeitpunktHinweis_Leave(sender As Object, e As System.EventArgs) Handles cb_BedarfszeitpunktHinweis.Leave
        If DetailsComplete = True Then
            saveBMKopfdaten()
        End If
    End Sub
    ''' <summary>
    ''' Saves the date when the calendar loses focus, not on every value change.
    ''' </summary>
    Private Sub cal_Bedarfszeitpunkt_Leave(sender As Object, e As System.EventArgs) Handles cal_Bedarfszeitpunkt.Leave
        If DetailsComplete = True Then
            saveBMKopfdaten()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Adds one grid row and one database position for each article returned by the catalog
    ''' selection. The supplier comes from the catalog of the article's Bereich, and delivery data
    ''' from the header.
    ''' </summary>
    Private Sub On_KalalogArtUebernahme(sender As Object, e As bnMOBArtAuswahl.ArtAuswahlEventArgs) Handles objArtAuswahl.ArtikelAuswahlRückgabe
        For Each objArt As bnMOBBasis.cls_ArtikelAuswahl In e.ArtikelAuswahl
            Dim NewRowIndex As Int32
            Dim newObj As bnMOBBasis.cls_BedarfsPosition

            NewRowIndex = Grid_Material.Rows.Add().Index
            newObj = New bnMOBBasis.cls_BedarfsPosition
            newObj.upd_Artikel(objArt.Menge, objArt.Artikel, objSettings.ALVEDORUserID)
            newObj.Lieferant = bnMOBBasis.clsFunctions.getKatalog(objArt.Artikel.Bereich).Adresse
            newObj.Liefertermin = myBM.Liefertermin
            newObj.LieferTerminInfo = myBM.LieferTerminInfo

            ' All three import paths set PositionsTyp and Herkunft to 0 before inserting.
            newObj.PositionsTyp = 0
            newObj.Herkunft = 0
            Verarbeitung_NewRow(NewRowIndex, newObj)
        Next
    End Sub

    ''' <summary>
    ''' Works in two modes. Normally the chosen LV position is expanded into its materials, one new
    ''' row each. In assignment mode (bProjektLVPosAuswahlZuordnungsmodus) the position key is
    ''' attached to the existing row at iProjektLVPosAuswahlRowSel instead.
    ''' </summary>
    Private Sub On_ProjektLVPosUebernahme(myPos As bnMOBBasis.cls_Position, dMenge As Decimal) Handles myFrmProjektLVPositionsauswahl.On_PositionUebernommen
        Dim MatList As List(Of bnMOBBasis.cls_ProjektPosMat)
        If bProjektLVPosAuswahlZuordnungsmodus = False Then
            MatList = bnMOBBasis.clsFunctions.getProjektPosMats(myPos.PosProj, myPos.PosKey)
            If Not MatList Is Nothing Then

                ' An empty list only triggers the warning; the loop below then adds no rows.
                If MatList.Count = 0 Then
                    MessageBox.Show(Me, String.Format("Die Position {0} kann nicht übernommen werden, da kein Material hinter dieser Position ermittelt werden konnte. Prüfen Sie ggfs. im Hauptsystem die Position über ""rechte Maustaste"" - ""Material anzeigen"".", myPos.PosKey), "Position kann nicht übernommen werden!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                End If

                For Each oMat As bnMOBBasis.cls_ProjektPosMat In MatList
                    Dim bMatOK As Boolean = False
                    Dim bMatExists As Boolean = True
                    Dim strTmpArt As String = ""
                    Dim strTmpArtNr As String = ""
                    ' ArtNr holds the catalog in its first four characters and the article number
                    ' after them. For example, "ABCD12345" gives catalog "ABCD" and number
                    ' "12345". Values shorter than four characters leave both empty.
                    If oMat.ArtNr.Length >= 4 Then
                        strTmpArt = oMat.ArtNr.Substring(0, 4).ToUpper
                        strTmpArtNr = oMat.ArtNr.Substring(4)
                    End If

                    ' A failed lookup is replaced by an empty article, so the Artikelnummer check
                    ' below marks it as not existing.
                    Dim objArt As bnMOBBasis.cls_Artikel = bnMOBBasis.clsFunctions.getArtikel(strTmpArtNr, strTmpArt)
                    If objArt Is Nothing Then
                        objArt = New bnMOBBasis.cls_Artikel
                    End If

                    If objArt.Artikelnummer = "" Then
                        bMatExists = False
                    End If

                    ' bMatOK marks a material that is the LV position's own article, compared
                    ' without regard to case.
                    If oMat.ArtNr.ToUpper = myPos.PosArtNr.ToUpper Then
                        bMatOK = True
                    End If

                    Dim NewRowIndex As Int32 = Grid_Material.Rows.Add.Index

                    Dim newPos As New bnMOBBasis.cls_BedarfsPosition
                    newPos.Katalog = strTmpArt
                    newPos.ArtNr = strTmpArtNr
                    newPos.Rohstoff = 0
                    newPos.EP = oMat.NettoMat
                    newPos.EH = oMat.Einheit
                    ' The price unit comes from the LV position, not from the material.
                    newPos.PreisEH = CInt(myPos.PosPEinh)

                    ' PosArt "A" takes the LV quantity as is. Every other PosArt multiplies by
                    ' MengeNetto; for example, dMenge 3 and MengeNetto 2.5 give 7.5.
                    If oMat.PosArt = "A" Then
                        newPos.Bedarf = CDbl(dMenge)
                        newPos.BestMenge = CDbl(dMenge)
                    ElseIf oMat.PosArt = "U" Then
                        newPos.Bedarf = CDbl(dMenge) * oMat.MengeNetto
                        newPos.BestMenge = CDbl(dMenge) * oMat.MengeNetto
                    Else
                        newPos.Bedarf = CDbl(dMenge) * oMat.MengeNetto
                        newPos.BestMenge = CDbl(dMenge) * oMat.MengeNetto
                    End If

                    newPos.Lagerentnahme = 0
                    newPos.KA = oMat.KoArt

                    ' Texts and price come from the article master when the article exists.
                    ' Otherwise they come from the LV position if the material is its own article.
                    ' Failing both, the texts are blank, the price is 0 and a notice is shown once
                    ' for each such material.
                    If bMatExists = True Then
                        newPos.Langtext = objArt.Langtext
                        newPos.Kurztext1 = objArt.Kurztext1
                        newPos.Kurztext2 = objArt.Kurztext2
                        newPos.Kurztext = newPos.Kurztext1 & vbNewLine & newPos.Kurztext2
                        newPos.BruttoPreis = objArt.BruttoPreis
                        newPos.Lieferant = bnMOBBasis.clsFunctions.getKatalog(strTmpArt).Adresse
                    ElseIf bMatExists = False Then
                        If bMatOK = True Then
                            newPos.Langtext = myPos.PosLText
                            newPos.Kurztext1 = myPos.PosText1
                            newPos.Kurztext2 = myPos.PosText2
                            newPos.Kurztext = newPos.Kurztext1 & vbNewLine & newPos.Kurztext2
                            newPos.BruttoPreis = CDbl(myPos.PosBrutto)
                            newPos.Lieferant = bnMOBBasis.clsFunctions.getKatalog(strTmpArt).Adresse
                        ElseIf bMatOK = False Then
                            MessageBox.Show("Achtung: Hinter der LV Position befindet sich ein Material, für welches der entsprechende Artikel nicht mobil verfügbar ist.", "Material kann nicht nachgeladen werden", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            newPos.Langtext = ""
                            newPos.Kurztext1 = ""
                            newPos.Kurztext2 = ""
                            newPos.Kurztext = newPos.Kurztext1 & vbNewLine & newPos.Kurztext2
                            newPos.BruttoPreis = 0
                            newPos.Lieferant = bnMOBBasis.clsFunctions.getKatalog(strTmpArt).Adresse
                        End If
                    End If

                    newPos.PositionsTyp = 0
                    newPos.Herkunft = 0

                    newPos.Liefertermin = myBM.Liefertermin
                    newPos.LieferTerminInfo = myBM.LieferTerminInfo
                    ' LVPos links the new row back to the LV position key.
                    newPos.LVPos = myPos.PosKey
                    Verarbeitung_NewRow(NewRowIndex, newPos)

                Next
            End If
        Else
            ' If reading the row ID, loading or saving throws, the error is shown and the grid is
            ' reloaded from the database.
            Try
                ' The position is reloaded by the row's grid ID, so only the LV key changes on top
                ' of the stored data. The grid cell is set before the update, which then checks
                ' that the IDs match and saves.
                Dim tmpID As Integer = CInt(Grid_Material.GetData(iProjektLVPosAuswahlRowSel, "ID"))
                Dim updPos As bnMOBBasis.cls_BedarfsPosition = bnMOBBasis.clsFunctions.getBedarfsPosition(tmpID)

                updPos.LVPos = myPos.PosKey
                Grid_Material.SetData(iProjektLVPosAuswahlRowSel, "LVPos", myPos.PosKey, False)
                Verarbeitung_UpdateRow(iProjektLVPosAuswahlRowSel, updPos)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "LV Position konnte nicht zugeordnet werden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' After a failure, the data and the grid are reloaded so the row does not show an
                ' unsaved assignment.
                AktualisiereMaterialposFromDB()
                AktualisiereMaterialposGrid()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Positions with PosSaKZ "T" or "B", or PosSaSZ "D", are skipped. All other positions are
    ''' copied with the given quantity.
    ''' </summary>
    Private Sub On_AuftragsposUebernahme(myPos As bnMOBBasis.cls_Position, dMenge As Decimal) Handles myFrmKopieAusAuftrag.On_PositionUebernommen
        If myPos.PosSaKZ <> "T" _
         And myPos.PosSaKZ <> "B" _
         And myPos.PosSaSZ <> "D" _
        Then
            Dim NewRowIndex As Int32 = Grid_Material.Rows.Add.Index
            Dim newObj As New bnMOBBasis.cls_BedarfsPosition
            newObj.upd_Position(dMenge, myPos, objSettings.ALVEDORUserID)
            ' A supplier is looked up only when the article number is longer than four characters,
            ' with its first four taken as the catalog.
            If myPos.PosArtNr.Length > 4 Then
                newObj.Lieferant = bnMOBBasis.clsFunctions.getKatalog(myPos.PosArtNr.Substring(0, 4)).Adresse
            End If
            newObj.Liefertermin = myBM.Liefertermin
            newObj.LieferTerminInfo = myBM.LieferTerminInfo

            newObj.PositionsTyp = 0
            newObj.Herkunft = 0
            Verarbeitung_NewRow(NewRowIndex, newObj)

        End If
    End Sub

#Region "Grid Material"
    ''' <summary>
    ''' Rows the user adds in the grid go through the same insert path, starting from an empty
    ''' position. Before GridComplete, added rows are not inserted here.
    ''' </summary>
    Private Sub Grid_Material_AfterAddRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Material.AfterAddRow
        If GridComplete = True Then
            Dim newPos As New bnMOBBasis.cls_BedarfsPosition
            Verarbeitung_NewRow(e.Row, newPos)
        End If
    End Sub
    ''' <summary>
    ''' Inserts newPos and fills grid row NewRowIndex with it. Defaults from the header are applied
    ''' only while the row has no ID yet. On a failed insert the row is removed and the caller's
    ''' reference, passed ByRef, is set to Nothing.
    ''' </summary>
    Private Sub Verarbeitung_NewRow(NewRowIndex As Integer, ByRef newPos As bnMOBBasis.cls_BedarfsPosition)
        'Runde Kurztextgrösse 
        Grid_Material.Rows(NewRowIndex).Height = CInt(2.05 * Grid_Material.Rows.DefaultSize)
        If Grid_Material.GetData(NewRowIndex, "ID") Is Nothing Then
            'Neue Zeile
            newPos.fk_IDBedarfsmeldung = myBM.ID
            ' The need time overrides any Liefertermin the caller copied from myBM.Liefertermin. A
            ' real date wins; for example, 2015-11-18 14:30 gives "18.11.2015 14:30". Otherwise a
            ' non-empty hint text is used.
            If myBM.Bedarfszeitpunkt > New Date(1900, 1, 1) Then
                newPos.Liefertermin = myBM.Bedarfszeitpunkt.ToString("dd.MM.yyyy HH:mm")
            ElseIf myBM.BedarfszeitpunktText <> "" Then
                newPos.Liefertermin = myBM.BedarfszeitpunktText
            End If
            ' Defaults for blank fields: cost type 90, catalog "MAN.", kind "Bestellung". The
            ' process fields are copied from the header only when VorgangsArt is still -1.
            If newPos.KA = -1 Then newPos.KA = 90
            If newPos.Katalog = "" Then newPos.Katalog = "MAN."
            If newPos.Art = "" Then newPos.Art = "Bestellung"
            If newPos.VorgangsArt = -1 Then
                newPos.VorgangsArt = myBM.VorgangsArt
                newPos.VorgangsNr = myBM.VorgangsNr
                newPos.WAnlagenNr = myBM.WAnlagenNr
            End If
            ' Fallback for a still-empty Liefertermin: a date after 2000-01-01 or else the hint
            ' text, which may itself be empty.
            If newPos.Liefertermin = "" Then
                If myBM.Bedarfszeitpunkt > New Date(2000, 1, 1) Then
                    newPos.Liefertermin = myBM.Bedarfszeitpunkt.ToString("dd.MM.yyyy HH:mm")
                Else
                    newPos.Liefertermin = myBM.BedarfszeitpunktText
                End If
            End If
            newPos.Direkt = myBM.Direktlieferung
        End If

        ' After a successful insert, the new ID is taken as the highest stored position ID and
        ' written into the row.
        If bnMOBBasis.clsFunctions.insertBedarfsPosition(newPos) = True Then
            newPos.ID = bnMOBBasis.clsFunctions.getBedarfsPositionMAXID
            Verarbeitung_AktualisiereGridRow(NewRowIndex, newPos)

            'Ermögliche Rendern der Scrollbars zwischendurch
            Application.DoEvents()
            AktualisiereMaterialposFromDB()
        Else
            ' Drops the grid row so the grid shows no row without a database record.
            Grid_Material.Rows.Remove(NewRowIndex)
            newPos = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Saves updPos and refreshes row iRowIndex with it. Row 0 and a Nothing position are ignored.
    ''' If the row already has an ID that differs from updPos.ID, a message is shown and nothing is
    ''' saved. A row without an ID skips that check.
    ''' </summary>
    Private Sub Verarbeitung_UpdateRow(iRowIndex As Integer, updPos As bnMOBBasis.cls_BedarfsPosition)
        If Not updPos Is Nothing And iRowIndex > 0 Then
            If Not Grid_Material.GetData(iRowIndex, "ID") Is Nothing Then
                If Not CDbl(Grid_Material.GetData(iRowIndex, "ID").ToString) = updPos.ID Then
                    MessageBox.Show("ID in UpdatePos stimmt nicht mit ID in GridRow überein. Update wird nicht durchgeführt.")
                    Return
                End If
            End If
            ' The grid and the reload are refreshed only after the database update succeeds.
            If bnMOBBasis.clsFunctions.updateBedarfsPosition(updPos) = True Then
                Verarbeitung_AktualisiereGridRow(iRowIndex, updPos)

                AktualisiereMaterialposFromDB()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the position's fields into the named grid columns without raising edit events, which
    ''' is passed as False. Row 0 and Nothing are ignored.
    ''' </summary>
    Private Sub Verarbeitung_AktualisiereGridRow(iRowIndex As Integer, myPos As bnMOBBasis.cls_BedarfsPosition)
        If Not myPos Is Nothing And iRowIndex > 0 Then
            Grid_Material.SetData(iRowIndex, "ID", myPos.ID, False)
            Grid_Material.SetData(iRowIndex, "Bedarf", myPos.Bedarf, False)
            Grid_Material.SetData(iRowIndex, "EH", myPos.EH, False)
            Dim strKatalog As String = "_man"
            ' Catalogs shorter than four characters are shown as "_man", the marker that AfterEdit
            ' treats as a manual article.
            If myPos.Katalog.Length >= 4 Then strKatalog = myPos.Katalog
            Grid_Material.SetData(iRowIndex, "Katalog", strKatalog, False)
            Grid_Material.SetData(iRowIndex, "ArtNr", myPos.ArtNr, False)
            Grid_Material.SetData(iRowIndex, "KA", myPos.KA, False)
            Grid_Material.SetData(iRowIndex, "LVPos", myPos.LVPos, False)
            Grid_Material.SetData(iRowIndex, "Kurztext", myPos.Kurztext, False)

            'Spalte Bestellung formatiert
            Dim strBestellKey As String = "-"
            ' Only the part of BestellKEY before its first space is shown; for example, "12345
            ' ABC" shows "12345". An empty key shows "-".
            If myPos.BestellKEY <> "" Then
                If myPos.BestellKEY.IndexOf(" ") >= 0 Then
                    strBestellKey = myPos.BestellKEY.Substring(0, myPos.BestellKEY.IndexOf(" "))
                Else
                    strBestellKey = myPos.BestellKEY
                End If
            End If
            Dim iBestellStatus As Integer = myPos.fi_BestellStatus
            Dim strStatus As String = "-"
            ' A status text appears only when an order key exists. -2 and -1 both read "noch nicht
            ' bestellt", and values outside -2..5 keep "-".
            If Not myPos.BestellKEY = "" Then
                Select Case iBestellStatus
                    Case -2
                        strStatus = "noch nicht bestellt"
                    Case -1
                        strStatus = "noch nicht bestellt"
                    Case 0
                        strStatus = "Lieferung offen"
                    Case 1
                        strStatus = "Teillieferung"
                    Case 2
                        strStatus = "Überlieferung"
                    Case 3
                        strStatus = "Lieferung erfolgt"
                    Case 4
                        strStatus = "Lief. erfolgt, Re. teilgeprüft"
                    Case 5
                        strStatus = "Lief. erfolgt, Re. geprüft"

                End Select
            End If


            ' The cell shows two lines: the key on the first, the status on the second.
            Grid_Material.SetData(iRowIndex, "Bestellung", strBestellKey & vbNewLine & strStatus, False)

        End If
    End Sub
    ''' <summary>
    ''' Limits Kurztext edits to two lines. Enter inserts the single allowed line break. A break is
    ''' added automatically after 40 characters on the first line. Further typing is blocked at 80
    ''' characters, or once the second line is full. Backspace and Delete are never blocked.
    ''' </summary>
    Private Sub Grid_Material_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles Grid_Material.KeyDownEdit
        If GridComplete = True Then
            If Grid_Material.Col = Grid_Material.Cols.IndexOf("Kurztext") Then
                If e.KeyCode = Keys.Enter Then
                    ' If no editor is active, CType yields Nothing and the checks below are
                    ' skipped.
                    Dim myEditTextbox As TextBox = CType(Grid_Material.Editor, TextBox)
                    If Not myEditTextbox Is Nothing Then
                        ' A second Enter, when a break already exists, is not handled here and
                        ' reaches the grid unchanged.
                        If myEditTextbox.Text.Contains(vbNewLine) Then
                        Else
                            myEditTextbox.SelectedText = vbNewLine
                            e.Handled = True
                            Return
                        End If
                    End If
                Else
                    Dim myEditTextbox As TextBox = CType(Grid_Material.Editor, TextBox)
                    If Not myEditTextbox Is Nothing Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            ' When the 41st character is typed on a single 40-character line, a
                            ' break is inserted in front of it.
                            If myEditTextbox.TextLength = 40 And Not myEditTextbox.Text.Contains(vbNewLine) Then
                                myEditTextbox.SelectedText = vbNewLine
                            ElseIf (myEditTextbox.TextLength >= 80) Or (myEditTextbox.Text.IndexOf(vbNewLine) > 0 And myEditTextbox.TextLength - myEditTextbox.Text.IndexOf(vbNewLine) >= 40) Then
                                ' b80ZeichenMax makes the message appear only once for this form;
                                ' nothing in this code resets it.
                                If b80ZeichenMax = False Then
                                    MessageBox.Show("Max. 80 Zeichen im Kurztext erlaubt.", "Kurztext Grösse überschritten", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                    b80ZeichenMax = True
                                End If
                                'Falscheingaben in nächster Zeile unterbinden
                                myEditTextbox.MaxLength = 80
                                e.Handled = True
                                Return
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Splits on carriage returns. Every part except the last is kept as it is, so it keeps the
    ''' leading line feed of a CRLF. The last part is kept only if it has 40 or more characters: it
    ''' is cut to 40 and followed by an empty entry. For example, "ab" &amp; vbNewLine &amp; "cd"
    ''' returns only "ab".
    ''' </summary>
    Private Function TextSplit(sText As String) As List(Of String)
        Dim sTemp As String() = sText.Split(Chr(13))
        Dim iUBound As Integer = 0
        iUBound = sTemp.GetUpperBound(0)
        Dim lTmp As New List(Of String)
        Dim counter As Integer = 0
        For Each item As String In sTemp
            If counter < iUBound Then
                lTmp.Add(item)
            ElseIf counter = iUBound Then
                If item.Length >= 40 Then
                    lTmp.Add(item.Substring(0, 40))
                    lTmp.Add("")
                End If
            End If
            counter += 1
        Next
        Return lTmp
    End Function
    ''' <summary>
    ''' Saves a cell edit. The stored position is reloaded by the row's ID. An article-number change
    ''' is applied first, then only the column under the cursor is copied into the position before
    ''' Verarbeitung_UpdateRow saves it.
    ''' </summary>
    Private Sub Grid_Material_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Material.AfterEdit

        If GridComplete = True Then

            Dim iColBedarf As Integer = Grid_Material.Cols.IndexOf("Bedarf")
            Dim iColEH As Integer = Grid_Material.Cols.IndexOf("EH")
            Dim iColKatalog As Integer = Grid_Material.Cols.IndexOf("Katalog")
            Dim iColArt As Integer = Grid_Material.Cols.IndexOf("ArtNr")
            Dim iColKA As Integer = Grid_Material.Cols.IndexOf("KA")
            Dim iColKurztext As Integer = Grid_Material.Cols.IndexOf("Kurztext")
            Dim iColLVPos As Integer = Grid_Material.Cols.IndexOf("LVPos")

            ' 0) Übernehme Werte aus grid in Objekt
            ' 2) Speichere in db
            Dim updPos As bnMOBBasis.cls_BedarfsPosition = bnMOBBasis.clsFunctions.getBedarfsPosition(CInt(Grid_Material.GetData(e.Row, "ID")))


            ' The article-number cell counts only when both the catalog and number cells are
            ' filled.
            If Grid_Material.Col = iColArt And Not Grid_Material.GetData(e.Row, "Katalog") Is Nothing And Not Grid_Material.GetData(e.Row, "ArtNr") Is Nothing Then
                Dim strArtNr As String = Grid_Material.GetData(e.Row, "ArtNr").ToString
                Dim strKatalog As String = Grid_Material.GetData(e.Row, "Katalog").ToString
                ' A catalog starting with "_" marks a manual article, and its number is cleared.
                ' Master data is applied only when the lookup returns exactly the typed number;
                ' any other result leaves the position as it was.
                If strKatalog.StartsWith("_") = False And Not strArtNr = "" Then
                    'Erstmal auf mögliche Artikel-Änderung in der Zeile reagieren, dies überschreibt die folgenden manuellen Daten-Änderungen.
                    Dim myArtikel As bnMOBBasis.cls_Artikel = bnMOBBasis.clsFunctions.getArtikel(strArtNr, strKatalog)
                    If Not myArtikel Is Nothing Then
                        If myArtikel.Artikelnummer = strArtNr Then
                            updPos.upd_Artikel(myArtikel, objSettings.ALVEDORUserID)
                        Else
                            'Ungültige Artikelnummer => Fliegt nicht
                        End If
                    End If
                Else
                    updPos.ArtNr = ""
                End If
            End If

            Dim dMenge As Double = 0
            Dim dBM_Menge As Double = 0
            Dim sEH As String = ""
            Dim sKatalog As String = ""
            Dim sArtNr As String = ""
            Dim strKurztext As String = ""
            Dim iKA As Integer = 90

            ' 1) Übernehme Wert aus Zelle in Objekt
            dMenge = CDbl(Grid_Material.GetData(e.Row, iColBedarf))
            If dMenge = Nothing Then
                dMenge = 0
            End If
            sEH = CStr(Grid_Material.GetData(e.Row, iColEH))
            If sEH = Nothing Then
                sEH = ""
            End If
            sKatalog = CStr(Grid_Material.GetData(e.Row, iColKatalog))
            If sKatalog Is Nothing Then
                sKatalog = ""
            End If
            sArtNr = CStr(Grid_Material.GetData(e.Row, iColArt))
            If sArtNr Is Nothing Then
                sArtNr = ""
            End If
            ' An empty cost-type cell converts to 0.
            iKA = CInt(Grid_Material.GetData(e.Row, iColKA))

            strKurztext = CStr(Grid_Material.GetData(e.Row, iColKurztext))
            If strKurztext Is Nothing Then
                strKurztext = ""
            End If
            ' Grid_Material.Col, the current cursor column, decides which single field is taken
            ' over; the other values read above are not applied.
            If Grid_Material.Col = iColBedarf Then
                updPos.upd_PosBedarf(CDec(dMenge), objSettings.ALVEDORUserID)
            ElseIf Grid_Material.Col = iColEH Then
                'EH
                updPos.EH = sEH
                ' Units are cut to four characters; for example, "Stück" becomes "Stüc".
                If updPos.EH.Length > 4 Then
                    updPos.EH = updPos.EH.Substring(0, 4)
                End If
            ElseIf Grid_Material.Col = iColKatalog Then
                'Artikel
                If sKatalog.StartsWith("_") = False And Not sKatalog = "" Then
                    updPos.upd_PosArtNr(sKatalog, sArtNr, objSettings.ALVEDORUserID)
                Else
                    If sKatalog = "_man" Then
                        updPos.upd_PosArtNr("", "", objSettings.ALVEDORUserID)
                    End If
                End If
            ElseIf Grid_Material.Col = iColKA Then
                updPos.KA = iKA
            ElseIf Grid_Material.Col = iColKurztext Then
                updPos.Kurztext = strKurztext
                ' The 80-character cap matches the limit enforced while typing.
                If updPos.Kurztext.Length > 80 Then updPos.Kurztext = updPos.Kurztext.Substring(0, 80)
            End If

            Verarbeitung_UpdateRow(e.Row, updPos)

        End If
    End Sub
    Private Sub Grid_Material_SelChange(sender As Object, e As System.EventArgs) Handles Grid_Material.SelChange
    End Sub
#End Region

End Class
