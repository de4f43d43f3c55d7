' Implements the display side of a form that shows one record loaded through
' clsFunctions.getBedarfsMeldung, together with its positions. The constructor stores the settings
' and connector, loads the record into myBM, fills the first tab and locks editing for a status of
' 400 or more. Each tab change refreshes only the page that was chosen. The material page reloads
' myBedarfsPositionen from the database and rebuilds Grid_Material from it, and the closing page
' reuses that same list for a text summary. The flags GridComplete and DetailsComplete are false
' while a refresh method is filling controls and true once it has finished.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsEnums
Imports ALVEDOR.MOB.melriTix.clsFunctions

Partial Public Class frmBMbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' The order here matters. InitializeComponent must run before any control is touched, and myBM
    ''' must be loaded before the command removal, the display fill and the status check, because
    ''' all three read it.
    ''' </summary>
    Sub New(ByVal myObjSettings As bnMOBBasis.clsSettings,
            ByVal myObjConnector As bnMOBBasis.clsConnector,
            ByVal iBMId As Integer, ByVal sParam1 As String,
            isMDIAufruf As Boolean)

        MyBase.New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        MDIAufruf = isMDIAufruf

        objSettings = myObjSettings
        objConnector = myObjConnector

        myBM = clsFunctions.getBedarfsMeldung(iBMId)
        Param1 = sParam1

        ' The "Neu_Mat_AusLV" command stays only when VorgangsArt is 1, which AktualisiereAnzeige
        ' labels "Proj.: ". Every other kind of record loses it.
        If myBM.VorgangsArt <> 1 Then Cont_Neu_Mat.Commands.Remove(Cont_Neu_Mat.Commands("Neu_Mat_AusLV"))

        UiTab1.SelectedIndex = 1

        AktualisiereAnzeige()

        ' A status of 400 or above disables the editing controls for the lifetime of the form.
        If myBM.MOBStatus >= 400 Then AktualisiereAbschlussBearbeitungssperre()

    End Sub

    Private Sub frmAuftragsbearbeitung_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The saved window layout is restored from the registry only when the form is not opened
        ' as an MDI child.
        If Not MDIAufruf Then
            clsRegistry.FormFromRegistry(Me, "bribeLix_frmBMbearbeitung3", True)
        End If

        'Katalogkürzel eines existenter Kataloge für Katalog-Dropdown
        Dim comboListString As String = "|_man|_txt|"
        For Each oKat As cls_Katalog In getKataloge()
            comboListString = comboListString & oKat.KatZ & "|"
        Next
        Grid_Material.Cols("Katalog").ComboList = comboListString

    End Sub

#Region "Interne Variablen"

    ''' <summary>
    ''' Set once in the constructor and read on Load to decide whether the registry layout is
    ''' applied.
    ''' </summary>
    Private MDIAufruf As Boolean = False

    Private GridComplete As Boolean = True
    Private DetailsComplete As Boolean = False

    Private b80ZeichenMax As Boolean = False
    Private PosNrAztMax As Integer = 0

#End Region

#Region "Auswahlmodi"

    Private bProjektLVPosAuswahlZuordnungsmodus As Boolean = False
    Private iProjektLVPosAuswahlRowSel As Integer = -1

#End Region

#Region "Reiter-Navigation und Status-Parameter"


    ''' <summary>
    ''' The page's Name, not its index, decides which icon is shown and which refresh runs. Pages
    ''' without a case only get the plain box icon.
    ''' </summary>
    Private Sub UiTab1_SelectedTabChanged(sender As Object, e As Janus.Windows.UI.Tab.TabEventArgs) Handles UiTab1.SelectedTabChanged

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Select Case UiTab1.SelectedTab.Name

            Case "UiTabPage1"

                pb_PanelTab.Image = My.Resources.box_view

                AktualisiereAnzeige()

            Case "UiTabPage2"

                pb_PanelTab.Image = My.Resources.shoppingcart_full

                ' Positions are reloaded from the database on every visit to this page, so the
                ' grid reflects the stored data rather than an earlier copy.
                AktualisiereMaterialposFromDB()
                AktualisiereMaterialposGrid()

            Case "UiTabPage5" 'Abschluss

                pb_PanelTab.Image = My.Resources.box_closed

                AktualisiereAbschluss()
                AktualisiereAbschlussZusammenfassung()

            Case Else

                pb_PanelTab.Image = My.Resources.box

        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub


#End Region

#Region "Eigenschaften-Reiter"

    ''' <summary>
    ''' Fills the detail controls from myBM. DetailsComplete is false for the duration of the fill.
    ''' </summary>
    Private Sub AktualisiereAnzeige()
        DetailsComplete = False

        lbl_Betreff.Text = myBM.Text

        lbl_Montageauftragsnummer.Text = myBM.Nummer

        ' A VorgangsArt outside 0 to 4 keeps the label's current text, and the number is then
        ' appended to it.
        Select Case myBM.VorgangsArt
            Case 0 : lbl_Vorgang.Text = "Reg.: "
            Case 1 : lbl_Vorgang.Text = "Proj.: "
            Case 2 : lbl_Vorgang.Text = "Wart.: "
            Case 3 : lbl_Vorgang.Text = "Lager "
            Case 4 : lbl_Vorgang.Text = "Sonstiges "
        End Select
        lbl_Vorgang.Text += myBM.VorgangsNr

        ' A date after 1900-01-01 counts as set. When both a date and a text are present, the date
        ' wins and the hint text box is cleared.
        If myBM.Bedarfszeitpunkt > New Date(1900, 1, 1) Or myBM.BedarfszeitpunktText <> "" Then
            cb_Bedarfszeitpunkt.Checked = True
            If myBM.Bedarfszeitpunkt > New Date(1900, 1, 1) Then
                rb_BedarfszeitpunktTermin.Checked = True
                rb_BedarfszeitpunktText.Checked = False
                cal_Bedarfszeitpunkt.Value = myBM.Bedarfszeitpunkt
                cb_BedarfszeitpunktHinweis.Text = ""
            ElseIf myBM.BedarfszeitpunktText <> "" Then
                rb_BedarfszeitpunktTermin.Checked = False
                rb_BedarfszeitpunktText.Checked = True
                ' When no date is stored, the calendar is preset to tomorrow at 08:00.
                cal_Bedarfszeitpunkt.Value = Date.Today.AddDays(1).AddHours(8)
                cb_BedarfszeitpunktHinweis.Text = myBM.BedarfszeitpunktText
            End If
        Else
            cb_Bedarfszeitpunkt.Checked = False
            rb_BedarfszeitpunktTermin.Checked = False
            rb_BedarfszeitpunktText.Checked = False
            cal_Bedarfszeitpunkt.Value = Date.Today.AddDays(1).AddHours(8)
            cb_BedarfszeitpunktHinweis.Text = ""
        End If

        cb_Direktlieferung.Checked = myBM.Direktlieferung

        DetailsComplete = True
    End Sub


