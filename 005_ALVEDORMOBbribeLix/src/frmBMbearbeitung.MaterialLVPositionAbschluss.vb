' Handles the material grid, the LV-position link labels and the completion step of the
' frmBMbearbeitung form. Grid_Material_AfterSelChange remembers the selected row in
' iProjektLVPosAuswahlRowSel and switches the Zuordnen/Leeren links, and the toolbar and link
' handlers call it again with Nothing arguments after they change the grid. New positions come
' from the article selection, the LV-position dialog, the order-position dialog or a blank grid
' row. Deleting and clearing go through bnMOBBasis.clsFunctions and then reload the grid from the
' database. The completion button switches myBM.MOBStatus between 400 and 0, saves the report,
' reloads it and refreshes the summary and the edit lock.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBArtAuswahl
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bnMOBBrowser


Partial Public Class frmBMbearbeitung

    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Datenhaltung für Bedarfsmeldung & Positionen


    'LV-Positionen bearbeiten

#Region "Material"

#Region "Events"

    ''' <summary>
    ''' Neither argument is read, so the other handlers can call this directly with Nothing. Nothing
    ''' happens until GridComplete is set, and a RowSel of 0 or below leaves both the stored row and
    ''' the links as they were.
    ''' </summary>
    Private Sub Grid_Material_AfterSelChange(sender As Object, e As RangeEventArgs) Handles Grid_Material.AfterSelChange
        ' Aktion bei Materialpositionswechsel

        If GridComplete Then
            If Grid_Material.RowSel > 0 Then


                ' The row is stored so that llbl_LVPositionLeeren_LinkClicked works on this row
                ' even after the selection or focus has changed.
                iProjektLVPosAuswahlRowSel = Grid_Material.RowSel

                'LV Positions-Daten anzeigen
                If Not myBM Is Nothing Then
                    ' The links are only switched for VorgangsArt 1; for other kinds their
                    ' visibility stays as it was.
                    If myBM.VorgangsArt = 1 Then  ' Nur bei Projekten
                        ' A Nothing cell hides both links, an empty text shows only Zuordnen, and
                        ' any other text, for example "01.02", shows only Leeren.
                        If Grid_Material.GetData(Grid_Material.RowSel, "LVPos") Is Nothing Then
                            ' Keine LV-Position Spalte vorhanden
                            llbl_LVPositionZuordnen.Visible = False
                            llbl_LVPositionLeeren.Visible = False
                        Else
                            ' LV-Position Spalte vorhanden, prüfen ob LV-Position Text gefüllt ist und entsprechend Zuordnen/Leeren anzeigen
                            If Grid_Material.GetData(Grid_Material.RowSel, "LVPos").ToString = "" Then
                                llbl_LVPositionZuordnen.Visible = True
                                llbl_LVPositionLeeren.Visible = False
                            Else
                                llbl_LVPositionZuordnen.Visible = False
                                llbl_LVPositionLeeren.Visible = True
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub


#Region "Neues Material anlegen"

    'Tatsächlich ausgeführte Aktion bei Mausklick in den NEU-ToolBar Buttons MATERIAL
    Private Sub Cont_Neu_Mat_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Neu_Mat.CommandClick
        ' Neue Materialposition durch die verschiedenen Möglichkeiten anlegen

        Select Case e.Command.Key

            ' Material aus Katalog einfügen 
            Case "Neu_Mat_AusKatalog"
                ' The article selection object is created and initialised once with the shared
                ' settings and connector; later clicks bring the existing window to the front
                ' instead of opening a second one.
                If objArtAuswahl Is Nothing Then
                    objArtAuswahl = New bnMOBArtAuswahl.clsArtAuswahl
                    objArtAuswahl.init(objSettings, objConnector)

                    objArtAuswahl.showArtAuswahl()
                Else
                    objArtAuswahl.bringToFront()
                End If

                ' Material aus LV Position einfügen
            Case "Neu_Mat_AusLV"
                ' After the warning the handler ends; the dialog below is not opened.
                If myBM.VorgangsNr = "" Then
                    ' keine Projekt-Nr. und somit kein korrekter Projekt-Vorgang zugeordnet.
                    Dim s As String = "Die Bedarfsmeldung ist keinem korrekten Vorgang (Projektnummer = leer) zugeordnet."
                    MessageBox.Show(s, "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' The dialog is built once with the current VorgangsNr and then reused, so a
                ' reused instance keeps the project number and the AllowUnterpositionenAuswahl
                ' value it was created with.
                If myFrmProjektLVPositionsauswahl Is Nothing Then
                    myFrmProjektLVPositionsauswahl = New frmProjektLVPositionsauswahl(objSettings, objConnector, "", myBM.VorgangsNr)
                    myFrmProjektLVPositionsauswahl.AllowUnterpositionenAuswahl = True
                    myFrmProjektLVPositionsauswahl.ShowDialog()
                Else
                    myFrmProjektLVPositionsauswahl.ShowDialog()
                End If

                ' Material aus Auftrag einfügen 
            Case "Neu_Mat_AusAuftrag"

                Dim AuftragsNummer As String
                ' An empty result means the report has no assigned order, so Auftrag stays Nothing
                ' and no order is loaded.
                AuftragsNummer = bnMOBBasis.clsFunctions.getBedarfsmeldungZuordnungFuerBedarfsmeldung(myBM.Nummer)

                Dim Auftrag As bnMOBBasis.cls_Auftrag = Nothing

                If AuftragsNummer <> "" Then
                    Auftrag = bnMOBBasis.clsFunctions.getAuftrag(AuftragsNummer, 0, 0)
                End If

                ' Only the first opening sets the source order and calls initAnzeige: with the
                ' found order and its MontageauftragsART, or with Nothing and type 1. Later
                ' openings show the same instance with that first source.
                If myFrmKopieAusAuftrag Is Nothing Then
                    myFrmKopieAusAuftrag = New frmAuftragsPositionsauswahl(objSettings, objConnector)

                    If Not Auftrag Is Nothing Then
                        myFrmKopieAusAuftrag.setQuellMontageauftrag(Auftrag, "", Auftrag.MontageauftragsART, 0)
                    Else
                        myFrmKopieAusAuftrag.setQuellMontageauftrag(Nothing, "", 1, 0)
                    End If

                    myFrmKopieAusAuftrag.initAnzeige()
                    myFrmKopieAusAuftrag.ShowDialog()
                Else
                    myFrmKopieAusAuftrag.ShowDialog()
                End If

                ' Neue oder selbst hinzugefügte Position einfügen 
            Case "Neu_Mat_Manuell"

                '---Erzeuge neue leere Zeile (Material)
                Dim CGridRow As C1.Win.C1FlexGrid.Row = Grid_Material.Rows.Add()
                ' The index of the row just added ties the new, empty cls_BedarfsPosition to its
                ' grid row in Verarbeitung_NewRow.
                Dim NewRowPos As Integer = CGridRow.Index

                ' Neue BedarfsmeldungsPosition erstellen
                Dim neueBMP As New bnMOBBasis.cls_BedarfsPosition
                Verarbeitung_NewRow(NewRowPos, neueBMP)

                ' Edit Menge freischalten
                Dim Colindex As Integer
                Colindex = Grid_Material.Cols.IndexOf("Bedarf")
                Grid_Material.Select(CGridRow.Index, Colindex)
                ' StartEditing in the "Bedarf" column acts as if the key '1' had been typed, so
                ' the editor opens with 1 already entered as the quantity.
                Grid_Material.StartEditing(CGridRow.Index, Colindex, "1"c)

        End Select

    End Sub

    'Tatsächlich ausgeführte Aktion bei Mausklick in den BEARBEITEN-ToolBar Buttons
    Private Sub Cont_Bearb_Mat_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Bearb_Mat.CommandClick
        ' Materialaktion nach Toolbar-Button ausführen

        Select Case e.Command.Key
            Case "Bea_Mat_Löschen" ' Material_Löschen
                ' Deleting needs a selected data row. With no selection the handler does nothing;
                ' a row without an ID gets the hint message instead.
                If Grid_Material.RowSel > 0 Then
                    If Not Grid_Material.GetData(Grid_Material.RowSel, "ID") Is Nothing Then
                        Dim oBMP As bnMOBBasis.cls_BedarfsPosition

                        ' The position is read again from the database by the ID in the grid cell.
                        ' If it is not found, nothing is deleted and no message appears.
                        oBMP = bnMOBBasis.clsFunctions.getBedarfsPosition(CInt(Grid_Material.GetData(Grid_Material.RowSel, "ID")))

                        If Not oBMP Is Nothing Then
                            ' The grid row is removed and the grid reloaded only when the database
                            ' delete reports success; a failed delete leaves the grid unchanged.
                            If bnMOBBasis.clsFunctions.deleteBedarfsPosition(oBMP.ID) Then
                                'Material-Row löschen
                                Grid_Material.RemoveItem(Grid_Material.RowSel)
                                AktualisiereMaterialposFromDB()
                            End If
                        End If
                    Else
                        MessageBox.Show("Bitte markieren Sie eine Position um diese löschen zu können.", "Keine Position", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    End If
                End If
        End Select

        ' Runs after every toolbar key, so the LV links follow whatever row is selected once a row
        ' has been removed.
        Me.Grid_Material_AfterSelChange(Nothing, Nothing)

    End Sub

    'Tatsächlich ausgeführte Aktion bei Mausklick in den ONLINE-ToolBar Buttons
    Private Sub Cont_Online_Mat_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Online_Mat.CommandClick
        ' Materialaktion nach Toolbar-Button ausführen

        Select Case e.Command.Key
            Case "Onl_Mat_ZurBestellung"

                'Kontrollieren ob Row ausgewählt wurde
                If Grid_Material.RowSel > 0 Then

                    'Bestellnummer auslesen
                    If Not Grid_Material.GetData(Grid_Material.RowSel, "ID") Is Nothing Then
                        Dim oBMP As bnMOBBasis.cls_BedarfsPosition

                        'BM Position auslesen
                        oBMP = bnMOBBasis.clsFunctions.getBedarfsPosition(CInt(Grid_Material.GetData(Grid_Material.RowSel, "ID")))

                        If Not oBMP Is Nothing Then

                            ' "-" marks a position without an order number; it stays when
                            ' BestellKEY is empty.
                            Dim sBestellNr As String = "-"
                            If oBMP.BestellKEY <> "" Then
                                ' The order number is the text before the first space of
                                ' BestellKEY, e.g. "4711 03" gives "4711"; a key without a space
                                ' is taken whole.
                                sBestellNr = oBMP.BestellKEY
                                If sBestellNr.IndexOf(" ") >= 0 Then sBestellNr = sBestellNr.Substring(0, sBestellNr.IndexOf(" "))
                            End If

                            ' Only a real order number opens the order view; "-" leads to the
                            ' message that the position has not been ordered yet.
                            If sBestellNr <> "-" Then

                                'Bestellung anzeigen

                                Dim myBrowser As New clsBrowser

                                ' A new browser object is created for each click, opened with the
                                ' extracted number, and disposed and released right after the call
                                ' returns.
                                myBrowser.init(objSettings, objConnector)
                                myBrowser.openAndNavigateModal(clsBrowser.elogintarget.ALVEDORSearchBestellungOrderReadByOrderReadFilial, sBestellNr)

                                myBrowser.Dispose()
                                myBrowser = Nothing

                            Else
                                ' keine Bestellnr.
                                Dim s As String = "Die gewählte Position ist noch nicht in eine Bestellung übertragen."
                                MessageBox.Show(s, "Keine Best.-Nr.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                    Else
                        ' The hint appears when the selected row has no ID; with no selection at
                        ' all the handler does nothing.
                        Dim s As String = "Bitte markieren Sie eine geeignete Position um die Bestellinformationen anzeigen lassen zu können."
                        MessageBox.Show(s, "Keine Position", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    End If
                End If

        End Select

    End Sub

#End Region

#Region "LV-Position"

    ''' <summary>
    ''' Assigns an LV position to the selected material row through the shared LV-position dialog,
    ''' in single-take mode.
    ''' </summary>
    Private Sub llbl_LVPositionZuordnen_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_LVPositionZuordnen.LinkClicked
        ' Einzelne Positionen von Material_Grid LV-Position zuordnen
        If myBM.VorgangsNr = "" Then
            ' keine Projekt-Nr. und somit keine LV Positionsauswahl möglich.
            Dim s As String = "Die Bedarfsmeldung ist keinem korrekten Vorgang (Projektnummer = leer) zugeordnet."
            MessageBox.Show(s, "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The flag is True only while the modal dialog is open, so code that runs during
        ' ShowDialog can tell assigning to a row apart from adding new material.
        bProjektLVPosAuswahlZuordnungsmodus = True

        If myFrmProjektLVPositionsauswahl Is Nothing Then
            myFrmProjektLVPositionsauswahl = New frmProjektLVPositionsauswahl(objSettings, objConnector, "", myBM.VorgangsNr)
            myFrmProjektLVPositionsauswahl.AllowUnterpositionenAuswahl = True

            ' Einzelübernahme is set just for this showing and reset afterwards, so the same
            ' reused dialog opens in normal mode from the Neu_Mat_AusLV toolbar key.
            myFrmProjektLVPositionsauswahl.Einzelübernahme = True
            myFrmProjektLVPositionsauswahl.ShowDialog()
            myFrmProjektLVPositionsauswahl.Einzelübernahme = False
        Else
            myFrmProjektLVPositionsauswahl.Einzelübernahme = True
            myFrmProjektLVPositionsauswahl.ShowDialog()
            myFrmProjektLVPositionsauswahl.Einzelübernahme = False
        End If

        bProjektLVPosAuswahlZuordnungsmodus = False

        ' After the dialog closes, the links are refreshed for the current row, so an assigned row
        ' now shows Leeren.
        Me.Grid_Material_AfterSelChange(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Clears the LV position of the row last stored by the selection handler, not necessarily the
    ''' row that is selected now.
    ''' </summary>
    Private Sub llbl_LVPositionLeeren_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_LVPositionLeeren.LinkClicked
        ' Einzelne Positionen von Material_Grid LV-Position leeren
        If myBM.VorgangsNr = "" Then
            ' keine Projekt-Nr. und somit keine LV Positionsauswahl möglich.
            Dim s As String = "Die Bedarfsmeldung ist keinem korrekten Vorgang (Projektnummer = leer) zugeordnet."
            MessageBox.Show(s, "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If

        ' Any exception is reported and the grid is reloaded from the database, so a cell
        ' already emptied by SetData shows the stored value again.
        Try

            Dim BMPos As bnMOBBasis.cls_BedarfsPosition


            ' The position is read fresh from the database by the row's ID. Its LVPos and the grid
            ' cell are both emptied before Verarbeitung_UpdateRow stores the change.
            BMPos = bnMOBBasis.clsFunctions.getBedarfsPosition(CInt(Grid_Material.GetData(iProjektLVPosAuswahlRowSel, "ID")))
            BMPos.LVPos = ""
            Grid_Material.SetData(iProjektLVPosAuswahlRowSel, "LVPos", "", False)

            ' Datenbank updaten etc.
            Verarbeitung_UpdateRow(iProjektLVPosAuswahlRowSel, BMPos)

        Catch ex As Exception
            ' After the error message, both reload calls run, first from the database and then
            ' into the grid.
            MessageBox.Show("Die LV-Position konnte nicht geleert werden." & vbNewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            AktualisiereMaterialposFromDB()
            AktualisiereMaterialposGrid()
        End Try

        Me.Grid_Material_AfterSelChange(Nothing, Nothing)

    End Sub

#End Region

#End Region

#Region "Abschluss"

    ''' <summary>
    ''' One button does both jobs: a status other than 400 closes the report, and 400 reopens it.
    ''' Each way asks for confirmation first.
    ''' </summary>
    Private Sub but_Abschluss_Abschliessen_Click(sender As Object, e As EventArgs) Handles but_Abschluss_Abschliessen.Click
        ' Bedarfsmeldung als abgeschlossen kennzeichnen

        If Not myBM.MOBStatus = 400 Then ' Abschliessen

            ' Bedarfsmeldung als abgeschlossen kennzeichnen
            If MessageBox.Show("Durch das Abschliessen der Bedarfsmeldung wird die Meldung zur Bearbeitung gesperrt und für die Rückübertragung beim nächsten Versand markiert. Ein weiterbearbeiten der Bedarfsmeldung ist danach nicht mehr möglich." & vbNewLine & vbNewLine & "Wollen Sie die Bedarfsmeldung wirklich abschliessen ?", "Bedarfsmeldung abschliessen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then


                Dim bShowMessage As Boolean
                bShowMessage = True

                ' 400 marks the report as closed, which the confirmation text describes as locked
                ' and marked for transfer back. Status is set to 1 along with it.
                myBM.MOBStatus = 400
                myBM.Status = 1

                ' This text is written to the positions after saving: for a fixed date it is
                ' formatted as day.month.year hours:minutes in 24-hour time, for a hint it is the
                ' hint text, and without a need time it stays empty.
                Dim myBedarfszeitpunkt As String = ""
                If cb_Bedarfszeitpunkt.Checked = True Then
                    If rb_BedarfszeitpunktTermin.Checked Then
                        myBM.Bedarfszeitpunkt = cal_Bedarfszeitpunkt.Value
                        myBM.BedarfszeitpunktText = ""

                        myBedarfszeitpunkt = myBM.Bedarfszeitpunkt.ToString("dd.MM.yyyy HH:mm")
                    Else
                        ' The year-1900 value stands for "no date" whenever the hint text is used
                        ' or no need time is chosen.
                        myBM.Bedarfszeitpunkt = New DateTime(1900, 1, 1)
                        myBM.BedarfszeitpunktText = cb_BedarfszeitpunktHinweis.Text

                        myBedarfszeitpunkt = myBM.BedarfszeitpunktText
                    End If
                Else
                    myBM.Bedarfszeitpunkt = New DateTime(1900, 1, 1)
                    myBM.BedarfszeitpunktText = ""
                End If

                myBM.Direktlieferung = cb_Direktlieferung.Checked

                myBM.GeändertAm = Date.Now
                myBM.GeändertVon = objSettings.ALVEDORUserID

                ' The positions' time is updated and the report is reloaded only when saving the
                ' report succeeds; if saving fails, the form shows the old state, although myBM
                ' already holds the new values.
                If bnMOBBasis.clsFunctions.updateBedarfsMeldung(myBM) Then
                    bnMOBBasis.clsFunctions.updateBedarfsPositionenZeitpunkt(myBM.ID, myBedarfszeitpunkt)

                    ' The report is read back so that the refresh calls below show what was
                    ' stored, not the edited copy.
                    myBM = bnMOBBasis.clsFunctions.getBedarfsMeldung(myBM.ID)

                    ' Anzeige aktualisieren
                    AktualisiereAbschluss()
                    AktualisiereMaterialposFromDB()
                    AktualisiereAbschlussZusammenfassung()
                    AktualisiereAbschlussBearbeitungssperre()

                End If
            End If
        Else ' Abgeschlossenstatus aufheben

            If myBM.MOBStatus = 400 Then
                ' Abgeschlossen-Status aufheben
                If MessageBox.Show("Durch das Aufheben des Abgeschlossen-Status wird die Bedarfsmeldung zur Bearbeitung wieder freigegeben. Ebenso wird die Aufhebung protokolliert." & vbNewLine & vbNewLine & "Wollen Sie den Abgeschlossen-Status wirklich aufheben ?", "Abgeschlossen-Status aufheben ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                    Dim bShowMessage As Boolean
                    bShowMessage = True

                    ' Reopening only resets MOBStatus to 0. Status and the need time are left as
                    ' they are, and the edit lock is lifted by
                    ' AktualisiereAbschlussBearbeitungssperreAufheben.
                    myBM.MOBStatus = 0

                    myBM.GeändertAm = Date.Now
                    myBM.GeändertVon = objSettings.ALVEDORUserID

                    If bnMOBBasis.clsFunctions.updateBedarfsMeldung(myBM) Then

                        myBM = bnMOBBasis.clsFunctions.getBedarfsMeldung(myBM.ID)

                        ' Anzeige aktualisieren
                        AktualisiereAbschluss()
                        AktualisiereMaterialposFromDB()
                        AktualisiereAbschlussZusammenfassung()
                        AktualisiereAbschlussBearbeitungssperreAufheben()

                    End If

                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The Kopfdaten tab has no back button in this list, so stepping back starts from the
    ''' material, Sonstiges or Abschluss tab.
    ''' </summary>
    Private Sub but_navbutton_prev_Click(sender As Object, e As EventArgs) Handles but_materialverbrauch_prev.Click, but_sonstiges_prev.Click, but_abschluss_prev.Click
        ' Vorherigen Tab wählen
        UiTab1.SelectedIndex = UiTab1.SelectedIndex - 1
    End Sub

    ''' <summary>
    ''' The Abschluss tab has no next button in this list, so stepping forward ends on it.
    ''' </summary>
    Private Sub but_navbutton_next_Click(sender As Object, e As EventArgs) Handles but_Kopfdaten_next.Click, but_materialverbrauch_next.Click, but_sonstiges_next.Click
        ' Nächsten Tab wählen
        UiTab1.SelectedIndex = UiTab1.SelectedIndex + 1
    End Sub

#End Region

#Region "Supportroutinen"

    ''' <summary>
    ''' Pads with spaces until Length is reached. Linksbündig True appends them and False puts them
    ''' in front: "AB" with 5 gives "AB   " or "   AB". A string already at that length or longer is
    ''' returned as it is.
    ''' </summary>
    Private Function StringLeerAuffüllen(ByVal sString As String, ByVal Length As String, ByVal Linksbündig As Boolean) As String
        While sString.Length < Length
            If Linksbündig = True Then
                sString = sString & " "
            Else
                sString = " " & sString
            End If
        End While
        Return sString
    End Function


#End Region


#Region "Code for Visible Controls"

#End Region

End Class
