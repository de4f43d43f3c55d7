' Drives three areas of the order-processing form: a Sonstiges panel that shows one child view at
' a time (attachments, process browser, pin board), a report tab whose four text boxes map to text
' positions numbered 01 to 04, and an Aufmass panel that switches between capture, table and
' import controls. Each Sonstiges click handler clears the panel, disposes the other views and
' creates its own view. It then initialises that view with the shared settings, connector and
' current order, and colours its own button Moccasin. Report texts are read from positions loaded
' from the database; the four positions are created first if none exist. They are written back
' when a box is left or when the tab's visibility changes after initialisation. The Aufmass
' controls are built on first use and then reused, and the button of the view being shown is
' disabled while the others are enabled.
Imports ALVEDOR.MOB.melriTix
Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Passed to the process browser's Init as its fourth argument; this file only reads it.
    ''' </summary>
    Private bWWv2Aktiv As Boolean

    ''' <summary>
    ''' The capture, table and import controls are created on the first click of their button and
    ''' kept afterwards, so what was entered in one survives a switch to another; only the children
    ''' of Panel_Aufmass change.
    ''' </summary>
    Private myCtrlAufmassErfassung As ctrlAufmassErfassung
    Private myCtrlAufmassTabelle As ctrlAufmassTabelle
    Private myCtrlAufmassImport As ctrlAufmassImport
    ''' <summary>
    ''' Only checked for visibility in aktualisiereAufmassTab; nothing in this file creates it.
    ''' </summary>
    Private myCtrlAufmassEinstellungen As ctrlAufmassEinstellungen
    ''' <summary>
    ''' Views hosted in Panel_Sonstiges. Each click handler disposes the views it does not show and
    ''' sets them to Nothing, so a later IsNot Nothing check does not reach a disposed control.
    ''' </summary>
    Private myAuftragAusgefuehrteArbeiten As ctrlAuftragAusgefuehrteArbeiten
    Private myAuftragNotepad As bnMOBNotepad.ctrlNotepad
    Private myAuftragAttachments As bnMOBAttachments.ctrlAttachments
    Private myAuftragVorgangsbrowser As bnMOBBrowser.ctrlVorgangsBrowser
    Private myAuftragPinnwand As ctrl_Pinnwand

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can bind to these buttons.
    ''' </summary>
    Friend WithEvents but_Sonstiges_Vorgangsinfo As bnMOBButtons.bnMOBButton
    Friend WithEvents Panel_Aufmass As Panel
    Friend WithEvents but_Aufmass_ErfassungTabelle As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Aufmass_ErfassungTablet As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Aufmass_Einstellungen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Sonstiges_Pinnwand As bnMOBButtons.bnMOBButton

    ''' <summary>
    ''' Shows the attachments view for the current order in Panel_Sonstiges.
    ''' </summary>
    Private Sub but_Sonstiges_Anhänge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Sonstiges_Anhänge.Click
        ' The panel is emptied before any view is disposed; the new view is added only after all
        ' the others are released.
        Panel_Sonstiges.Controls.Clear()
        If Me.myAuftragAusgefuehrteArbeiten IsNot Nothing Then
            Me.myAuftragAusgefuehrteArbeiten.Dispose()
            Me.myAuftragAusgefuehrteArbeiten = Nothing
        End If
        If Me.myAuftragImageGallery IsNot Nothing Then
            Me.myAuftragImageGallery.Dispose()
            Me.myAuftragImageGallery = Nothing
        End If
        If Me.myAuftragNotepad IsNot Nothing Then
            ' Notepad and browser get DisposeItems before Dispose, so their items are released
            ' before the control itself.
            Me.myAuftragNotepad.DisposeItems()
            Me.myAuftragNotepad.Dispose()
            Me.myAuftragNotepad = Nothing
        End If
        If Me.myAuftragAttachments IsNot Nothing Then
            Me.myAuftragAttachments.Dispose()
            Me.myAuftragAttachments = Nothing
        End If
        ' A new attachments control is built on every click, even when attachments are already
        ' showing, so Init always loads fresh data for the current order.
        Me.myAuftragAttachments = New bnMOBAttachments.ctrlAttachments
        If Me.myAuftragVorgangsbrowser IsNot Nothing Then
            Me.myAuftragVorgangsbrowser.DisposeItems()
            Me.myAuftragVorgangsbrowser.Dispose()
            Me.myAuftragVorgangsbrowser = Nothing
        End If
        ' Single-line If: both statements after Then, the Dispose and the reset to Nothing, run
        ' only when a pin board exists.
        If Not Me.myAuftragPinnwand Is Nothing Then Me.myAuftragPinnwand.Dispose() : Me.myAuftragPinnwand = Nothing

        Panel_Sonstiges.Controls.Add(Me.myAuftragAttachments)
        ' Dock is set after Add so the view fills Panel_Sonstiges.
        Me.myAuftragAttachments.Dock = DockStyle.Fill
        ' Attachments receive iHistoryDaten as the fourth Init argument, whereas the process
        ' browser gets bWWv2Aktiv in that place.
        Me.myAuftragAttachments.Init(Me.objSettings, Me.objConnector, Me.myAuftrag, Me.iHistoryDaten)

        ' Highlight pattern: Nothing resets the colour to the default style and Moccasin marks the
        ' button whose view is showing. Both the normal and the selected style are set so the
        ' marking holds while the button has focus.
        Me.but_Sonstiges_Arbeiten.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Arbeiten.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_ImageGallery.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_ImageGallery.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Notepad.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Notepad.StateStyles.SelectedFormatStyle.BackColor = Nothing

        Me.but_Sonstiges_Anhänge.StateStyles.FormatStyle.BackColor = Color.Moccasin
        Me.but_Sonstiges_Anhänge.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin
        Me.but_Sonstiges_Vorgangsinfo.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Vorgangsinfo.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Pinnwand.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Pinnwand.StateStyles.SelectedFormatStyle.BackColor = Nothing
    End Sub

    ''' <summary>
    ''' Shows the process browser for the current order, following the same clear, dispose, create,
    ''' Init and highlight sequence as the attachments handler.
    ''' </summary>
    Private Sub but_Sonstiges_Vorgangsinfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Sonstiges_Vorgangsinfo.Click
        Panel_Sonstiges.Controls.Clear()
        If Me.myAuftragAusgefuehrteArbeiten IsNot Nothing Then
            Me.myAuftragAusgefuehrteArbeiten.Dispose()
            Me.myAuftragAusgefuehrteArbeiten = Nothing
        End If
        If Me.myAuftragImageGallery IsNot Nothing Then
            Me.myAuftragImageGallery.Dispose()
            Me.myAuftragImageGallery = Nothing
        End If
        If Me.myAuftragNotepad IsNot Nothing Then
            Me.myAuftragNotepad.DisposeItems()
            Me.myAuftragNotepad.Dispose()
            Me.myAuftragNotepad = Nothing
        End If
        If Me.myAuftragAttachments IsNot Nothing Then
            Me.myAuftragAttachments.Dispose()
            Me.myAuftragAttachments = Nothing
        End If
        Me.myAuftragVorgangsbrowser = New bnMOBBrowser.ctrlVorgangsBrowser
        If Not Me.myAuftragPinnwand Is Nothing Then Me.myAuftragPinnwand.Dispose() : Me.myAuftragPinnwand = Nothing

        Panel_Sonstiges.Controls.Add(Me.myAuftragVorgangsbrowser)
        Me.myAuftragVorgangsbrowser.Dock = DockStyle.Fill
        ' The browser's Init takes bWWv2Aktiv instead of the history data.
        Me.myAuftragVorgangsbrowser.Init(Me.objSettings, Me.objConnector, Me.myAuftrag, Me.bWWv2Aktiv)

        Me.but_Sonstiges_Arbeiten.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Arbeiten.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_ImageGallery.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_ImageGallery.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Notepad.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Notepad.StateStyles.SelectedFormatStyle.BackColor = Nothing

        Me.but_Sonstiges_Anhänge.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Anhänge.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Vorgangsinfo.StateStyles.FormatStyle.BackColor = Color.Moccasin
        Me.but_Sonstiges_Vorgangsinfo.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin
        Me.but_Sonstiges_Pinnwand.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Pinnwand.StateStyles.SelectedFormatStyle.BackColor = Nothing
    End Sub

    ''' <summary>
    ''' Shows the pin board, binds it to the record matching the order's VorgangsArt, then loads its
    ''' header online.
    ''' </summary>
    Private Sub but_Sonstiges_Pinnwand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Sonstiges_Pinnwand.Click
        Panel_Sonstiges.Controls.Clear()
        If Me.myAuftragAusgefuehrteArbeiten IsNot Nothing Then
            Me.myAuftragAusgefuehrteArbeiten.Dispose()
            Me.myAuftragAusgefuehrteArbeiten = Nothing
        End If
        If Me.myAuftragImageGallery IsNot Nothing Then
            Me.myAuftragImageGallery.Dispose()
            Me.myAuftragImageGallery = Nothing
        End If
        If Me.myAuftragNotepad IsNot Nothing Then
            Me.myAuftragNotepad.DisposeItems()
            Me.myAuftragNotepad.Dispose()
            Me.myAuftragNotepad = Nothing
        End If
        If Me.myAuftragAttachments IsNot Nothing Then
            Me.myAuftragAttachments.Dispose()
            Me.myAuftragAttachments = Nothing
        End If
        If Me.myAuftragVorgangsbrowser IsNot Nothing Then
            Me.myAuftragVorgangsbrowser.DisposeItems()
            Me.myAuftragVorgangsbrowser.Dispose()
            Me.myAuftragVorgangsbrowser = Nothing
        End If
        ' A new pin board is built on every click, so the record binding below always reflects the
        ' current order.
        Me.myAuftragPinnwand = New ctrl_Pinnwand

        Panel_Sonstiges.Controls.Add(Me.myAuftragPinnwand)
        Me.myAuftragPinnwand.Dock = DockStyle.Fill
        ' Unlike the other views, the pin board receives the form itself as the third argument.
        Me.myAuftragPinnwand.InitConnector(Me.objSettings, Me.objConnector, Me)
        ' VorgangsArt picks the record the board is bound to: 0 with RegieZuProjekt set binds to
        ' that project, 0 without it binds to a Regie order under the order's own VorgangsNr, 1
        ' binds to a project with VorgangsNr, and 2 to a maintenance plant with WAnlagenNr. Any
        ' other value skips every InitVorgang call. Example: VorgangsArt 0 and RegieZuProjekt
        ' "P100" builds a cls_Projekt with ProjNr "P100".
        Select Case Me.myAuftrag.VorgangsArt
            Case 0
                If Me.myAuftrag.RegieZuProjekt <> "" Then
                    Dim objProjekt As New cls_Projekt
                    objProjekt.ProjNr = Me.myAuftrag.RegieZuProjekt
                    objProjekt.ProjAdr = Me.myAuftrag.AdrNrGes
                    objProjekt.ProjBezeichnung = Me.myAuftrag.Betreff
                    Me.myAuftragPinnwand.InitVorgangProjekt(objProjekt)
                Else
                    Dim objRegie As New cls_Regieauftrag
                    objRegie.ProjNr = Me.myAuftrag.VorgangsNr
                    objRegie.ProjAdr = Me.myAuftrag.AdrNrGes
                    objRegie.ProjBezeichnung = Me.myAuftrag.Betreff
                    Me.myAuftragPinnwand.InitVorgangRegie(objRegie)
                End If
            Case 1
                Dim objProjekt As New cls_Projekt
                objProjekt.ProjNr = Me.myAuftrag.VorgangsNr
                objProjekt.ProjAdr = Me.myAuftrag.AdrNrGes
                objProjekt.ProjBezeichnung = Me.myAuftrag.Betreff
                Me.myAuftragPinnwand.InitVorgangProjekt(objProjekt)
            Case 2
                Dim objWartung As New cls_Wartungsanlage
                objWartung.AnlagenNr = Me.myAuftrag.WAnlagenNr
                objWartung.AnlagenAdr = Me.myAuftrag.AdrNrGes
                objWartung.Bezeichnung = Me.myAuftrag.Betreff
                Me.myAuftragPinnwand.InitVorgangWAnlage(objWartung)
        End Select
        ' Cursor and status text are set first, and DoEvents lets the form repaint before the
        ' online refresh blocks the UI thread; afterwards both are reset and repainted again.
        Me.Cursor = Cursors.WaitCursor
        Me.bnStatusProgressText = "Pinnwand online"
        Me.bnStatusProgress = enuStatusProgress.Current
        Application.DoEvents()
        Me.myAuftragPinnwand.aktualisiereBuboKopfOnline()
        Me.Cursor = Cursors.Arrow
        Me.bnStatusProgress = enuStatusProgress.Void
        Application.DoEvents()

        Me.but_Sonstiges_Arbeiten.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Arbeiten.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_ImageGallery.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_ImageGallery.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Notepad.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Notepad.StateStyles.SelectedFormatStyle.BackColor = Nothing

        Me.but_Sonstiges_Anhänge.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Anhänge.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Vorgangsinfo.StateStyles.FormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Vorgangsinfo.StateStyles.SelectedFormatStyle.BackColor = Nothing
        Me.but_Sonstiges_Pinnwand.StateStyles.FormatStyle.BackColor = Color.Moccasin
        Me.but_Sonstiges_Pinnwand.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin
    End Sub


    ''' <summary>
    ''' Fills the four report text boxes from positions 01 to 04 after reloading the positions from
    ''' the database; positions with other numbers are ignored.
    ''' </summary>
    Private Sub aktualisiereBerichtTab()
        Me.AktualisiereMaterialposFromDB()
        ' When no positions exist, the four default text positions are created;
        ' BerichtPositionenErstellen reloads from the database itself, so the loop below already
        ' sees them.
        If Me.myPositionen.oPositionen.Count = 0 Then
            Me.BerichtPositionenErstellen()
        End If

        If Me.myPositionen IsNot Nothing Then
            If Me.myPositionen.oPositionen.Count > 0 Then
                For Each oPos As cls_Position In Me.myPositionen.oPositionen
                    Select Case oPos.PosNr
                        Case "01"
                            Me.tb_Bericht_Wetter.Text = oPos.PosLText
                        Case "02"
                            Me.tb_Bericht_Temperatur.Text = oPos.PosLText
                        Case "03"
                            Me.tb_Bericht_Anordnungen.Text = oPos.PosLText
                        Case "04"
                            Me.tb_Bericht_Regiearbeiten.Text = oPos.PosLText
                    End Select
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the four report text positions 01 to 04 with identical defaults and their own
    ''' captions, inserts them, then reloads so myPositionen holds them.
    ''' </summary>
    Private Sub BerichtPositionenErstellen()
        Dim oPosWetter As cls_Position
        Dim oPosTemperatur As cls_Position
        Dim oPosAnordnungen As cls_Position
        Dim oPosRegie As cls_Position

        ' Shared defaults for every report position: text type, PosArtNr "T", quantity 0, empty
        ' title, and the order number as project. The current user and the current time are
        ' recorded as creator.
        oPosWetter = New cls_Position(cls_Position.enPosArt.Text)
        oPosWetter.PosSaKZ = "P"
        oPosWetter.PosSaSZ = "N"
        ' PosKey is derived from the order number together with the position number, which gives
        ' each of the four positions its own key.
        oPosWetter.PosKey = clsFunctions.getPosKey(Me.myAuftrag.Montageauftragsnummer, "01")
        oPosWetter.PosProj = Me.myAuftrag.Montageauftragsnummer
        oPosWetter.PosTitel = ""
        oPosWetter.PosNr = "01"
        oPosWetter.PosMenge = 0
        oPosWetter.PosArtNr = "T"
        oPosWetter.PosText1 = "Wetter:"
        oPosWetter.PosVonErfas = Me.objSettings.ALVEDORUserID
        ' CheckDate and PosDatErfas read Date.Now separately, so they can differ by a few ticks.
        oPosWetter.CheckDate = Date.Now
        oPosWetter.PosDatErfas = Date.Now

        oPosTemperatur = New cls_Position(cls_Position.enPosArt.Text)
        oPosTemperatur.PosSaKZ = "P"
        oPosTemperatur.PosSaSZ = "N"
        oPosTemperatur.PosKey = clsFunctions.getPosKey(Me.myAuftrag.Montageauftragsnummer, "02")
        oPosTemperatur.PosProj = Me.myAuftrag.Montageauftragsnummer
        oPosTemperatur.PosTitel = ""
        oPosTemperatur.PosNr = "02"
        oPosTemperatur.PosMenge = 0
        oPosTemperatur.PosArtNr = "T"
        oPosTemperatur.PosText1 = "Temperatur:"
        oPosTemperatur.PosVonErfas = Me.objSettings.ALVEDORUserID
        oPosTemperatur.CheckDate = Date.Now
        oPosTemperatur.PosDatErfas = Date.Now

        oPosAnordnungen = New cls_Position(cls_Position.enPosArt.Text)
        oPosAnordnungen.PosSaKZ = "P"
        oPosAnordnungen.PosSaSZ = "N"
        oPosAnordnungen.PosKey = clsFunctions.getPosKey(Me.myAuftrag.Montageauftragsnummer, "03")
        oPosAnordnungen.PosProj = Me.myAuftrag.Montageauftragsnummer
        oPosAnordnungen.PosTitel = ""
        oPosAnordnungen.PosNr = "03"
        oPosAnordnungen.PosMenge = 0
        oPosAnordnungen.PosArtNr = "T"
        ' This caption is split across PosText1 and PosText2, while the other three use PosText1
        ' alone.
        oPosAnordnungen.PosText1 = "Besondere Anordnungen"
        oPosAnordnungen.PosText2 = "der Fachbauleitung:"
        oPosAnordnungen.PosVonErfas = Me.objSettings.ALVEDORUserID
        oPosAnordnungen.CheckDate = Date.Now
        oPosAnordnungen.PosDatErfas = Date.Now

        oPosRegie = New cls_Position(cls_Position.enPosArt.Text)
        oPosRegie.PosSaKZ = "P"
        oPosRegie.PosSaSZ = "N"
        oPosRegie.PosKey = clsFunctions.getPosKey(Me.myAuftrag.Montageauftragsnummer, "04")
        oPosRegie.PosProj = Me.myAuftrag.Montageauftragsnummer
        oPosRegie.PosTitel = ""
        oPosRegie.PosNr = "04"
        oPosRegie.PosArtNr = "T"
        oPosRegie.PosMenge = 0
        oPosRegie.PosText1 = "Regiearbeiten:"
        oPosRegie.PosVonErfas = Me.objSettings.ALVEDORUserID
        oPosRegie.CheckDate = Date.Now
        oPosRegie.PosDatErfas = Date.Now

        ' Inserted in order 01 to 04, each with the order type and the history data.
        Call clsFunctions.insertAuftragPosition(oPosWetter, myAuftrag.MontageauftragsART, iHistoryDaten)
        Call clsFunctions.insertAuftragPosition(oPosTemperatur, myAuftrag.MontageauftragsART, iHistoryDaten)
        Call clsFunctions.insertAuftragPosition(oPosAnordnungen, myAuftrag.MontageauftragsART, iHistoryDaten)
        Call clsFunctions.insertAuftragPosition(oPosRegie, myAuftrag.MontageauftragsART, iHistoryDaten)

        ' Reloading here lets aktualisiereBerichtTab read the new positions without loading them
        ' again.
        Me.AktualisiereMaterialposFromDB()
    End Sub

    ''' <summary>
    ''' Copies the four text boxes into their positions and saves them; does nothing unless the
    ''' order exists and its MontageauftragsART is 3.
    ''' </summary>
    Private Sub BerichtPositionenUpdaten()

        If Me.myAuftrag IsNot Nothing Then
            If Me.myAuftrag.MontageauftragsART = 3 Then

                If Me.myPositionen IsNot Nothing Then
                    If Me.myPositionen.oPositionen.Count > 0 Then
                        For Each oPos As cls_Position In Me.myPositionen.oPositionen
                            Select Case oPos.PosNr
                                Case "01"
                                    oPos.PosLText = Me.tb_Bericht_Wetter.Text
                                Case "02"
                                    oPos.PosLText = Me.tb_Bericht_Temperatur.Text
                                Case "03"
                                    oPos.PosLText = Me.tb_Bericht_Anordnungen.Text
                                Case "04"
                                    oPos.PosLText = Me.tb_Bericht_Regiearbeiten.Text
                            End Select

                            ' The update call sits outside the Select Case, so every position in
                            ' the list is written back, including ones whose PosNr is not 01 to 04
                            ' or whose text did not change.
                            clsFunctions.updateAuftragPosition(oPos, myAuftrag.MontageauftragsART, iHistoryDaten)
                        Next
                    End If
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Leaving any one of the four boxes saves all of the report positions, not only the one
    ''' edited.
    ''' </summary>
    Private Sub tb_Bericht_x_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_Bericht_Temperatur.Leave, tb_Bericht_Wetter.Leave, tb_Bericht_Anordnungen.Leave, tb_Bericht_Regiearbeiten.Leave
        Call Me.BerichtPositionenUpdaten()
    End Sub

    ''' <summary>
    ''' VisibleChanged fires both when the tab is shown and when it is hidden. Saving waits for
    ''' bTabBerichtInitialisiert; otherwise boxes not yet filled from the positions would be written
    ''' to them.
    ''' </summary>
    Private Sub UiTabPage7_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiTabPage7.VisibleChanged
        If Me.bTabBerichtInitialisiert Then
            Call Me.BerichtPositionenUpdaten()
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick an order restricted to the current VorgangsArt and VorgangsNr, and
    ''' appends a reference line for it to the Regiearbeiten box.
    ''' </summary>
    Private Sub but_Bericht_RegiearbeitenImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Bericht_RegiearbeitenImport.Click
        Using frmRegieAuswahl As New frmAuftragsauswahl(Me.objSettings, Me.objConnector, -1, "")
            frmRegieAuswahl.SetVorgangsEinschränkung(Me.myAuftrag.VorgangsArt, Me.myAuftrag.VorgangsNr)
            frmRegieAuswahl.ShowDialog()
            If frmRegieAuswahl.myAuftragWurdeÜbernommen Then
                If frmRegieAuswahl.myObjAuftrag IsNot Nothing Then
                    Dim sText As String
                    ' The line holds the chosen order's number and its creation date formatted
                    ' dd.MM.yyyy, and ends with a line break so repeated imports start on new
                    ' lines.
                    sText = "- Regiebericht Nr. " & frmRegieAuswahl.myObjAuftrag.Montageauftragsnummer & " vom " & frmRegieAuswahl.myObjAuftrag.CreateDate.ToString("dd.MM.yyyy") & vbNewLine

                    ' The text is appended, so earlier entries stay. Setting Text does not raise
                    ' Leave, so the line reaches the position only when the box is left or the
                    ' tab's visibility changes.
                    Me.tb_Bericht_Regiearbeiten.Text &= sText
                End If
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Refreshes only the Aufmass controls that exist and are currently visible; hidden ones are
    ''' refreshed when their button brings them back.
    ''' </summary>
    Private Sub aktualisiereAufmassTab()

        If Not Me.myCtrlAufmassErfassung Is Nothing Then
            If Me.myCtrlAufmassErfassung.Visible Then
                Me.myCtrlAufmassErfassung.InitAufmassAktualisiereAnzeige()
            End If
        End If

        If Not Me.myCtrlAufmassTabelle Is Nothing Then
            If Me.myCtrlAufmassTabelle.Visible Then
                Me.myCtrlAufmassTabelle.InitAufmassAktualisiereAnzeige()
            End If
        End If

        If Not Me.myCtrlAufmassEinstellungen Is Nothing Then
            If Me.myCtrlAufmassEinstellungen.Visible Then

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the tablet capture view. On the first click it sets up the connector, then the order
    ''' and history data, then the display, in that order; later clicks only refresh its rows.
    ''' </summary>
    Private Sub but_Aufmass_ErfassungTablet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Aufmass_ErfassungTablet.Click
        If Me.myCtrlAufmassErfassung Is Nothing Then
            Me.myCtrlAufmassErfassung = New ctrlAufmassErfassung
            Me.myCtrlAufmassErfassung.InitConnector(Me.objSettings, Me.objConnector)
            Me.myCtrlAufmassErfassung.InitAufmass(Me.myAuftrag, Me.iHistoryDaten)
            Me.myCtrlAufmassErfassung.InitAufmassAktualisiereAnzeige()
            Me.Panel_Aufmass.Controls.Clear()
            Me.Panel_Aufmass.Controls.Add(Me.myCtrlAufmassErfassung)
            Me.myCtrlAufmassErfassung.Dock = DockStyle.Fill
            ' The control's visibility hook is called directly with True; the table and import
            ' handlers call it with False before replacing it.
            Me.myCtrlAufmassErfassung.ctrlAufmassErfassung_VisibleChanged(True)

            ' LayoutLoad runs after the control is docked in the panel.
            Me.myCtrlAufmassErfassung.LayoutLoad()
        Else
            Me.myCtrlAufmassErfassung.AktualisiereAnzeige_Aufmasszeilen(Nothing)
            Me.Panel_Aufmass.Controls.Clear()
            Me.Panel_Aufmass.Controls.Add(Me.myCtrlAufmassErfassung)
            Me.myCtrlAufmassErfassung.Dock = DockStyle.Fill
            Me.myCtrlAufmassErfassung.ctrlAufmassErfassung_VisibleChanged(True)

            Me.myCtrlAufmassErfassung.LayoutLoad()
        End If
        ' The active view's button is disabled and drawn in Office2007 style, and all other
        ' buttons are enabled in VS2005 style. Together these show which Aufmass view is open and
        ' stop the same view from being reopened.
        Me.but_Aufmass_ErfassungTablet.Enabled = False
        Me.but_Aufmass_ErfassungTablet.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.but_Aufmass_ErfassungTabelle.Enabled = True
        Me.but_Aufmass_ErfassungTabelle.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_CSVImport.Enabled = True
        Me.but_Aufmass_CSVImport.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_Raumuebersicht.Enabled = True
        Me.but_Aufmass_Raumuebersicht.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_Einstellungen.Enabled = True
        Me.but_Aufmass_Einstellungen.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
    End Sub

    Private Sub but_Aufmass_ErfassungTabelle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Aufmass_ErfassungTabelle.Click
        ' The capture control is told it is being hidden, but only if it is showing, before the
        ' panel content is replaced.
        If Me.myCtrlAufmassErfassung IsNot Nothing Then
            If Me.myCtrlAufmassErfassung.Visible Then
                Me.myCtrlAufmassErfassung.ctrlAufmassErfassung_VisibleChanged(False)
            End If
        End If
        If Me.myCtrlAufmassTabelle Is Nothing Then
            Me.myCtrlAufmassTabelle = New ctrlAufmassTabelle
            Me.myCtrlAufmassTabelle.InitConnector(Me.objSettings, Me.objConnector)
            Me.myCtrlAufmassTabelle.InitAufmass(Me.myAuftrag, Me.iHistoryDaten)
            Me.myCtrlAufmassTabelle.InitAufmassAktualisiereAnzeige()
            Me.Panel_Aufmass.Controls.Clear()
            Me.Panel_Aufmass.Controls.Add(Me.myCtrlAufmassTabelle)
            Me.myCtrlAufmassTabelle.Dock = DockStyle.Fill
        Else

            ' Unlike the import view, the table view refreshes its display every time it is shown
            ' again, so rows entered in the capture view appear.
            Me.myCtrlAufmassTabelle.InitAufmassAktualisiereAnzeige()

            Me.Panel_Aufmass.Controls.Clear()
            Me.Panel_Aufmass.Controls.Add(Me.myCtrlAufmassTabelle)
            Me.myCtrlAufmassTabelle.Dock = DockStyle.Fill
        End If
        Me.but_Aufmass_ErfassungTablet.Enabled = True
        Me.but_Aufmass_ErfassungTablet.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_ErfassungTabelle.Enabled = False
        Me.but_Aufmass_ErfassungTabelle.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.but_Aufmass_CSVImport.Enabled = True
        Me.but_Aufmass_CSVImport.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_Raumuebersicht.Enabled = True
        Me.but_Aufmass_Raumuebersicht.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_Einstellungen.Enabled = True
        Me.but_Aufmass_Einstellungen.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
    End Sub

    ''' <summary>
    ''' Shows the CSV import view.
    ''' </summary>
    Private Sub but_Aufmass_CSVImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Aufmass_CSVImport.Click
        If Me.myCtrlAufmassErfassung IsNot Nothing Then
            If Me.myCtrlAufmassErfassung.Visible Then
                Me.myCtrlAufmassErfassung.ctrlAufmassErfassung_VisibleChanged(False)
            End If
        End If
        ' The import control is built and initialised only once; later clicks just place it in the
        ' panel again, without any refresh.
        If Me.myCtrlAufmassImport Is Nothing Then
            Me.myCtrlAufmassImport = New ctrlAufmassImport
            Me.myCtrlAufmassImport.InitConnector(Me.objSettings, Me.objConnector)
            Me.myCtrlAufmassImport.InitAufmass(Me.myAuftrag, Me.iHistoryDaten)

            Me.Panel_Aufmass.Controls.Clear()
            Me.Panel_Aufmass.Controls.Add(Me.myCtrlAufmassImport)
            Me.myCtrlAufmassImport.Dock = DockStyle.Fill
        Else

            Me.Panel_Aufmass.Controls.Clear()
            Me.Panel_Aufmass.Controls.Add(Me.myCtrlAufmassImport)
            Me.myCtrlAufmassImport.Dock = DockStyle.Fill
        End If
        Me.but_Aufmass_ErfassungTablet.Enabled = True
        Me.but_Aufmass_ErfassungTablet.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_ErfassungTabelle.Enabled = True
        Me.but_Aufmass_ErfassungTabelle.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_CSVImport.Enabled = False
        Me.but_Aufmass_CSVImport.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.but_Aufmass_Raumuebersicht.Enabled = True
        Me.but_Aufmass_Raumuebersicht.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        Me.but_Aufmass_Einstellungen.Enabled = True
        Me.but_Aufmass_Einstellungen.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
    End Sub

End Class
