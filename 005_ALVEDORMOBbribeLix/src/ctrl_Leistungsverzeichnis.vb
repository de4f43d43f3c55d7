' Shows a project's positions in a grid, one row per position, with number, quantity, unit, text,
' prices and time, and can add per-position totals of measurement lines, of stock bookings and
' their difference. The host calls InitConnector, then InitProjekt, then InitialisiereAnzeige;
' after that the title combo, the view combo and the filter check boxes each rebuild the grid
' through AktualisiereGrid_Positionen. Measurement and stock totals are read once into
' dictionaries keyed by PosKey and then looked up per row, and the measurement cache is dropped
' whenever the explanation filter changes. The four check box states are saved and restored as one
' pipe-separated string, and selecting a row raises On_Positionsauswahl_Changed with the matching
' position.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsCollections
Imports ALVEDOR.MOB.bnMOBForm.bnMOBForm

Friend Class ctrl_Leistungsverzeichnis

    'Settings
    Private objSettings As clsSettings          'Benutzereinstellungen
    ''' <summary>
    ''' Stored by InitConnector and handed on to the search, info and filter dialogs this control
    ''' opens.
    ''' </summary>
    Private objConnector As clsConnector        'MySQL DB
    ''' <summary>
    ''' Host form whose progress status is shown while the grid is filled in the views with extra
    ''' lookups.
    ''' </summary>
    Private meBase As bnMOBForm.bnMOBForm = Nothing

    'Splash, Projekt
    Private oProjekt As cls_Projekt = Nothing       'aktuelles Projekt
    ''' <summary>
    ''' Source of every list the title combo can pick and of the lookup by PosKey used on selection
    ''' and double click.
    ''' </summary>
    Private oPositionen As cls_Positionen = Nothing 'alle Positionen
    ''' <summary>
    ''' The list last handed to AktualisiereGrid_Positionen; the check box handlers rebuild from it,
    ''' so a search result stays listed when a filter box is toggled.
    ''' </summary>
    Private oPositionenInAnzeige As List(Of cls_Position) = Nothing 'aktuell gelistete Positionen


    'Filter
    Private iFilterNachtrag As Integer = -1
    ''' <summary>
    ''' Set at the end of InitialisiereAnzeige; until then the title handler does nothing, so
    ''' filling and preselecting the combos does not build the grid early.
    ''' </summary>
    Private isInitialized As Boolean = False
    ''' <summary>
    ''' False while AktualisiereGrid_Positionen runs; the check box and view handlers need it true,
    ''' so changes made during a rebuild do not start a second rebuild.
    ''' </summary>
    Private isGridInitialized As Boolean = False
    ''' <summary>
    ''' These three texts are the first three items of cb_Titel and are matched by value in
    ''' cb_Titel_SelectedIndexChanged, so changing a text here changes both places at once.
    ''' </summary>
    Private _01TitelAuswählen As String = "bitte Titel auswählen"
    Private _02TitelAlle As String = "Alle Positionen"
    Private _03TitelOhne As String = "Positionen ohne Titel"
    ''' <summary>
    ''' Numbers taken from the orders of the project for the two order states; the measurement sums
    ''' only query a state whose list is not empty.
    ''' </summary>
    Friend lAufmasseBearbeitung As List(Of Integer) = Nothing
    Private lAufmasseUebertragen As List(Of Integer) = Nothing
    ''' <summary>
    ''' Booked measurement numbers; transferred measurement lines whose Nummer is in this list are
    ''' skipped so they are not counted twice.
    ''' </summary>
    Private lAufmasseGebucht As List(Of Integer) = Nothing
    ''' <summary>
    ''' Cache of measured totals by PosKey, built on the first call of Get_Position_Aufmass_Gesamt2
    ''' and set back to Nothing when the explanation filter changes.
    ''' </summary>
    Friend lAufmassPosSummen As Dictionary(Of String, Decimal) = Nothing
    ''' <summary>
    ''' Cache of stock booking totals by PosKey, built on the first call of
    ''' Get_Position_BstLager_Gesamt2; nothing in this class resets it.
    ''' </summary>
    Private lBstLagerPosSummen As Dictionary(Of String, Decimal) = Nothing

    ''' <summary>
    ''' When true the explanation filter button stays hidden in views 1 and 3, so the filter can
    ''' only be set from outside through the public fields below.
    ''' </summary>
    Public FilterAufmassExternKontrolliert As Boolean = False
    ''' <summary>
    ''' While set, measured totals only count lines whose explanation matches
    ''' FilterAufmassErläuterung, the red mark for measured over quantity and the difference column
    ''' are not shown, and rows with a zero filtered total are removed.
    ''' </summary>
    Public FilterAufmassErläuterungGesetzt As Boolean = False
    Public FilterAufmassErläuterung As String = ""
    ''' <summary>
    ''' False means the explanation must equal the filter text, true means it must start with it.
    ''' </summary>
    Public FilterAufmassErläuterungFragment As Boolean = False


    'extra RTF
    Private ctrl_RTF As New RichTextBox

    'myForms
    Private myErlFilter As frmProjektAufmassErlaeuterungsfilter = Nothing


    ' Delegat definieren
    Public Delegate Sub On_Positionsauswahl_ChangedEventHandler(ByRef selectedPosition As cls_Position)
    ' Event auf Basis des Delegats
    Public Event On_Positionsauswahl_Changed As On_Positionsauswahl_ChangedEventHandler


    'SUBS 
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Must run before InitProjekt, which reads rights from objSettings. Each of the three settings
    ''' hides its columns when it is 0 and shows them for any other value.
    ''' </summary>
    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByRef oMeBase As bnMOBForm.bnMOBForm)
        objSettings = myObjSettings
        objConnector = myObjConnector
        meBase = oMeBase

        Dim iTest As Integer

        'PROLV_EPGP
        iTest = objSettings.PROLV_EPGP
        If iTest = 0 Then
            Grid_Positionen.Cols("PosEP").Visible = False
            Grid_Positionen.Cols("PosGP").Visible = False
        Else
            Grid_Positionen.Cols("PosEP").Visible = True
            Grid_Positionen.Cols("PosGP").Visible = True
        End If

        'PROLV_ZInfo
        iTest = objSettings.PROLV_ZInfo
        If iTest = 0 Then
            Grid_Positionen.Cols("PosInfo").Visible = False
        Else
            Grid_Positionen.Cols("PosInfo").Visible = True
        End If

        'PROLV_AZT
        iTest = objSettings.PROLV_AZt
        If iTest = 0 Then
            Grid_Positionen.Cols("PosZeit").Visible = False
        Else
            Grid_Positionen.Cols("PosZeit").Visible = True
        End If

        ' Keeps the font family of the grid and only takes the size from the user settings.
        Grid_Positionen.Font = New Font(Grid_Positionen.Font.FontFamily, objSettings.GridErfFontSize)


    End Sub

    ''' <summary>
    ''' Without the statistics right the two last view entries are removed, leaving only views 0 and
    ''' 1 in the combo.
    ''' </summary>
    Public Sub InitProjekt(ByVal objProjekt As cls_Projekt, ByVal objPositionen As cls_Positionen)
        oProjekt = objProjekt
        oPositionen = objPositionen

        If Not objSettings.GetRight(clsSettings.BenutzerRecht.enuProjektaufmassStatistik) > 0 Then
            ' Index 3 is removed first; removing index 2 first would move the old item 3 down to
            ' index 2 and leave it in the list.
            cb_Ansicht.Items.RemoveAt(3)
            cb_Ansicht.Items.RemoveAt(2)
        End If


    End Sub

    ''' <summary>
    ''' A number above 0 checks and enables the supplement box; 0 or a negative number resets it to
    ''' -1, unchecked and disabled. Either way the grid is then rebuilt with all positions.
    ''' </summary>
    Public Sub SetFilterNachtrag(ByVal iNachtrag As Integer)
        iFilterNachtrag = iNachtrag
        If iFilterNachtrag > 0 Then
            cb_FilterNachtrag.Text = "Nur Nachtrag: " & iFilterNachtrag.ToString
            cb_FilterNachtrag.Checked = True
            cb_FilterNachtrag.Enabled = True
        Else
            iFilterNachtrag = -1
            cb_FilterNachtrag.Text = "Nur Nachtrag"
            cb_FilterNachtrag.Checked = False
            cb_FilterNachtrag.Enabled = False
        End If

        ' Selecting index 1 (all positions) raises the title handler; when it is already selected
        ' no change event comes, so the handler is called directly to rebuild anyway.
        If Not cb_Titel.SelectedIndex = 1 Then
            cb_Titel.SelectedIndex = 1
        Else
            cb_Titel_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The title combo is filled only while it is empty, so a second call keeps the current title
    ''' and view selection and only reloads the saved check box states.
    ''' </summary>
    Public Sub InitialisiereAnzeige()

        'Anzeige initialisieren
        If cb_Titel.Items.Count = 0 Then
            cb_Titel.Items.Add(_01TitelAuswählen)
            cb_Titel.Items.Add(_02TitelAlle)
            cb_Titel.Items.Add(_03TitelOhne)
            ' Each title item reads "PosTitel: PosText1"; the title handler later takes the part
            ' before the first colon back as the title key.
            For Each anItem In oPositionen.oTitelPositionen
                cb_Titel.Items.Add(anItem.PosTitel & ": " & anItem.PosText1)
            Next
            ' These selections happen before isInitialized is set, so the title handler does not
            ' build the grid yet.
            cb_Titel.SelectedIndex = 0

            cb_Ansicht.SelectedIndex = 0
        End If
        ' Restoring the check boxes here raises their CheckedChanged handlers, which do nothing
        ' because isInitialized is still false.
        loadComboBoxSetting()
        isInitialized = True
    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid from the given list: each position gets one row, its cells are
    ''' filled and styled, extra totals are added for the current view, and then, unless
    ''' bIgnoreAnzeigefilter is true, the filter cascade may remove the row again. A Nothing list
    ''' leaves the grid empty.
    ''' </summary>
    Public Sub AktualisiereGrid_Positionen(ByRef oPositionenAnzeige As List(Of cls_Position), Optional ByVal bIgnoreAnzeigefilter As Boolean = False)

        oPositionenInAnzeige = oPositionenAnzeige

        Dim tDateMOB As DateTime = DateTime.Now ' TESTCODE MESSUNG
        Dim dAufmassGesamtanzeige As Decimal = 0
        Dim dBstLagerGesamtanzeige As Decimal = 0

        ' Drawing is switched off during the fill and back on at the end, so the many SetData
        ' calls are not drawn one by one.
        Grid_Positionen.Redraw = False
        isGridInitialized = False
        ClearGrid(Grid_Positionen)
        ' View 0 shows no extra columns, 1 the measured total, 2 the stock total, 3 all three,
        ' including the difference.
        Select Case cb_Ansicht.SelectedIndex
            Case 0
                Grid_Positionen.Cols("Aufmass").Visible = False
                Grid_Positionen.Cols("BstLager").Visible = False
                Grid_Positionen.Cols("AufmBstLager").Visible = False
            Case 1
                Grid_Positionen.Cols("Aufmass").Visible = True
                Grid_Positionen.Cols("BstLager").Visible = False
                Grid_Positionen.Cols("AufmBstLager").Visible = False
            Case 2
                Grid_Positionen.Cols("Aufmass").Visible = False
                Grid_Positionen.Cols("BstLager").Visible = True
                Grid_Positionen.Cols("AufmBstLager").Visible = False
            Case 3
                Grid_Positionen.Cols("Aufmass").Visible = True
                Grid_Positionen.Cols("BstLager").Visible = True
                Grid_Positionen.Cols("AufmBstLager").Visible = True
        End Select

        ' Only the views that look up totals show progress; DoEvents lets the status text appear
        ' before the long loop starts.
        If cb_Ansicht.SelectedIndex > 0 Then
            meBase.bnStatusProgressText = "Aktualisiere Liste"
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Visible
            Application.DoEvents()
        End If

        'Styles anlengen
        Dim styleRot As C1.Win.C1FlexGrid.CellStyle = Grid_Positionen.Styles.Add("rot")
        styleRot.BackColor = Color.Pink

        Dim styleGruen As C1.Win.C1FlexGrid.CellStyle = Grid_Positionen.Styles.Add("gruen")
        styleGruen.BackColor = Color.LightGreen

        Dim styleGelb As C1.Win.C1FlexGrid.CellStyle = Grid_Positionen.Styles.Add("gelb")
        styleGelb.BackColor = Color.LightYellow

        ' Keys of every row removed by the filters; a sub row of type U is removed too when its
        ' base key is in this list.
        Dim lEventualiaUebergeordnet As New List(Of String)
        If Not oPositionenAnzeige Is Nothing Then
            ' Row 0 is the header, so data starts at row 1. iZeile must always match the index of
            ' the row just added; each removal takes one off so the increment at the end of the
            ' loop leaves it right.
            Dim iZeile As Integer = 1
            For Each anItem In oPositionenAnzeige
                Dim NewRow As C1.Win.C1FlexGrid.Row = Grid_Positionen.Rows.Add()
                Dim dPosAufmassEinzelgesamt As Decimal = 0
                'Row selbst abhängig vom Postyp einfärben
                Select Case anItem.PosSaKZ
                    Case "T"
                        NewRow.StyleNew.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)

                    Case "B"
                        NewRow.StyleNew.BackColor = Color.LightYellow

                    Case "P"
                        If Not anItem.PosUNr = "" Then
                            NewRow.StyleNew.BackColor = Color.LightGray
                        End If

                    Case "Z"
                        NewRow.StyleNew.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Italic)

                    Case Else
                        'NOOP
                End Select
                'Spaltenwerte setzen, aber nur wenn sichtbar um Rechenzeit zu sparen
                'PosKey immer speichern
                Grid_Positionen.SetData(iZeile, "PosKey", anItem.PosKey)


                'immer einsetzen
                Dim sPosNr As String = ""
                ' Joins title, number and sub number with dots and skips empty parts, for example
                ' title 01, number 002 and no sub number give 01.002.
                If Not anItem.PosTitel = "" Then
                    If Not sPosNr = "" Then
                        sPosNr &= "."
                    End If
                    sPosNr &= anItem.PosTitel
                End If
                If Not anItem.PosNr = "" Then
                    If Not sPosNr = "" Then
                        sPosNr &= "."
                    End If
                    sPosNr &= anItem.PosNr
                End If
                If Not anItem.PosUNr = "" Then
                    If Not sPosNr = "" Then
                        sPosNr &= "."
                    End If
                    sPosNr &= anItem.PosUNr
                End If

                Grid_Positionen.SetData(iZeile, "PosNr", sPosNr)
                Grid_Positionen.SetData(iZeile, "PosMenge", anItem.PosMenge)
                Grid_Positionen.SetData(iZeile, "PosEH", anItem.PosEinh)


                ' B rows show their long text; RTF text is turned into plain text through the
                ' hidden RichTextBox, other text is shown as is.
                Dim sPosText As String = ""
                If anItem.PosSaKZ = "B" Then
                    If anItem.PosLText.StartsWith("{\rtf") Then
                        ctrl_RTF.Rtf = anItem.PosLText
                        sPosText = ctrl_RTF.Text
                    Else
                        sPosText = anItem.PosLText
                    End If

                Else
                    If anItem.PosSaKZ = "P" Then
                        ' For P rows an E or A code puts a marker line before the text; A with
                        ' PosZsKZ B gets the marker with (ohne), other A rows the alternative
                        ' marker.
                        Select Case anItem.PosSaSZ 'E/A/U Kennzeichnung vor Postext einsetzen
                            Case "E"
                                sPosText = "E V E N T U A L :"
                            Case "A"
                                If anItem.PosZsKZ = "B" Then
                                    sPosText = "E V E N T U A L (ohne) :"
                                Else
                                    sPosText = "A L T E R N A T I V :"
                                End If
                        End Select
                        ' With the long text box checked, P rows use the long text (RTF converted
                        ' to plain text) and fall back to PosText1 and PosText2 when the long text
                        ' is empty or the RTF holds no text.
                        If cb_FilterLangtext.Checked Then
                            If Not anItem.PosLText = "" Then
                                If anItem.PosLText.StartsWith("{\rtf") Then
                                    ctrl_RTF.Rtf = anItem.PosLText
                                    If Not ctrl_RTF.Text = "" Then
                                        If Not sPosText = "" Then
                                            sPosText &= vbNewLine
                                        End If
                                        sPosText &= ctrl_RTF.Text
                                    Else
                                        If Not anItem.PosText1 = "" Then
                                            If Not sPosText = "" Then
                                                sPosText &= vbNewLine
                                            End If
                                            sPosText &= anItem.PosText1
                                        End If
                                        If Not anItem.PosText2 = "" Then
                                            If Not sPosText = "" Then
                                                sPosText &= vbNewLine
                                            End If
                                            sPosText &= anItem.PosText2
                                        End If
                                        ' Adds an empty second line when a P text has only one
                                        ' line, so every P cell holds at least two lines when
                                        ' AutoSizeRows sizes the rows at the end.
                                        If anItem.PosSaKZ = "P" And Not sPosText.Contains(vbNewLine) Then
                                            sPosText &= vbNewLine & " "
                                        End If
                                    End If
                                Else
                                    If Not sPosText = "" Then
                                        sPosText &= vbNewLine
                                    End If
                                    sPosText &= anItem.PosLText
                                End If
                            Else
                                If Not anItem.PosText1 = "" Then
                                    If Not sPosText = "" Then
                                        sPosText &= vbNewLine
                                    End If
                                    sPosText &= anItem.PosText1
                                End If
                                If Not anItem.PosText2 = "" Then
                                    If Not sPosText = "" Then
                                        sPosText &= vbNewLine
                                    End If
                                    sPosText &= anItem.PosText2
                                End If
                                If anItem.PosSaKZ = "P" And Not sPosText.Contains(vbNewLine) Then
                                    sPosText &= vbNewLine & " "
                                End If
                            End If

                        Else
                            If Not anItem.PosText1 = "" Then
                                If Not sPosText = "" Then
                                    sPosText &= vbNewLine
                                End If
                                sPosText &= anItem.PosText1
                            End If
                            If Not anItem.PosText2 = "" Then
                                If Not sPosText = "" Then
                                    sPosText &= vbNewLine
                                End If
                                sPosText &= anItem.PosText2
                            End If
                            If anItem.PosSaKZ = "P" And Not sPosText.Contains(vbNewLine) Then
                                sPosText &= vbNewLine & " "
                            End If
                        End If
                    Else
                        ' Rows that are neither B nor P only show PosText1 and PosText2, each on
                        ' its own line.
                        If Not anItem.PosText1 = "" Then
                            If Not sPosText = "" Then
                                sPosText &= vbNewLine
                            End If
                            sPosText &= anItem.PosText1
                        End If
                        If Not anItem.PosText2 = "" Then
                            If Not sPosText = "" Then
                                sPosText &= vbNewLine
                            End If
                            sPosText &= anItem.PosText2
                        End If
                    End If
                End If
                Grid_Positionen.SetData(iZeile, "PosText", sPosText)

                Grid_Positionen.SetData(iZeile, "PosEP", anItem.PosEP)
                Grid_Positionen.SetData(iZeile, "PosGP", anItem.PosGP)
                ' A correction factor other than 1 scales the time, for example 0.5 with factor
                ' 1.2 gives 0.6; the unit is then added after a space.
                Dim dPosZeit As Decimal = anItem.PosAZt
                If Not objSettings.PROLV_AZTKorrektur = 1 Then
                    dPosZeit = dPosZeit * objSettings.PROLV_AZTKorrektur
                End If
                Grid_Positionen.SetData(iZeile, "PosZeit", dPosZeit.ToString & " " & anItem.PosAZtEH)

                Grid_Positionen.SetData(iZeile, "PosNachtrag", anItem.PosSaNT)

                ' Only an i marker is shown when there is info text; the text itself is shown in
                ' the info dialog.
                If Not anItem.PosInfo = "" Then
                    Grid_Positionen.SetData(iZeile, "PosInfo", "i")
                Else
                    Grid_Positionen.SetData(iZeile, "PosInfo", "")
                End If

                Select Case cb_Ansicht.SelectedIndex
                    Case 0
                        'nicht anreichern -> schnell
                    Case 1
                        'Aufmass
                        If anItem.PosUNr = "" Then 'keine Aufmasse nicht bearbeitet
                            Dim dAufmassGesamt As Decimal = Get_Position_Aufmass_Gesamt2(anItem)
                            dPosAufmassEinzelgesamt = dAufmassGesamt
                            Grid_Positionen.SetData(iZeile, "Aufmass", dAufmassGesamt)
                            dAufmassGesamtanzeige += dAufmassGesamt
                            ' The cell turns red when more was measured than the position
                            ' quantity, for example 12 against 10; this mark is left out while the
                            ' explanation filter is set.
                            If dAufmassGesamt > anItem.PosMenge And Not FilterAufmassErläuterungGesetzt Then
                                'Menge größer als gesamterfasst
                                Dim sSpalte As Integer = Grid_Positionen.Cols("Aufmass").Index
                                Dim cr As C1.Win.C1FlexGrid.CellRange = Grid_Positionen.GetCellRange(iZeile, sSpalte)
                                cr.Style = Grid_Positionen.Styles("rot")

                            End If
                        Else
                            'Unterposition markieren
                            Grid_Positionen.SetData(iZeile, "Aufmass", "")
                        End If
                    ' Stock totals are looked up for every row, sub positions included, and marked
                    ' red when they exceed the quantity.
                    Case 2
                        'BstLager
                        Dim dBstLagerGesamt As Decimal = Get_Position_BstLager_Gesamt2(anItem)
                        Grid_Positionen.SetData(iZeile, "BstLager", dBstLagerGesamt)
                        dBstLagerGesamtanzeige += dBstLagerGesamt
                        If dBstLagerGesamt > anItem.PosMenge Then
                            'Menge größer als gesamterfasst
                            Dim sSpalte As Integer = Grid_Positionen.Cols("BstLager").Index
                            Dim cr As C1.Win.C1FlexGrid.CellRange = Grid_Positionen.GetCellRange(iZeile, sSpalte)
                            cr.Style = Grid_Positionen.Styles("rot")

                        End If
                    ' View 3 does both lookups; dAufmassGesamt stays 0 for sub rows, and the
                    ' difference is only shown for P rows with a number and no sub number.
                    Case 3
                        'Aufmass
                        Dim dAufmassGesamt As Decimal = 0
                        If anItem.PosUNr = "" Then 'keine Aufmasse nicht bearbeitet
                            dAufmassGesamt = Get_Position_Aufmass_Gesamt2(anItem)
                            dPosAufmassEinzelgesamt = dAufmassGesamt
                            Grid_Positionen.SetData(iZeile, "Aufmass", dAufmassGesamt)
                            dAufmassGesamtanzeige += dAufmassGesamt
                            If dAufmassGesamt > anItem.PosMenge And Not FilterAufmassErläuterungGesetzt Then
                                'Menge größer als gesamterfasst
                                Dim sSpalte As Integer = Grid_Positionen.Cols("Aufmass").Index
                                Dim cr As C1.Win.C1FlexGrid.CellRange = Grid_Positionen.GetCellRange(iZeile, sSpalte)
                                cr.Style = Grid_Positionen.Styles("rot")

                            End If
                        Else
                            'Unterposition markieren
                            Grid_Positionen.SetData(iZeile, "Aufmass", "")
                        End If
                        'BstLager
                        Dim dBstLagerGesamt As Decimal = Get_Position_BstLager_Gesamt2(anItem)
                        Grid_Positionen.SetData(iZeile, "BstLager", dBstLagerGesamt)
                        dBstLagerGesamtanzeige += dBstLagerGesamt
                        If dBstLagerGesamt > anItem.PosMenge Then
                            'Menge größer als gesamterfasst
                            Dim sSpalte As Integer = Grid_Positionen.Cols("BstLager").Index
                            Dim cr As C1.Win.C1FlexGrid.CellRange = Grid_Positionen.GetCellRange(iZeile, sSpalte)
                            cr.Style = Grid_Positionen.Styles("rot")
                        End If

                        'Aufmass - BstLager
                        If anItem.PosUNr = "" And Not anItem.PosNr = "" And anItem.PosSaKZ = "P" And Not FilterAufmassErläuterungGesetzt Then
                            ' Stock minus measured: 10 booked against 8 measured gives 2 and a red
                            ' cell, equal values give green, 8 against 10 gives -2 and yellow.
                            Dim dAuf_Mat_differenz As Decimal = dBstLagerGesamt - dAufmassGesamt
                            Grid_Positionen.SetData(iZeile, "AufmBstLager", dAuf_Mat_differenz)

                            'color
                            Dim sSpalte As Integer = Grid_Positionen.Cols("AufmBstLager").Index
                            Dim cr As C1.Win.C1FlexGrid.CellRange = Grid_Positionen.GetCellRange(iZeile, sSpalte)

                            If dAuf_Mat_differenz = 0 Then
                                'kein Bestandsabbau gegen Menge -> grün
                                cr.Style = Grid_Positionen.Styles("gruen")
                            ElseIf dAuf_Mat_differenz > 0 Then
                                'Bestandesabbau gegen Menge, rot
                                cr.Style = Grid_Positionen.Styles("rot")
                            ElseIf dAuf_Mat_differenz < 0 Then
                                'Bestandesabbau gegen Menge, gelb
                                cr.Style = Grid_Positionen.Styles("gelb")
                            End If
                        Else
                            'Unterposition markieren
                            Grid_Positionen.SetData(iZeile, "AufmBstLager", "")

                        End If

                End Select

                ' Views 0 and 2 do not compute the measured total, but the explanation filter
                ' below needs it to drop rows whose filtered total is 0, so it is fetched here.
                If FilterAufmassErläuterungGesetzt Then
                    If cb_Ansicht.SelectedIndex = 0 Or cb_Ansicht.SelectedIndex = 2 Then
                        If anItem.PosUNr = "" Then
                            Dim dAufmassGesamt As Decimal = Get_Position_Aufmass_Gesamt2(anItem)
                            dPosAufmassEinzelgesamt = dAufmassGesamt
                        End If
                    End If
                End If


                ' Title and B rows first receive the same values as other rows; here their
                ' quantity, price, time, info and total cells are blanked again.
                Select Case anItem.PosSaKZ
                    Case "T"
                        Grid_Positionen.SetData(iZeile, "PosMenge", "")
                        Grid_Positionen.SetData(iZeile, "PosEH", "")
                        Grid_Positionen.SetData(iZeile, "PosEP", "")
                        Grid_Positionen.SetData(iZeile, "PosGP", "")
                        Grid_Positionen.SetData(iZeile, "PosZeit", "")
                        Grid_Positionen.SetData(iZeile, "PosInfo", "")
                        Grid_Positionen.SetData(iZeile, "Aufmass", "")
                        Grid_Positionen.SetData(iZeile, "BstLager", "")
                        Grid_Positionen.SetData(iZeile, "AufmBstLager", "")

                    Case "B"
                        Grid_Positionen.SetData(iZeile, "PosMenge", "")
                        Grid_Positionen.SetData(iZeile, "PosEH", "")
                        Grid_Positionen.SetData(iZeile, "PosEP", "")
                        Grid_Positionen.SetData(iZeile, "PosGP", "")
                        Grid_Positionen.SetData(iZeile, "PosZeit", "")
                        Grid_Positionen.SetData(iZeile, "PosInfo", "")
                        Grid_Positionen.SetData(iZeile, "Aufmass", "")
                        Grid_Positionen.SetData(iZeile, "BstLager", "")
                        Grid_Positionen.SetData(iZeile, "AufmBstLager", "")

                    Case "P"

                    Case "Z"

                    Case Else
                        'NOOP
                End Select

                ' The filter checks run in a fixed order and bBearbeitet stops after the first one
                ' that removes the row, so a row is removed and its key added to the list at most
                ' once.
                If Not bIgnoreAnzeigefilter Then
                    'Anzeigefilter
                    'Leistungsverzeichnis Titelfilter 

                    Dim bBearbeitet As Boolean = False

                    ' Rows with this sub number are always removed when the filters apply.
                    If Not bBearbeitet And anItem.PosUNr = "ZZZZZZ" Then
                        Grid_Positionen.Rows.Remove(NewRow)
                        bBearbeitet = True
                        lEventualiaUebergeordnet.Add(anItem.PosKey)
                        iZeile -= 1
                    End If

                    ' With the explanation filter set, every main row except titles is removed
                    ' when its filtered measured total is 0; rows with a sub number are left to
                    ' the other filters.
                    If Not bBearbeitet And FilterAufmassErläuterungGesetzt Then
                        If anItem.PosUNr = "" And Not anItem.PosSaKZ = "T" Then 'Unterpositionen werden nicht anders gefiltert
                            'Summe ist 0
                            If dPosAufmassEinzelgesamt = 0 Then
                                'Streichung
                                Grid_Positionen.Rows.Remove(NewRow)
                                bBearbeitet = True
                                lEventualiaUebergeordnet.Add(anItem.PosKey)
                                iZeile -= 1
                            End If
                        End If

                    End If

                    ' An unchecked text position box removes all B rows.
                    If Not bBearbeitet And Not cb_FilterTextpos.Checked Then
                        If anItem.PosSaKZ = "B" Then
                            'Streichung
                            Grid_Positionen.Rows.Remove(NewRow)
                            bBearbeitet = True
                            lEventualiaUebergeordnet.Add(anItem.PosKey)
                            iZeile -= 1
                        End If
                    End If
                    ' Keeps only rows whose supplement number equals iFilterNachtrag.
                    If Not bBearbeitet And cb_FilterNachtrag.Checked Then
                        If Not anItem.PosSaNT = iFilterNachtrag Then
                            'Streichung
                            Grid_Positionen.Rows.Remove(NewRow)
                            bBearbeitet = True
                            lEventualiaUebergeordnet.Add(anItem.PosKey)
                            iZeile -= 1
                        End If
                    End If
                    If Not bBearbeitet And cb_FilterUPosAusblenden.Checked Then
                        If Not anItem.PosUNr = "" Then
                            'Streichung
                            Grid_Positionen.Rows.Remove(NewRow)
                            bBearbeitet = True
                            lEventualiaUebergeordnet.Add(anItem.PosKey)
                            iZeile -= 1
                        End If
                    End If
                    ' Without E and A, every P row coded E or A is removed whatever PosZsKZ holds,
                    ' and its key is kept so that its U rows can follow.
                    If Not bBearbeitet And cb_FilterOhneEA.Checked Then
                        If anItem.PosSaKZ = "P" Then
                            Select Case anItem.PosSaSZ
                                Case "E"
                                    'Streichung addieren
                                    Grid_Positionen.Rows.Remove(NewRow)
                                    bBearbeitet = True
                                    lEventualiaUebergeordnet.Add(anItem.PosKey)
                                    iZeile -= 1
                                Case "A"
                                    If anItem.PosZsKZ = "B" Then
                                        'Streichung
                                        Grid_Positionen.Rows.Remove(NewRow)
                                        bBearbeitet = True
                                        lEventualiaUebergeordnet.Add(anItem.PosKey)
                                        iZeile -= 1
                                    Else
                                        'alternativen Untermenge auf - filtern
                                        Grid_Positionen.Rows.Remove(NewRow)
                                        bBearbeitet = True
                                        lEventualiaUebergeordnet.Add(anItem.PosKey)
                                        iZeile -= 1
                                    End If
                                Case "U"
                                    ' Cuts the last dot and the sub number from the key to get the
                                    ' key of the row above, for example key 01.002.A with sub
                                    ' number A gives 01.002; the U row only goes when that row was
                                    ' removed earlier in this pass.
                                    Dim sPosKeyBase As String = anItem.PosKey.Remove(anItem.PosKey.LastIndexOf("."), anItem.PosUNr.Length + 1)
                                    If lEventualiaUebergeordnet.Contains(sPosKeyBase) Then
                                        'Streichung
                                        Grid_Positionen.Rows.Remove(NewRow)
                                        bBearbeitet = True
                                        lEventualiaUebergeordnet.Add(anItem.PosKey)
                                        iZeile -= 1
                                    End If
                                Case Else
                                    'NOOP

                            End Select
                        End If
                    End If

                End If
                iZeile += 1
            Next
        End If


        ' After the fill the columns are sized to their content, the text column is capped at
        ' width 750 so long texts wrap, and then the rows are sized to the wrapped text.
        Grid_Positionen.AutoSizeCols(3)
        If Grid_Positionen.Cols("PosText").Width > 750 Then
            Grid_Positionen.Cols("PosText").Width = 750
        End If
        Grid_Positionen.AutoSizeRows()
        Grid_Positionen.Redraw = True
        If cb_Ansicht.SelectedIndex > 0 Then
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Unsichtbar
            Application.DoEvents()
        End If
        ' Set only after the fill, so the check box and view handlers are ignored during the whole
        ' rebuild.
        isGridInitialized = True
    End Sub

    ''' <summary>
    ''' Measured total of one position with its own queries: lines of both order states plus booked
    ''' lines, leaving out transferred lines whose number is already booked. Needs the three number
    ''' lists to be set; a state whose list is empty is not queried.
    ''' </summary>
    Private Function Get_Position_Aufmass_Gesamt(ByRef myPos As cls_Position) As Decimal
        Dim lPositionen As New List(Of String)
        lPositionen.Add(myPos.PosKey)

        'im Bearbeitungsstatus
        Dim lPosAufmasseBearbeitung As New List(Of cls_ProjektAufmass)
        ' The -1 arguments and the numbers 4 and 0 or 1 go unchanged to the query; only the last
        ' argument differs between the editing and the transferred state.
        If lAufmasseBearbeitung.Count > 0 Then
            lPosAufmasseBearbeitung = getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPositionen, 4, 0)
        End If

        'im Übertragenstatus
        Dim lPosAufmasseUebertragen As New List(Of cls_ProjektAufmass)
        If lAufmasseUebertragen.Count > 0 Then
            lPosAufmasseUebertragen = getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPositionen, 4, 1)
        End If


        'gebucht
        Dim lPosAufmasseGebucht As New List(Of cls_ProjektAufmass)
        If lAufmasseGebucht.Count > 0 Then
            lPosAufmasseGebucht = getProjektAufmassZeilenByPosNr(oProjekt.ProjNr, lPositionen)
        End If

        Dim dAufmassGesamt As Decimal = 0

        'im Bearbeitungsstatus
        If lAufmasseBearbeitung.Count > 0 Then
            If lPosAufmasseBearbeitung.Count > 0 Then
                For Each anItem In lPosAufmasseBearbeitung
                    dAufmassGesamt += anItem.Ergebnis
                Next
            End If
        End If


        'im Übertragenstatus
        If lAufmasseUebertragen.Count > 0 Then
            If lPosAufmasseUebertragen.Count > 0 Then
                For Each anItem In lPosAufmasseUebertragen
                    If Not lAufmasseGebucht.Contains(anItem.Nummer) Then
                        dAufmassGesamt += anItem.Ergebnis
                    End If
                Next
            End If
        End If

        'gebucht
        If lPosAufmasseGebucht.Count > 0 Then
            For Each anItem In lPosAufmasseGebucht
                dAufmassGesamt += anItem.Ergebnis
            Next
        End If

        Get_Position_Aufmass_Gesamt = dAufmassGesamt

    End Function

    ''' <summary>
    ''' Same sum as Get_Position_Aufmass_Gesamt, but the first call queries with an empty position
    ''' list and stores one total per PosKey, so later rows only look up the dictionary. The three
    ''' number lists must exist before the first call.
    ''' </summary>
    Private Function Get_Position_Aufmass_Gesamt2(ByRef myPos As cls_Position) As Decimal


        If lAufmassPosSummen Is Nothing Then

            ' The dictionary is created before it is filled, so a later call finds it even when no
            ' lines came back, and positions without lines return 0.
            lAufmassPosSummen = New Dictionary(Of String, Decimal)

            Dim lPositionen As New List(Of String)

            'im Bearbeitungsstatus
            Dim lPosAufmasseBearbeitung As New List(Of cls_ProjektAufmass)
            If lAufmasseBearbeitung.Count > 0 Then
                lPosAufmasseBearbeitung = getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPositionen, 4, 0)
            End If

            'im Übertragenstatus
            Dim lPosAufmasseUebertragen As New List(Of cls_ProjektAufmass)
            If lAufmasseUebertragen.Count > 0 Then
                lPosAufmasseUebertragen = getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPositionen, 4, 1)
            End If


            'gebucht
            Dim lPosAufmasseGebucht As New List(Of cls_ProjektAufmass)
            If lAufmasseGebucht.Count > 0 Then
                lPosAufmasseGebucht = getProjektAufmassZeilenByPosNr(oProjekt.ProjNr, lPositionen)
            End If


            'im Bearbeitungsstatus
            If lAufmasseBearbeitung.Count > 0 Then
                If lPosAufmasseBearbeitung.Count > 0 Then
                    For Each anItem In lPosAufmasseBearbeitung
                        ' A key is added with 0 before any filter test, so a position with lines
                        ' but none matching gets 0 and is removed by the explanation filter.
                        If Not lAufmassPosSummen.ContainsKey(anItem.PosKey) Then
                            lAufmassPosSummen.Add(anItem.PosKey, 0)
                        End If
                        If Not FilterAufmassErläuterungGesetzt Then
                            lAufmassPosSummen(anItem.PosKey) += anItem.Ergebnis
                        Else
                            ' And binds tighter than Or, so this reads: exact match when the
                            ' fragment flag is off, prefix match when it is on; for example a
                            ' filter of Wand matches Wand 1 only with the fragment flag on.
                            If (Not FilterAufmassErläuterungFragment And anItem.Erlaeuterung = FilterAufmassErläuterung) Or
                                (FilterAufmassErläuterungFragment) And anItem.Erlaeuterung.StartsWith(FilterAufmassErläuterung) Then
                                lAufmassPosSummen(anItem.PosKey) += anItem.Ergebnis
                            End If
                        End If
                    Next
                End If
            End If


            'im Übertragenstatus
            If lAufmasseUebertragen.Count > 0 Then
                If lPosAufmasseUebertragen.Count > 0 Then
                    For Each anItem In lPosAufmasseUebertragen
                        ' Transferred lines whose number is already in the booked list are
                        ' skipped, because the booked query below counts them.
                        If Not lAufmasseGebucht.Contains(anItem.Nummer) Then
                            If Not lAufmassPosSummen.ContainsKey(anItem.PosKey) Then
                                lAufmassPosSummen.Add(anItem.PosKey, 0)
                            End If
                            If Not FilterAufmassErläuterungGesetzt Then
                                lAufmassPosSummen(anItem.PosKey) += anItem.Ergebnis
                            Else
                                If (Not FilterAufmassErläuterungFragment And anItem.Erlaeuterung = FilterAufmassErläuterung) Or
                                    (FilterAufmassErläuterungFragment) And anItem.Erlaeuterung.StartsWith(FilterAufmassErläuterung) Then
                                    lAufmassPosSummen(anItem.PosKey) += anItem.Ergebnis
                                End If
                            End If
                        End If
                    Next
                End If
            End If

            'gebucht
            If lPosAufmasseGebucht.Count > 0 Then
                For Each anItem In lPosAufmasseGebucht
                    If Not lAufmassPosSummen.ContainsKey(anItem.PosKey) Then
                        lAufmassPosSummen.Add(anItem.PosKey, 0)
                    End If
                    If Not FilterAufmassErläuterungGesetzt Then
                        lAufmassPosSummen(anItem.PosKey) += anItem.Ergebnis
                    Else
                        If (Not FilterAufmassErläuterungFragment And anItem.Erlaeuterung = FilterAufmassErläuterung) Or
                            (FilterAufmassErläuterungFragment) And anItem.Erlaeuterung.StartsWith(FilterAufmassErläuterung) Then
                            lAufmassPosSummen(anItem.PosKey) += anItem.Ergebnis
                        End If
                    End If
                Next
            End If

        End If

        Dim dAufmassGesamt As Decimal = 0
        ' Positions that no line refers to give 0.
        If lAufmassPosSummen.ContainsKey(myPos.PosKey) Then
            dAufmassGesamt = lAufmassPosSummen(myPos.PosKey)
        Else
            dAufmassGesamt = 0
        End If

        Get_Position_Aufmass_Gesamt2 = dAufmassGesamt

    End Function

    ''' <summary>
    ''' Stock total of one position from its own query, summing the quantity of each booking; a
    ''' Nothing list gives 0.
    ''' </summary>
    Private Function Get_Position_BstLager_Gesamt(ByRef myPos As cls_Position) As Decimal

        'gebucht
        Dim lBstLagerBuchungen As List(Of cls_ProjektBstLagerBelegBuchung) = getProjektBstLagerBelegBuchungenByPosKey(oProjekt.ProjNr, myPos.PosKey)

        Dim dBstLagerGesamt As Double = 0
        If Not lBstLagerBuchungen Is Nothing Then
            For Each anItem In lBstLagerBuchungen
                dBstLagerGesamt += anItem.Menge
            Next
        End If
        Get_Position_BstLager_Gesamt = dBstLagerGesamt

    End Function

    ''' <summary>
    ''' Loads all bookings of the project once, by passing an empty key, and sums their quantities
    ''' per PosKey; later calls only look up the dictionary and return 0 for keys without bookings.
    ''' </summary>
    Private Function Get_Position_BstLager_Gesamt2(ByRef myPos As cls_Position) As Decimal

        'gebucht
        If lBstLagerPosSummen Is Nothing Then
            lBstLagerPosSummen = New Dictionary(Of String, Decimal)
            Dim lBstLagerBuchungen As List(Of cls_ProjektBstLagerBelegBuchung) = getProjektBstLagerBelegBuchungenByPosKey(oProjekt.ProjNr, "")
            If lBstLagerBuchungen.Count > 0 Then
                For Each bookItem In lBstLagerBuchungen
                    If Not lBstLagerPosSummen.ContainsKey(bookItem.PosKey) Then
                        lBstLagerPosSummen.Add(bookItem.PosKey, 0)
                    End If
                    lBstLagerPosSummen(bookItem.PosKey) += bookItem.Menge
                Next
            End If
        End If
        Dim dBstLagerGesamt As Double = 0
        If lBstLagerPosSummen.ContainsKey(myPos.PosKey) Then
            dBstLagerGesamt = lBstLagerPosSummen(myPos.PosKey)
        End If

        Get_Position_BstLager_Gesamt2 = dBstLagerGesamt

    End Function

    ''' <summary>
    ''' Picks the list for the selected title: nothing for the placeholder, all positions, positions
    ''' without title via the key *, or the positions of the title before the colon. Views 1 and 3
    ''' first load the order and booked numbers, then the grid is rebuilt and the selection event
    ''' raised for the current row.
    ''' </summary>
    Friend Sub cb_Titel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Titel.SelectedIndexChanged
        If isInitialized Then
            Dim oPositionenAnzeige As List(Of cls_Position) = Nothing
            Select Case cb_Titel.SelectedItem
                Case _01TitelAuswählen
                    'NOOP
                Case _02TitelAlle
                    oPositionenAnzeige = oPositionen.oPositionen
                Case _03TitelOhne
                    oPositionenAnzeige = oPositionen.oPositionenInTitel("*")
                Case Else
                    'jetzt kommt der Titel als String mit 3 Zahlen im Text
                    Dim sPosNr As String = cb_Titel.SelectedItem.Split(":")(0)
                    oPositionenAnzeige = oPositionen.oPositionenInTitel(sPosNr)

            End Select

            If cb_Ansicht.SelectedIndex = 1 Or cb_Ansicht.SelectedIndex = 3 Then
                ' The lists are only created when one of them is Nothing; existing lists are kept
                ' and the numbers below are added to them.
                If lAufmasseBearbeitung Is Nothing Or lAufmasseGebucht Is Nothing Or lAufmasseUebertragen Is Nothing Then
                    lAufmasseBearbeitung = New List(Of Integer)
                    lAufmasseGebucht = New List(Of Integer)
                    lAufmasseUebertragen = New List(Of Integer)
                End If

                For Each auftragItem In getAuftraege(4, 0, 1, oProjekt.ProjNr, 0)
                    ' The PlanStunden value of each order is stored as an integer number; the last
                    ' argument, 0 or 1, picks the order state.
                    lAufmasseBearbeitung.Add(CInt(auftragItem.PlanStunden))
                Next
                For Each auftragItem In getAuftraege(4, 0, 1, oProjekt.ProjNr, 1)
                    lAufmasseUebertragen.Add(CInt(auftragItem.PlanStunden))
                Next

                For Each aufmassItem In getProjektAufmasse(oProjekt.ProjNr).zAufmassNummern
                    lAufmasseGebucht.Add(aufmassItem.Nummer)
                Next
            End If

            AktualisiereGrid_Positionen(oPositionenAnzeige)
            ' Raises the selection event for the row now selected, so the host sees the position
            ' after the list changes.
            Grid_Positionen_SelChange(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The text, long text, E/A and sub position boxes all rebuild the current list and then save
    ''' the four box states.
    ''' </summary>
    Private Sub cb_FilterTextpos_CheckedChanged(sender As Object, e As EventArgs) Handles cb_FilterTextpos.CheckedChanged
        If isInitialized And isGridInitialized Then
            AktualisiereGrid_Positionen(oPositionenInAnzeige)
            setComboBoxSettings()
        End If
    End Sub

    Private Sub cb_FilterLangtext_CheckedChanged(sender As Object, e As EventArgs) Handles cb_FilterLangtext.CheckedChanged
        If isInitialized And isGridInitialized Then
            AktualisiereGrid_Positionen(oPositionenInAnzeige)
            setComboBoxSettings()
        End If
    End Sub

    Private Sub cb_FilterOhneEA_CheckedChanged(sender As Object, e As EventArgs) Handles cb_FilterOhneEA.CheckedChanged
        If isInitialized And isGridInitialized Then
            AktualisiereGrid_Positionen(oPositionenInAnzeige)
            setComboBoxSettings()
        End If
    End Sub

    Private Sub cb_FilterNachtrag_CheckedChanged(sender As Object, e As EventArgs) Handles cb_FilterNachtrag.CheckedChanged
        If isInitialized And isGridInitialized Then
            ' Unchecking also resets the number and disables the box, so it can only be checked
            ' again through SetFilterNachtrag; this box is not part of the saved states.
            If Not cb_FilterNachtrag.Checked Then
                iFilterNachtrag = -1
                cb_FilterNachtrag.Text = "Nur Nachtrag"
                cb_FilterNachtrag.Checked = False
                cb_FilterNachtrag.Enabled = False
            End If
            AktualisiereGrid_Positionen(oPositionenInAnzeige)
        End If
    End Sub

    Private Sub cb_UPosAusblenden_CheckedChanged(sender As Object, e As EventArgs) Handles cb_FilterUPosAusblenden.CheckedChanged
        If isInitialized And isGridInitialized Then
            AktualisiereGrid_Positionen(oPositionenInAnzeige)
            setComboBoxSettings()
        End If
    End Sub

    ''' <summary>
    ''' The explanation filter button is hidden first and shown again only for views 1 and 3 when
    ''' the filter is not controlled from outside.
    ''' </summary>
    Private Sub cb_Ansicht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Ansicht.SelectedIndexChanged
        'Aufmass / evtl Statistik Filterbutton einblenden
        but_PositionAufmassFilter.Visible = False
        If isInitialized And isGridInitialized Then
            If cb_Ansicht.SelectedIndex = 1 Or cb_Ansicht.SelectedIndex = 3 Then
                If FilterAufmassExternKontrolliert Then
                    but_PositionAufmassFilter.Visible = False
                Else
                    but_PositionAufmassFilter.Visible = True
                End If
                ' Views 1 and 3 need the order and booked numbers before the grid asks for
                ' measured totals, so they are loaded here just as in the title handler.
                If lAufmasseBearbeitung Is Nothing Or lAufmasseGebucht Is Nothing Or lAufmasseUebertragen Is Nothing Then
                    lAufmasseBearbeitung = New List(Of Integer)
                    lAufmasseGebucht = New List(Of Integer)
                    lAufmasseUebertragen = New List(Of Integer)
                End If

                For Each auftragItem In getAuftraege(4, 0, 1, oProjekt.ProjNr, 0)
                    lAufmasseBearbeitung.Add(CInt(auftragItem.PlanStunden))
                Next
                For Each auftragItem In getAuftraege(4, 0, 1, oProjekt.ProjNr, 1)
                    lAufmasseUebertragen.Add(CInt(auftragItem.PlanStunden))
                Next

                For Each aufmassItem In getProjektAufmasse(oProjekt.ProjNr).zAufmassNummern
                    lAufmasseGebucht.Add(aufmassItem.Nummer)
                Next
            End If
            ' The current list is rebuilt even for views 0 and 2, so the extra columns are hidden
            ' again.
            AktualisiereGrid_Positionen(oPositionenInAnzeige)
        Else
            'Aufmass / evtl Statistik Filterbutton einblenden
            If cb_Ansicht.SelectedIndex = 1 Or cb_Ansicht.SelectedIndex = 3 Then
                If FilterAufmassExternKontrolliert Then
                    but_PositionAufmassFilter.Visible = False
                Else
                    but_PositionAufmassFilter.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the four boxes as 1 or 0 in the fixed order text, long text, E/A, sub positions, for
    ''' example 1|0|0|1, under the key CtrlPLVcb.
    ''' </summary>
    Private Sub setComboBoxSettings()
        Dim sContent As String = ""
        If cb_FilterTextpos.Checked Then
            sContent &= "1|"
        Else
            sContent &= "0|"
        End If
        If cb_FilterLangtext.Checked Then
            sContent &= "1|"
        Else
            sContent &= "0|"
        End If
        If cb_FilterOhneEA.Checked Then
            sContent &= "1|"
        Else
            sContent &= "0|"
        End If
        If cb_FilterUPosAusblenden.Checked Then
            sContent &= "1"
        Else
            sContent &= "0"
        End If

        Dim sBereich As String = "CtrlPLVcb"

        setGrdFeld(sBereich, sContent)
    End Sub

    ''' <summary>
    ''' Reads the string saved by setComboBoxSettings; an empty value or one without exactly four
    ''' fields leaves the boxes unchanged. Each field is compared with 1, so only 1 checks a box.
    ''' </summary>
    Private Sub loadComboBoxSetting()
        Dim sBereich As String = "CtrlPLVcb"
        Dim sContent As String = ""
        sContent = getGrdFeld(sBereich).GrdInhalt
        If Not sContent = "" Then
            Dim sFields() As String = sContent.Split("|"c)
            If sFields.Length = 4 Then
                If sFields(0) = 1 Then
                    cb_FilterTextpos.Checked = True
                Else
                    cb_FilterTextpos.Checked = False
                End If
                If sFields(1) = 1 Then
                    cb_FilterLangtext.Checked = True
                Else
                    cb_FilterLangtext.Checked = False
                End If
                If sFields(2) = 1 Then
                    cb_FilterOhneEA.Checked = True
                Else
                    cb_FilterOhneEA.Checked = False
                End If
                If sFields(3) = 1 Then
                    cb_FilterUPosAusblenden.Checked = True
                Else
                    cb_FilterUPosAusblenden.Checked = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the position search as a dialog; when positions were taken over, the grid shows just
    ''' those and no filters apply to them.
    ''' </summary>
    Private Sub but_PositionSuche_Click(sender As Object, e As EventArgs) Handles but_PositionSuche.Click
        Dim myForm As New frmProjektLVPositionssuche(objSettings, objConnector, "", oProjekt)
        myForm.initSuchart(True)
        myForm.ShowDialog()

        If myForm.bUebernahme Then
            If Not myForm.oUebernahmePositionen Is Nothing Then
                If myForm.oUebernahmePositionen.Count > 0 Then
                    If Not myForm.oUebernahmePositionen(0) Is Nothing Then
                        isGridInitialized = False
                        ' The title handler only checks isInitialized, so selecting all positions
                        ' still lists them and raises the selection event; the search result then
                        ' replaces that list.
                        cb_Titel.SelectedIndex = 1
                        isGridInitialized = True
                        oPositionenInAnzeige = myForm.oUebernahmePositionen
                        AktualisiereGrid_Positionen(oPositionenInAnzeige, True)
                        Grid_Positionen_SelChange(Nothing, Nothing)
                    End If
                End If
            End If
        End If


        ' The search form is made for this click only and is disposed once its result has been
        ' read.
        myForm.Dispose()
        myForm = Nothing
    End Sub

    ''' <summary>
    ''' Opens the info dialog for the position of the selected row and passes the current
    ''' explanation filter, so the dialog can use the same filter.
    ''' </summary>
    Private Sub but_PositionInfo_Click(sender As Object, e As EventArgs) Handles but_PositionInfo.Click
        If Grid_Positionen.RowSel > 0 Then
            If Not Grid_Positionen.GetData(Grid_Positionen.RowSel, "PosKey") Is Nothing Then
                Dim sGridPosition As String = Grid_Positionen.GetData(Grid_Positionen.RowSel, "PosKey").ToString
                Dim oPosition As cls_Position = oPositionen.getPositionByKey(sGridPosition)
                If Not oPosition Is Nothing Then

                    'das eigentliche Formular
                    Using myFormInfo As New frmProjektPositionsInfo(objSettings, objConnector, "", oProjekt, oPositionen, oPosition, FilterAufmassErläuterungGesetzt, FilterAufmassErläuterung, FilterAufmassErläuterungFragment)
                        myFormInfo.ShowDialog()
                    End Using

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The filter form is created once and kept, so it keeps its state for the next opening. Taking
    ''' a filter over sets it; closing without that clears a filter that was set; either way the
    ''' cascade runs again.
    ''' </summary>
    Private Sub but_PositionAufmassFilter_Click(sender As Object, e As EventArgs) Handles but_PositionAufmassFilter.Click
        'Änderung Filter
        If myErlFilter Is Nothing Then
            myErlFilter = New frmProjektAufmassErlaeuterungsfilter(objSettings, objConnector, oProjekt)
            myErlFilter.InitVorbereitungen()
        End If
        'Über ComboBox muss man mindestens einmal drüber
        myErlFilter.ShowDialog()
        If myErlFilter.bUebernahmeDurchgeführt Then
            'alten übernehmen
            FilterAufmassErläuterungGesetzt = True
            FilterAufmassErläuterungFragment = myErlFilter.bFragmentfilterAktiv
            ' The filter text is the current text of the form's explanation combo when it was
            ' taken over.
            FilterAufmassErläuterung = myErlFilter.cb_Erlaeuterung.Text
            If Not FilterAufmassErläuterungFragment Then
                cb_FilterAufmassErlaeuterung.Text = "Nur Aufmass in '" & FilterAufmassErläuterung & "'"
            Else
                cb_FilterAufmassErlaeuterung.Text = "Nur Aufmass in '" & FilterAufmassErläuterung & " * * *'"
            End If

            cb_FilterAufmassErlaeuterung.Visible = True

            'Filterkaskade anwenden
            lAufmasseBearbeitung = Nothing
            ' Dropping the number list and the sum cache makes the title handler load the numbers
            ' again and the next total lookup rebuild the cache with the new filter.
            lAufmassPosSummen = Nothing
            cb_Titel_SelectedIndexChanged(Nothing, Nothing)

        Else
            If FilterAufmassErläuterungGesetzt Then
                FilterAufmassErläuterungGesetzt = False
                FilterAufmassErläuterungFragment = False
                FilterAufmassErläuterung = ""
                cb_FilterAufmassErlaeuterung.Visible = False

                'Filterkaskade anwenden
                lAufmasseBearbeitung = Nothing
                lAufmassPosSummen = Nothing
                cb_Titel_SelectedIndexChanged(Nothing, Nothing)

            Else
                'NOOP
            End If
        End If

    End Sub

    ''' <summary>
    ''' A double click on a data row does the same as the info button.
    ''' </summary>
    Private Sub Grid_Positionen_DoubleClick(sender As Object, e As EventArgs) Handles Grid_Positionen.DoubleClick
        If Grid_Positionen.RowSel > 0 Then
            but_PositionInfo_Click(Nothing, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Header row 0 and rows without a PosKey raise nothing; otherwise the position is looked up by
    ''' key and sent to the subscribers.
    ''' </summary>
    Private Sub Grid_Positionen_SelChange(sender As Object, e As EventArgs) Handles Grid_Positionen.SelChange

        If Grid_Positionen.RowSel > 0 Then
            'welche Position betrifft das? 
            If Not Grid_Positionen.GetData(Grid_Positionen.RowSel, "PosKey") Is Nothing Then
                Dim sGridPosition As String = Grid_Positionen.GetData(Grid_Positionen.RowSel, "PosKey").ToString
                Dim oPosition As cls_Position = oPositionen.getPositionByKey(sGridPosition)
                If Not oPosition Is Nothing Then
                    RaiseEvent On_Positionsauswahl_Changed(oPosition)
                End If
            End If

        End If

    End Sub

End Class