#End Region

#Region "Material-Reiter"


    Private Sub AktualisiereMaterialposFromDB()
        myBedarfsPositionen = clsFunctions.getBedarfsPositionen(myBM.ID)
    End Sub


    ''' <summary>
    ''' Rebuilds the grid from myBedarfsPositionen with redraw switched off. The counter i starts at
    ''' 1 and follows the row just added, because row 0 is the header.
    ''' </summary>
    Private Sub AktualisiereMaterialposGrid()
        GridComplete = False

        Grid_Material.Redraw = False

        clsFunctions.ClearGrid(Grid_Material)

        Dim i As Integer = 1

        For Each myPos As cls_BedarfsPosition In myBedarfsPositionen

            Dim myR As C1.Win.C1FlexGrid.Row = Grid_Material.Rows.Add()
            ' Rows are about twice the default height so that the two-line text written into
            ' "Bestellung" fits.
            myR.Height = CInt(2.05 * Grid_Material.Rows.DefaultSize)

            With Grid_Material
                .SetData(i, "ID", myPos.ID, False)
                .SetData(i, "Bedarf", myPos.Bedarf, False)
                .SetData(i, "EH", myPos.EH, False)

                Dim sKat As String = "_man"         'Defaultwert
                ' A catalog code shorter than 4 characters, including an empty one, is shown as
                ' "_man".
                If myPos.Katalog.Length >= 4 Then sKat = myPos.Katalog
                .SetData(i, "Katalog", sKat, False)
                .SetData(i, "ArtNr", myPos.ArtNr, False)

                .SetData(i, "LVPos", myPos.LVPos, False)
                .SetData(i, "KA", myPos.KA, False)
                .SetData(i, "Kurztext", myPos.Kurztext, False)

                Dim sBest As String = "-"
                If myPos.BestellKEY <> "" Then
                    ' Only the part of the order key before its first space is shown; a key without
                    ' a space is shown whole.
                    sBest = myPos.BestellKEY
                    If sBest.IndexOf(" ") >= 0 Then sBest = sBest.Substring(0, sBest.IndexOf(" "))
                    ' For example, key "B123 X" with BestMenge 5 gives "B123 Menge: 5". A
                    ' Lagerentnahme of 2 then adds " / aus Lager: 2".
                    sBest = sBest & " Menge: " & myPos.BestMenge.ToString
                    If myPos.Lagerentnahme > 0 Then
                        sBest = sBest & " / aus Lager: " & myPos.Lagerentnahme.ToString
                    End If
                Else
                    ' Without an order key, a stock withdrawal is shown only when it is positive
                    ' and the position is marked Uebergeben.
                    If myPos.Lagerentnahme > 0 And myPos.Uebergeben Then
                        sBest = "Lagerentnahme mit Menge: " & myPos.Lagerentnahme.ToString
                    End If
                End If

                Dim iBestSt As Integer = myPos.fi_BestellStatus
                Dim sBestSt As String = "-"
                If myPos.BestellKEY <> "" Then
                    ' Both -2 and -1 mean not yet ordered. Any value outside -2 to 5 leaves "-".
                    Select Case iBestSt
                        Case -2 : sBestSt = "noch nicht bestellt"
                        Case -1 : sBestSt = "noch nicht bestellt"
                        Case 0 : sBestSt = "Lieferung offen"
                        Case 1 : sBestSt = "Teillieferung"
                        Case 2 : sBestSt = "Überlieferung"
                        Case 3 : sBestSt = "Lieferung erfolgt"
                        Case 4 : sBestSt = "Lief. erfolgt, Re. teilgeprüft"
                        Case 5 : sBestSt = "Lief. erfolgt, Re. geprüft"
                    End Select
                Else
                    If myPos.Lagerentnahme > 0 And myPos.Uebergeben Then
                        ' Only a withdrawal equal to the full Bedarf gets a status text. A partial
                        ' withdrawal leaves "-".
                        If myPos.Lagerentnahme = myPos.Bedarf Then
                            sBestSt = "Kompletter Bedarf aus Lager"
                        End If
                    End If
                End If

                ' The order line and the status line share one cell, separated by a line break.
                .SetData(i, "Bestellung", sBest & vbNewLine & sBestSt, False)
            End With

            i = i + 1

        Next

        Grid_Material.Redraw = True

        GridComplete = True

        ' Count includes the header row, so the first data row is selected only when there are at
        ' least two data rows. The empty Catch ignores any failure to select.
        If Grid_Material.Rows.Count > 2 Then
            Try
                Grid_Material.Select(1, 0)
            Catch

            End Try
        End If

    End Sub


#End Region

#Region "Abschluss-Reiter"

    ''' <summary>
    ''' Status 0 offers closing and status 400 offers reopening. Any other status leaves the button
    ''' as it is.
    ''' </summary>
    Private Sub AktualisiereAbschluss()
        Select Case myBM.MOBStatus
            Case Is = 0
                but_Abschluss_Abschliessen.Enabled = True
                but_Abschluss_Abschliessen.Text = "Abschliessen"
                but_Abschluss_Abschliessen.Image = My.Resources.box_closed


            Case Is = 400

                but_Abschluss_Abschliessen.Text = "Aufheben"
                but_Abschluss_Abschliessen.Image = My.Resources.box
                but_Abschluss_Abschliessen.Enabled = True

        End Select
    End Sub

    ''' <summary>
    ''' A summary is built only when the status is exactly 400.
    ''' </summary>
    Private Sub AktualisiereAbschlussZusammenfassung()
        If myBM.MOBStatus = 400 Then

            ' The positions are loaded here if the material page was never opened, so the summary
            ' does not depend on which tabs were visited.
            If myBedarfsPositionen Is Nothing Then AktualisiereMaterialposFromDB()

            Dim strZusammenfassung As String = ""

            strZusammenfassung += "Bedarfsmeldung Nr. " & myBM.Nummer & vbNewLine

            ' A date is printed as dd.MM.yyyy and takes precedence over the hint text. If neither
            ' is set, the header has no date line.
            If myBM.Bedarfszeitpunkt > New Date(1900, 1, 1) Then strZusammenfassung += "für Bedarfszeitpunkt " & myBM.Bedarfszeitpunkt.ToString("dd.MM.yyyy") & vbNewLine & vbNewLine _
                Else If myBM.BedarfszeitpunktText <> "" Then strZusammenfassung += "mit Hinweis zum Bedarfszeitpunkt: '" & myBM.BedarfszeitpunktText & "'" & vbNewLine & vbNewLine

            strZusammenfassung += "Position                                           Menge   Einheit" & vbNewLine

            strZusammenfassung += "------------------------------------------------------------------" & vbNewLine

            If Not myBedarfsPositionen Is Nothing Then
                For Each myPos As cls_BedarfsPosition In myBedarfsPositionen
                    ' Positions with a Bedarf of zero are left out of the summary.
                    If myPos.Bedarf <> 0 Then
                        ' Each row is catalog code plus article number at width 40, eight spaces,
                        ' the quantity at width 8, two spaces and the unit at width 8. The short
                        ' text follows on its own line.
                        strZusammenfassung += StringLeerAuffüllen(myPos.Katalog & myPos.ArtNr, 40, True) & "        " & _
                        StringLeerAuffüllen(myPos.Bedarf.ToString, 8, False) & "  " & _
                        StringLeerAuffüllen(myPos.EH, 8, False) & vbNewLine
                        strZusammenfassung += myPos.Kurztext & vbNewLine
                        strZusammenfassung += vbNewLine
                    End If
                Next
            End If

            strZusammenfassung += "------------------------------------------------------------------" & vbNewLine

            tb_Abschluss_Zusammenfassung.Text = strZusammenfassung
        Else
            ' Any status other than 400 shows only this notice.
            tb_Abschluss_Zusammenfassung.Text = vbNewLine & "*** MELDUNG NOCH NICHT ABGESCHLOSSEN ***"
        End If

    End Sub


    '### SUBs für Bearbeitungssperre:
    Private Sub AktualisiereAbschlussBearbeitungssperre()

        ' Disables the date, hint and delivery controls, the material buttons, grid editing and
        ' both link labels. No method in this file enables them again.
        cb_Bedarfszeitpunkt.Enabled = False
        cb_BedarfszeitpunktHinweis.Enabled = False

        cb_Direktlieferung.Enabled = False

        rb_BedarfszeitpunktTermin.Enabled = False
        rb_BedarfszeitpunktText.Enabled = False

        cal_Bedarfszeitpunkt.Enabled = False

        but_Mat_Neu.Enabled = False
        but_Mat_Bearbeiten.Enabled = False

        Grid_Material.AllowEditing = False

        'LV-Fachfunktionen:
        llbl_LVPositionLeeren.Enabled = False
        llbl_LVPositionZuordnen.Enabled = False
    End Sub

#End Region


End Class
