' Lets the user pick positions of a montage order and passes each picked one, with its grid
' quantity, to handlers of On_PositionUebernommen, or first choose the order from a list of local
' orders. The caller constructs the form, calls setQuellMontageauftrag and then initAnzeige: with
' an order, tab 0 loads its positions into Grid_Material; without one, tab 1 fills
' Grid_LokalAufträge. Choosing an order on tab 1 runs the same two calls and returns to tab 0. The
' GridComplete flags are cleared during rebuilds so change and click handlers ignore half-built
' grids, and iHistoryDaten goes into every load call.
Imports ALVEDOR.MOB.melriTix

Public Class frmAuftragsPositionsauswahl

#Region "Module level variables"
    ''' <summary>
    ''' Supplies the grid font sizes, display rights, storage-booking switch, order sorting and
    ''' plant display options that are read throughout the form.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector

    ''' <summary>
    ''' Cleared while the title list or the material grid is rebuilt;
    ''' cb_Mat_Titel_SelectedIndexChanged reacts only while it is True, so filling the title combo
    ''' does not start a second grid rebuild.
    ''' </summary>
    Private GridCompletePositionen As Boolean = True
    ''' <summary>
    ''' Set once initialisiereMaterialTabEinmalig has run, so the catalogue list and column
    ''' visibility are set up once per form instance and later orders reuse that setup.
    ''' </summary>
    Private bTabMaterialInitialisiert As Boolean = False
    Private bTabMaterialStartAktionenGelaufen As Boolean = False
    ''' <summary>
    ''' Order whose positions are shown on tab 0; Nothing makes initAnzeige open the order list
    ''' instead.
    ''' </summary>
    Private myAuftrag As cls_Auftrag = Nothing
    Private Param1 As String
    ''' <summary>
    ''' Passed unchanged to every clsFunctions load call for orders, positions, storage infos and
    ''' single positions; choosing an order from the list resets it to 0.
    ''' </summary>
    Private iHistoryDaten As Integer = 0

    ''' <summary>
    ''' Positions of myAuftrag as loaded by AktualisiereMaterialposFromDB; supplies the title rows
    ''' for the combo and the per-title position lists for the grid.
    ''' </summary>
    Private myPositionen As cls_Positionen
    ''' <summary>
    ''' Title key the material grid is limited to; it is empty after the title combo is reset, which
    ''' is also the key of the combo's first entry.
    ''' </summary>
    Private myPosTitelAktuell As String = ""


    'Für Auswahl Auftrag
    Private objListAufträge As List(Of cls_Auftrag)
    ''' <summary>
    ''' Lookup lists filled in batch by AktualisiereLokaleAufträge and searched row by row through
    ''' the getXFromList helpers, so an order row needs no database call of its own.
    ''' </summary>
    Private objListTermine As List(Of cls_Termin)
    Private objListAdressen As List(Of cls_Adresse)
    Private objListWAnlagen As List(Of cls_Wartungsanlage)
    Private objListW2Anlagen As List(Of cls_W2Anlage)

    ''' <summary>
    ''' It is False until the first order list has been built, so the take-over button on tab 1 does
    ''' nothing before that.
    ''' </summary>
    Private GridCompleteAufträge As Boolean = False 'nur wenn True auf events reagieren
    ''' <summary>
    ''' Order ID whose row is selected after the order list is built; stays -1 until
    ''' setQuellMontageauftrag receives an order with a positive ID.
    ''' </summary>
    Private iIDAuftragMarkierung As Integer = -1
    Private iSortColLast As Integer = -1 'letzte soriterte Spalte (-1 = unsortiert)
    ''' <summary>
    ''' Sort direction reapplied together with iSortColLast when the order list is rebuilt.
    ''' </summary>
    Private eSortOrder As C1.Win.C1FlexGrid.SortFlags
    'Zur Steuerung des Anzeigefilters
    Private Enum eAnzeigeFilter
        Filter_Alle = 0
        Filter_Terminiert 'Mit Termin
        Filter_Unterminiert 'Ohne Termin
        Filter_Heute 'Nur heutige Aufträge
        Filter_Morgen 'Nur morgige Aufträge
        Filter_DieseWoche
        Filter_NaechsteWoche
        Filter_NichtBegonnen
        Filter_Vergangenheit
        Filter_Archiviert
    End Enum
    ''' <summary>
    ''' Filter applied while the order list is built; starts at Filter_Alle.
    ''' </summary>
    Private Anzeigefilter As eAnzeigeFilter = eAnzeigeFilter.Filter_Alle
#End Region


#Region "Sub-Routinen"
    ''' <summary>
    ''' The ByRef parameters are only read here; the form keeps its own references to the settings
    ''' and connector objects.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector

    End Sub

    ''' <summary>
    ''' Stores the order and context that the next initAnzeige works on; apart from the material
    ''' grid font it loads and draws nothing.
    ''' </summary>
    Public Sub setQuellMontageauftrag(ByVal oAuftrag As cls_Auftrag, ByVal sParam1 As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer)
        myAuftrag = oAuftrag
        Dim iMontageArt As Integer = 0
        If iMontageauftragsART >= 0 Then iMontageArt = iMontageauftragsART
        Param1 = sParam1

        ' A missing order, or one with an ID of 0 or below, leaves the previous highlight ID in
        ' place.
        If oAuftrag IsNot Nothing Then
            If oAuftrag.ID > 0 Then iIDAuftragMarkierung = oAuftrag.ID
        End If

        ' Me. is needed because the parameter has the same name as the field.
        Me.iHistoryDaten = iHistoryDaten

        'ggfs. Grid-Font setzen...
        Grid_Material.Font = New Drawing.Font(Grid_Material.Font.FontFamily, objSettings.GridErfFontSize)
    End Sub

    ''' <summary>
    ''' Entry point after setQuellMontageauftrag: loads and shows the order's positions, or falls
    ''' back to the order list on tab 1 when no order was set.
    ''' </summary>
    Public Sub initAnzeige()
        If myAuftrag IsNot Nothing Then
            ' The first order shown decides the one-time column setup; the guard skips it on every
            ' later call.
            If Not bTabMaterialInitialisiert Then initialisiereMaterialTabEinmalig()

            'Für gewählten Auftrag Material anzeigen
            AktualisiereMaterialposFromDB()
            AktualisiereMaterialposTitelanzeige()
            AktualisiereMaterialposGrid()
        Else
            ' Building the list first lets the tab-change handler skip its own rebuild when at
            ' least one order row was added.
            AktualisiereLokaleAufträge()
            TabControl1.SelectedIndex = 1
        End If

    End Sub

    ''' <summary>
    ''' Prepares the catalogue choices and column visibility once; it reads myAuftrag, which
    ''' initAnzeige has checked for Nothing before calling.
    ''' </summary>
    Private Sub initialisiereMaterialTabEinmalig()
        'Menu NICHT vorher Datenbanken-abhängig machen... Bei Monteursübergreifender DB-Arbeit KAtalogkZ nicht übereinstimmend...
        Dim sComboList As String
        ' The combo list is pipe-separated: the fixed entries '_man' and '_txt' come first, then
        ' one entry per catalogue code, matching the values AktualisiereMaterialposGrid writes
        ' into the Katalog column.
        sComboList = "|_man|_txt|"
        For Each oKatalog As cls_Katalog In clsFunctions.getKataloge()
            sComboList &= oKatalog.KatZ & "|"
        Next
        Grid_Material.Cols("Katalog").ComboList = sComboList

        'Rechteabhängigkeiten Anzeige Preise       
        If objSettings.GetRight(clsSettings.BenutzerRecht.MONTAGE_ANZEIGE_ALLGEMEIN_EP) < 1 And objSettings.GetRight(clsSettings.BenutzerRecht.MONTAGE_ANZEIGE_ALLGEMEIN_GP) < 1 Then
            Grid_Material.Cols("EP").Visible = False
            Grid_Material.Cols("GP").Visible = False
        Else
            Grid_Material.Cols("EP").Visible = True
            Grid_Material.Cols("GP").Visible = True
        End If

        'Lagerbuchung aktiv und Materialherkunft ist auch nur bei erfassten Meldungen relevant
        If objSettings.AllgLagerbuchungAktiv = 1 And myAuftrag.MontageauftragsART = 0 And iHistoryDaten = 0 Then
            'Für uc_VorOrtBuchung
            Grid_Material.Cols("Material aus").Visible = True
            Grid_Material.Cols("Material mit").Visible = True
            Grid_Material.Cols("Material Bem").Visible = True
        Else
            'Für uc_VorOrtBuchung
            Grid_Material.Cols("Material aus").Visible = False
            Grid_Material.Cols("Material mit").Visible = False
            Grid_Material.Cols("Material Bem").Visible = False
        End If

        ' Set last, so an exception above lets the setup run again on the next initAnzeige.
        bTabMaterialInitialisiert = True
    End Sub
    ''' <summary>
    ''' Replaces myPositionen with a fresh load keyed by order number, order type and history flag.
    ''' </summary>
    Private Sub AktualisiereMaterialposFromDB()
        myPositionen = clsFunctions.getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, iHistoryDaten)
    End Sub

    ''' <summary>
    ''' Rebuilds the title filter combo from myPositionen and resets the current title to empty.
    ''' </summary>
    Private Sub AktualisiereMaterialposTitelanzeige()
        'ggfs. PosTitel-Anzeige aktualisieren...
        If cb_Mat_Titel.Items.Count > 0 Then

            cb_Mat_Titel.SelectedIndex = -1
            cb_Mat_Titel.Items.Clear()
            myPosTitelAktuell = ""

            cb_Mat_Titel.Visible = False
            lbl_Mat_Titel.Visible = False

        End If

        If cb_Mat_Titel.Items.Count = 0 Then

            ' Blocks the SelectedIndexChanged handler while items are added and index 0 is
            ' selected; initAnzeige draws the grid itself afterwards.
            GridCompletePositionen = False
            ' With no title rows the combo and label stay hidden and myPosTitelAktuell keeps its
            ' empty value.
            If myPositionen.oTitelPositionen.Count > 0 Then
                cb_Mat_Titel.Visible = True
                lbl_Mat_Titel.Visible = True
                ' Each item carries display text plus a key; the first key is empty, so selecting
                ' it sets myPosTitelAktuell back to empty.
                cb_Mat_Titel.Items.Add("Alle anzeigen", "")
                For Each oPos As cls_Position In myPositionen.oTitelPositionen
                    ' Display text joins title and first text with two spaces, e.g. title '02' and
                    ' text 'Heizung' give '02  Heizung'; the bare title is the key.
                    cb_Mat_Titel.Items.Add(oPos.PosTitel & "  " & oPos.PosText1, oPos.PosTitel)
                Next
                cb_Mat_Titel.SelectedIndex = 0

            Else

                cb_Mat_Titel.Visible = False
                lbl_Mat_Titel.Visible = False
            End If
            GridCompletePositionen = True
        End If
    End Sub

    ''' <summary>
    ''' Redraws Grid_Material from the positions of the current title, one row per position except
    ''' sum rows, setting read-only state, colours and, with storage booking on, the storage
    ''' columns.
    ''' </summary>
    Private Sub AktualisiereMaterialposGrid()
        Dim iRow As Integer
        GridCompletePositionen = False
        Grid_Material.Redraw = False
        clsFunctions.ClearGrid(Grid_Material)

        Grid_Material.Font = New Drawing.Font(Grid_Material.Font.FontFamily, objSettings.GridErfFontSize)

        ' Row 0 is the header, so data rows start at 1; iRow advances only for rows actually
        ' added, keeping it equal to the index of the row just created.
        iRow = 1
        For Each oPos As cls_Position In myPositionen.oPositionenInTitel(myPosTitelAktuell)

            'Ggfs. auf D.ZZZZZZ hier drehen, damit nur die Zwischensummen bei Stundenansatz angezeigt werden!!!
            If oPos.PosSaSZ = "D" And oPos.PosUNr = "ZZZZZZ" Then

                'Nicht anzeigen,da Summenposition
            Else

                ' The row object is kept for per-row editing and styles, while cell values are
                ' written by the index iRow.
                Dim gridRow As C1.Win.C1FlexGrid.Row = Grid_Material.Rows.Add
                ' Rows with PosSaKZ 'Z', 'T', or 'P' combined with PosSaSZ 'U' or 'D' cannot be
                ' edited in the grid.
                If oPos.PosSaKZ = "Z" Then
                    gridRow.AllowEditing = False
                End If

                If oPos.PosSaKZ = "T" Then
                    gridRow.AllowEditing = False
                End If
                If oPos.PosSaKZ = "P" And (oPos.PosSaSZ = "U" Or oPos.PosSaSZ = "D") Then
                    gridRow.AllowEditing = False
                End If

                ' Rows get 2.05 times the default height, leaving room for the two-line Pos and
                ' Artikeltext values; a default of 20 gives 41.
                gridRow.Height = 2.05 * Grid_Material.Rows.DefaultSize

                ' The ID column holds PosKey, which but_Übernahme_Click later uses to reload the
                ' position.
                Grid_Material.SetData(iRow, "ID", oPos.PosKey, False)
                'Nachfolgende Zuweisungen nach jeweils zugeordneten Funktionen auslagern...              
                Dim sPosText1 As String = ""
                ' sPosText1 is a label placed above the position number; the later checks for 'B'
                ' and 'T' overwrite it, and codes not listed leave it empty.
                If oPos.PosSaKZ = "P" Then
                    'Tausch- oder Nebenposition
                    Select Case oPos.PosSaSZ
                        Case "E"
                            sPosText1 = "EVENTUAL"
                        Case "A"
                            'Alternativposition
                            Select Case oPos.PosZsKZ
                                Case "B" 'Custom
                                    sPosText1 = "EVENTUAL"
                                Case "" 'Vario
                                    sPosText1 = "ALTERNATIV"
                                Case "G" 'Garantie
                                    sPosText1 = "GARANTIE"
                                Case "K" 'Kulanz
                                    sPosText1 = "KULANZ"
                            End Select
                    End Select
                End If

                If oPos.PosSaKZ = "B" Then
                    Select Case oPos.PosTexKZ
                        Case "2"
                            sPosText1 = "KEIN AUSDRUCK"
                        Case "3"
                            sPosText1 = "KEIN AUSDRUCK"
                    End Select
                End If

                If oPos.PosSaKZ = "T" Then
                    sPosText1 = "TITEL"
                End If

                Dim sPos As String = ""

                ' Builds the shown position number from title, dot, number and, for PosSaSZ 'U',
                ' '.PosUNr': title '01', number '0010', sub-number '02' give '01.0010.02'. Title
                ' rows get no dot after the title.
                If oPos.PosTitel <> "" Then
                    sPos = oPos.PosTitel
                    If oPos.PosSaKZ <> "T" Then sPos &= "."
                End If

                sPos &= oPos.PosNr

                If oPos.PosSaSZ = "U" Then
                    sPos &= "." & oPos.PosUNr
                End If
                If oPos.PosSaSZ = "D" And oPos.PosUNr = "ZZZZZZ" Then
                    sPos &= "." & oPos.PosUNr
                End If

                ' With a label the cell shows two lines, e.g. 'EVENTUAL' above '01.0010'.
                If sPosText1 <> "" Then
                    Grid_Material.SetData(iRow, "Pos", sPosText1 & vbNewLine & sPos, False)
                Else
                    Grid_Material.SetData(iRow, "Pos", sPos, False)
                End If


                Grid_Material.SetData(iRow, "Menge", oPos.PosMenge, False)
                ' Text and title rows carry no quantity, cost type or prices; those cells are set
                ' to Nothing after the normal value was written.
                If oPos.PosSaKZ = "B" Or oPos.PosSaKZ = "T" Then
                    Grid_Material.SetData(iRow, "Menge", Nothing, False)
                End If


                Grid_Material.SetData(iRow, "Einheit", oPos.PosEinh, False)
                ' Katalog is the first four characters of PosArtNr and Artikelnummer the rest:
                ' 'ABCD1234' gives 'ABCD' and '1234'; exactly four characters give the code and an
                ' empty article number, fewer give '_man'. Text rows show '_txt', title rows four
                ' spaces.
                Dim sKatalog As String = "_man"
                If oPos.PosArtNr.Length >= 4 Then sKatalog = oPos.PosArtNr.Substring(0, 4)
                If oPos.PosSaKZ = "B" Then sKatalog = "_txt"
                If oPos.PosSaKZ = "T" Then sKatalog = "    "

                Grid_Material.SetData(iRow, "Katalog", sKatalog, False)

                Dim sArtikelnummer As String = ""
                If oPos.PosArtNr.Length > 4 Then
                    sArtikelnummer = oPos.PosArtNr.Substring(4, oPos.PosArtNr.Length - 4)

                    ' Article numbers starting with CHECK in any letter case are drawn in dark
                    ' green.
                    If sArtikelnummer.ToUpper.StartsWith("CHECK") Then
                        gridRow.StyleNew.ForeColor = Drawing.Color.DarkGreen
                        gridRow.StyleDisplay.ForeColor = Drawing.Color.DarkGreen
                    End If

                End If
                Grid_Material.SetData(iRow, "Artikelnummer", sArtikelnummer, False)


                Dim sArtikeltext As String = oPos.PosText1
                If oPos.PosText2 <> "" Then sArtikeltext &= vbNewLine & oPos.PosText2

                ' Text rows show the long text instead of text 1 and 2; RTF content, recognised by
                ' its '{\rtf' start, is converted to plain text before display.
                If oPos.PosSaKZ = "B" Then
                    sArtikeltext = oPos.PosLText ' langtext ersetzt arti

                    If sArtikeltext.StartsWith("{\rtf") Then
                        'RTF-Text --> Convert to Text only
                        sArtikeltext = clsFunctions.ConvertRtfToText(sArtikeltext)
                    End If
                End If

                Grid_Material.SetData(iRow, "Artikeltext", sArtikeltext, False)
                Grid_Material.SetData(iRow, "KA", oPos.PosKoArt, False)
                If oPos.PosSaKZ = "B" Or oPos.PosSaKZ = "T" Then
                    Grid_Material.SetData(iRow, "KA", Nothing, False)
                End If
                Grid_Material.SetData(iRow, "EP", oPos.PosEP, False)
                If oPos.PosSaKZ = "B" Or oPos.PosSaKZ = "T" Then
                    Grid_Material.SetData(iRow, "EP", Nothing, False)
                End If

                Grid_Material.SetData(iRow, "GP", oPos.PosGP, False)
                If oPos.PosSaKZ = "B" Or oPos.PosSaKZ = "T" Then
                    Grid_Material.SetData(iRow, "GP", Nothing, False)
                End If
                'ist Position veraendert worden? Dann farblich kennzeichnen
                If oPos.PosKeyORG <> "" And oPos.PosInfo = "xMMx" Then
                    gridRow.StyleNew.BackColor = Drawing.Color.GreenYellow
                    gridRow.StyleDisplay.BackColor = Drawing.Color.DarkSeaGreen
                End If
                ' P rows with sub code U or D get dark red text, the same rows that were made
                ' read-only above.
                If oPos.PosSaKZ = "P" And (oPos.PosSaSZ = "U" Or oPos.PosSaSZ = "D") Then
                    gridRow.StyleNew.ForeColor = Drawing.Color.DarkRed
                    gridRow.StyleDisplay.ForeColor = Drawing.Color.DarkRed
                End If


                ' Raw key and code values are stored in their own columns next to the formatted
                ' display values.
                Grid_Material.SetData(iRow, "PosKeyORG", oPos.PosKeyORG, False)
                Grid_Material.SetData(iRow, "PosSaKZ", oPos.PosSaKZ, False)
                Grid_Material.SetData(iRow, "PosSaSZ", oPos.PosSaSZ, False)
                Grid_Material.SetData(iRow, "PosSync", oPos.PosSync, False)
                Grid_Material.SetData(iRow, "PosInfo", oPos.PosInfo, False)
                ' PosLT shows 'vorh.' when a long text exists; otherwise the cell stays as the
                ' grid clear left it.
                If oPos.PosLText <> "" Then Grid_Material.SetData(iRow, "PosLT", "vorh.", False)


                ' Storage data is filled whenever storage booking is on, even when the storage
                ' columns were hidden in the one-time setup; it costs one lookup call per
                ' displayed position.
                If objSettings.AllgLagerbuchungAktiv = 1 Then

                    Dim iBuchungArt_IDWidget As Integer = -1
                    Dim bPositionReadOnly As Boolean = False
                    Dim dMengeVerbraucht As Double = 0.0
                    Dim sBemerkung As String = ""
                    Dim oListePosLager As List(Of cls_PositionLager) = clsFunctions.getAuftragPositionLagerinfos(oPos.PosKey, myAuftrag.MontageauftragsART, iHistoryDaten)
                    If oListePosLager IsNot Nothing Then
                        ' An empty list leaves iBuchungArt_IDWidget at -1, so the Select below
                        ' sets nothing and the 'Baustellenlager*' text written here stays.
                        If oListePosLager.Count = 0 Then
                            'Transferierte Position 

                            Grid_Material.SetData(iRow, "Material aus", "Baustellenlager*", False) 'Bester Ersatz
                            'Setzen auf Transfer-Bm
                            sBemerkung = "Übertragene Position ohne Buchung"
                            'ReadOnly
                            bPositionReadOnly = True

                        ElseIf oListePosLager.Count = 1 Then

                            iBuchungArt_IDWidget = oListePosLager(0).BuchungsArt
                            ' A single booking of type 10 that already has a BstLagerBuchungID is
                            ' locked; its quantity and remark are shown as they are.
                            If iBuchungArt_IDWidget = 10 And oListePosLager(0).BstLagerBuchungID > 0 Then bPositionReadOnly = True
                            dMengeVerbraucht = oListePosLager(0).BuchungsMenge
                            sBemerkung = oListePosLager(0).Bemerkung

                        ElseIf oListePosLager.Count > 1 Then
                            'Transfer und Verbrauch kombiniert -->Verbrauch übernehmen
                            iBuchungArt_IDWidget = 99
                            ' Several bookings are shown as one locked row: quantities are summed
                            ' and non-empty remarks joined line by line, e.g. 2.5 and 1.5 give 4
                            ' with source 'gemischt' (code 99).
                            bPositionReadOnly = True

                            For Each oPosLager As cls_PositionLager In oListePosLager
                                dMengeVerbraucht += oPosLager.BuchungsMenge
                                If oPosLager.Bemerkung <> "" Then sBemerkung &= oPosLager.Bemerkung & vbNewLine
                            Next

                        End If

                        ' Maps the booking type code to the source text in 'Material aus'; any
                        ' other code leaves the cell unchanged.
                        Select Case iBuchungArt_IDWidget
                            Case 30
                                Grid_Material.SetData(iRow, "Material aus", "KFZ", False)
                            Case 10
                                Grid_Material.SetData(iRow, "Material aus", "Baustellenlager", False)
                            Case 20
                                Grid_Material.SetData(iRow, "Material aus", "Extern", False)
                            Case 40
                                Grid_Material.SetData(iRow, "Material aus", "Hauptlager", False)
                            Case 99
                                Grid_Material.SetData(iRow, "Material aus", "gemischt", False)
                        End Select

                        ' LagerReadOnly is stored as 1 or 0 in the grid row, where later code can
                        ' read it.
                        If bPositionReadOnly Then
                            Grid_Material.SetData(iRow, "LagerReadOnly", 1, False)
                        Else
                            Grid_Material.SetData(iRow, "LagerReadOnly", 0, False)
                        End If

                        Grid_Material.SetData(iRow, "Material mit", dMengeVerbraucht, False)
                        Grid_Material.SetData(iRow, "Material Bem", sBemerkung, False)
                    End If

                End If

                iRow += 1
            End If
        Next
        ' Column autosize needs at least one data row besides the header; row autosize runs
        ' whenever the grid has any row.
        If objSettings.GridErfAutoSizeCol = 1 And Grid_Material.Rows.Count > 1 Then Grid_Material.AutoSizeCols()
        If objSettings.GridErfAutoSizeRow = 1 And Grid_Material.Rows.Count >= 1 Then Grid_Material.AutoSizeRows()
        Grid_Material.Redraw = True
        GridCompletePositionen = True
    End Sub

    ''' <summary>
    ''' Loads the local orders for tab 1, fetches their addresses, appointments and plant data in
    ''' batch, writes one grid row per order, removes rows the display filter rejects, restores the
    ''' highlighted order and applies sorting.
    ''' </summary>
    Public Sub AktualisiereLokaleAufträge()
        ' While False, the take-over button on tab 1 does nothing.
        GridCompleteAufträge = False

        Dim iID As Integer = -1
        Dim sAuftrNr As String = ""
        Dim sSuchbegriff As String = ""

        '-1 bedeutet alle Monteure / Summe aus 1 (eigener Monteur) und 2 (andere Monteure)
        objListAufträge = clsFunctions.getAuftraege(0, 0, iID, sAuftrNr, iHistoryDaten)

        ' Address numbers and appointment IDs are collected as they come, duplicates included;
        ' plant numbers are kept unique and split by Anlagenart for the two plant lookups.
        Dim lstAdrNrGes As New List(Of String)
        Dim lstTerminID As New List(Of Integer)
        Dim lstWartungsanlagen As New List(Of String)
        Dim lstW2Anlagen As New List(Of String)
        For Each oAuftrag As cls_Auftrag In objListAufträge
            If oAuftrag.AdrNrGes <> "" Then lstAdrNrGes.Add(oAuftrag.AdrNrGes)
            If oAuftrag.TerminId > 0 Then lstTerminID.Add(oAuftrag.TerminId)

            ' Only orders with VorgangsArt 2 and a plant number contribute; Anlagenart 2 goes to
            ' the maintenance-plant list, 1 to the W2 list, other values to neither.
            If oAuftrag.VorgangsArt = 2 And oAuftrag.WAnlagenNr <> "" Then
                If oAuftrag.Anlagenart = 2 Then
                    If Not lstWartungsanlagen.Contains(oAuftrag.WAnlagenNr) Then lstWartungsanlagen.Add(oAuftrag.WAnlagenNr)
                ElseIf oAuftrag.Anlagenart = 1 Then
                    If Not lstW2Anlagen.Contains(oAuftrag.WAnlagenNr) Then lstW2Anlagen.Add(oAuftrag.WAnlagenNr)
                End If
            End If
        Next

        ' Each lookup list is requested only when at least one key was collected.
        If lstAdrNrGes.Count > 0 Then objListAdressen = clsFunctions.getAdressen(lstAdrNrGes)
        If lstTerminID.Count > 0 Then objListTermine = clsFunctions.getTermine(lstTerminID)
        ' The five plant columns are shown and plant data loaded only when this setting is on;
        ' otherwise the columns are hidden and no plant query is made.
        If objSettings.AUEAnzeigeWAnlageKopfdaten Then
            Grid_LokalAufträge.Cols("WAnlagenBezeichnung").Visible = True
            Grid_LokalAufträge.Cols("WAnlagenBemerkung").Visible = True
            Grid_LokalAufträge.Cols("WAnlagenOrt").Visible = True
            Grid_LokalAufträge.Cols("WAnlagenArt").Visible = True
            Grid_LokalAufträge.Cols("WAnlagenSelekt").Visible = True
            If lstWartungsanlagen.Count > 0 Then
                objListWAnlagen = clsFunctions.getWartungsanlagen(lstWartungsanlagen)
                ' Numbers with Anlagenart 2 are queried twice, as maintenance plants and as W2
                ' plants with second argument 2; the row fill below tries the W2 entry first.
                objListW2Anlagen = clsFunctions.getW2Anlagen(lstWartungsanlagen, 2)
            End If

            If lstW2Anlagen.Count > 0 Then
                ' The first query may return Nothing or may not have run, so a list is created before appending.
                If objListW2Anlagen Is Nothing Or lstWartungsanlagen.Count = 0 Then objListW2Anlagen = New List(Of cls_W2Anlage)
                ' Anlagenart 1 numbers are queried with second argument 1 and appended, so one
                ' list holds the W2 entries of both kinds.
                objListW2Anlagen.AddRange(clsFunctions.getW2Anlagen(lstW2Anlagen, 1))
            End If

        Else
            Grid_LokalAufträge.Cols("WAnlagenBezeichnung").Visible = False
            Grid_LokalAufträge.Cols("WAnlagenBemerkung").Visible = False
            Grid_LokalAufträge.Cols("WAnlagenOrt").Visible = False
            Grid_LokalAufträge.Cols("WAnlagenArt").Visible = False
            Grid_LokalAufträge.Cols("WAnlagenSelekt").Visible = False
        End If

        'Abteilungsdaten an sich
        Dim objListAbt As List(Of cls_ErlGrp) = clsFunctions.getErlGrpList()
        ' Department texts keyed by AbtNr; when a number occurs twice the first entry is kept.
        Dim dictAbt As New Dictionary(Of Integer, cls_ErlGrp)
        If objListAbt IsNot Nothing Then
            For Each oErlgrp As cls_ErlGrp In objListAbt
                If Not dictAbt.ContainsKey(oErlgrp.AbtNr) Then dictAbt.Add(oErlgrp.AbtNr, oErlgrp)
            Next
        End If

        ' Redraw stays off until all rows are written, filtered and sorted.
        Grid_LokalAufträge.Redraw = False
        'Fonts setzen
        Grid_LokalAufträge.Font = New Drawing.Font(Grid_LokalAufträge.Font.FontFamily, objSettings.GridUebFontSize)
        clsFunctions.ClearGrid(Grid_LokalAufträge)

        Dim iRowAktMarkierung As Integer = -1
        ' Column indexes are resolved once for the per-row SetCellImage calls, which take an index
        ' rather than a name.
        Dim hColBemerkung As Integer = Grid_LokalAufträge.Cols.IndexOf("Bemerkung")
        Dim hColAttachments As Integer = Grid_LokalAufträge.Cols.IndexOf("Anhänge")

        ' iCurrRow must equal the index of the row just added; it advances only when a row stays,
        ' so a removed row's index is reused by the next Rows.Add.
        Dim iCurrRow As Integer = 1
        For Each oAuftrag As cls_Auftrag In objListAufträge
            Dim oZeile As C1.Win.C1FlexGrid.Row = Grid_LokalAufträge.Rows.Add
            ' Order rows get 2.1 times the default height for their two-line cells; a default of
            ' 20 gives 42.
            oZeile.Height = 2.1 * Grid_LokalAufträge.Rows.DefaultSize

            ' Per-row appointment state that the display filter reads at the end of the loop.
            Dim bTerminDefiniert As Boolean = False
            Dim dtTerminCompare As DateTime = DateTime.MinValue
            ' Column 0 gets a clock or lock image and TxtStatus a code with text; a status not
            ' listed here gets neither.
            Select Case oAuftrag.MOBStatus
                Case 0
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_1)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "0 - Übertragen/Angelegt")

                Case 100
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_run)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "100 - Läuft")
                Case 101
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_run)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "101 - Läuft")
                Case 102
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_run)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "102 - Läuft")

                Case 200
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_pause)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "200 - Pause")
                Case 201
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_pause)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "201 - Pause")
                Case 202
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_pause)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "202 - Pause")

                Case 300
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_stop)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "300 - Beendet")
                Case 301
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_stop)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "301 - Beendet")
                Case 302
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.clock_stop)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "302 - Beendet")

                Case 400
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.lock_time)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "400 - Abgeschlossen")
                Case 410
                    Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.lock_warning)
                    Grid_LokalAufträge.SetData(iCurrRow, "TxtStatus", "410 - Geparkt")
            End Select
            ' Set after the status image, so the star replaces it for flagged orders.
            If oAuftrag.AmpelKennzeichenMobMonteur Then
                Grid_LokalAufträge.SetCellImage(iCurrRow, 0, My.Resources.star_red_32)
            End If


            Grid_LokalAufträge.SetData(iCurrRow, "ID", oAuftrag.ID, False)
            ' Records the grid row of the order to highlight; the index is taken before the
            ' display filter runs.
            If oAuftrag.ID = iIDAuftragMarkierung Then iRowAktMarkierung = iCurrRow

            Grid_LokalAufträge.SetData(iCurrRow, "AuftrNr", oAuftrag.Montageauftragsnummer, False)
            Grid_LokalAufträge.SetData(iCurrRow, "Betreff", oAuftrag.Betreff, False)
            ' ZuVorgang shows the process type word above the process number; VorgangsArt values
            ' other than 0 to 3 leave the cell empty.
            Select Case oAuftrag.VorgangsArt
                Case 0
                    Grid_LokalAufträge.SetData(iCurrRow, "ZuVorgang", "Regie" & vbNewLine & oAuftrag.VorgangsNr, False)
                Case 1
                    Grid_LokalAufträge.SetData(iCurrRow, "ZuVorgang", "Projekt" & vbNewLine & oAuftrag.VorgangsNr, False)
                Case 2
                    Grid_LokalAufträge.SetData(iCurrRow, "ZuVorgang", "Wartung" & vbNewLine & oAuftrag.VorgangsNr, False)
                Case 3
                    Grid_LokalAufträge.SetData(iCurrRow, "ZuVorgang", "Sonstiges" & vbNewLine & oAuftrag.VorgangsNr, False)
            End Select

            Grid_LokalAufträge.SetData(iCurrRow, "Status", oAuftrag.Status, False)

            ' Address source: the looked-up address when AdrNrGes is set and found, the raw
            ' AdrNrGes when it is not found, and the order's own address fields when AdrNrGes is
            ' empty.
            Dim oAdr As cls_Adresse = Nothing
            If oAuftrag.AdrNrGes <> "" Then
                oAdr = getAdresseFromList(oAuftrag.AdrNrGes)
                If oAdr IsNot Nothing Then
                    ' A street address is preferred; without one the post-box fields are used if
                    ' either is filled, shown as 'PF: ' plus post-box PLZ and Ort above 'PF: '
                    ' plus post-box street; otherwise the street layout is written with its empty
                    ' street.
                    If oAdr.Strasse <> "" Then
                        Grid_LokalAufträge.SetData(iCurrRow, "Adresse", oAdr.PLZ & " " & oAdr.Ort & vbNewLine & oAdr.Strasse, False)
                    ElseIf oAdr.StrassePstf <> "" Or oAdr.OrtPstf <> "" Then
                        Grid_LokalAufträge.SetData(iCurrRow, "Adresse", "PF: " & oAdr.PLZPstf & " " & oAdr.OrtPstf & vbNewLine & "PF: " & oAdr.StrassePstf, False)
                    Else
                        Grid_LokalAufträge.SetData(iCurrRow, "Adresse", oAdr.PLZ & " " & oAdr.Ort & vbNewLine & oAdr.Strasse, False)
                    End If

                    ' AuftrGeber shows the address name above the order's AuftrGeber text, or
                    ' above the address Zusatz when that text is empty.
                    If oAuftrag.AuftrGeber <> "" Then
                        Grid_LokalAufträge.SetData(iCurrRow, "AuftrGeber", oAdr.Name & " " & oAdr.Vorname & vbNewLine & oAuftrag.AuftrGeber, False)
                    Else
                        Grid_LokalAufträge.SetData(iCurrRow, "AuftrGeber", oAdr.Name & " " & oAdr.Vorname & vbNewLine & oAdr.Zusatz, False)
                    End If
                Else
                    Grid_LokalAufträge.SetData(iCurrRow, "Adresse", oAuftrag.AdrNrGes, False)
                    Grid_LokalAufträge.SetData(iCurrRow, "AuftrGeber", oAuftrag.AuftrGeber, False)
                End If
            Else
                Grid_LokalAufträge.SetData(iCurrRow, "Adresse", oAuftrag.PLZ & " " & oAuftrag.Ort & vbNewLine & oAuftrag.Strasse, False)
                Grid_LokalAufträge.SetData(iCurrRow, "AuftrGeber", oAuftrag.Name & vbNewLine & oAuftrag.AuftrGeber, False)
            End If

            ' An appointment ID takes precedence over the order's own Termin date;
            ' bTerminDefiniert and dtTerminCompare record the outcome for the display filter.
            If oAuftrag.TerminId > 0 Then
                bTerminDefiniert = True
                ' If the ID is not in the loaded list, bTerminDefiniert stays True while
                ' dtTerminCompare keeps DateTime.MinValue, and the date filters compare against
                ' that value.
                Dim oTermin As cls_Termin = getTerminFromList(oAuftrag.TerminId)
                If oTermin IsNot Nothing Then
                    Dim dtTermDat As Date = New DateTime(1960, 1, 1)
                    ' Appointments earlier than the cutoff built on the previous line count as
                    ' undefined and leave the cell empty.
                    If oTermin.TerminVon >= dtTermDat Then

                        ' TerminArt 'X', in either letter case, puts a 'FIX-Termin !' line before
                        ' the description.
                        If oTermin.TerminArt.ToUpper = "X" Then
                            ' SetData with True lets the grid convert the value to the column's
                            ' data type, unlike the False calls used for most other cells.
                            Grid_LokalAufträge.SetData(iCurrRow, "Termin", oTermin.TerminVon, True)
                            Grid_LokalAufträge.SetData(iCurrRow, "Termintext", "FIX-Termin !" & vbNewLine & oTermin.Beschreibung, True)
                        Else
                            Grid_LokalAufträge.SetData(iCurrRow, "Termin", oTermin.TerminVon, True)
                            Grid_LokalAufträge.SetData(iCurrRow, "Termintext", oTermin.Beschreibung, True)
                        End If
                        dtTerminCompare = oTermin.TerminVon


                    Else
                        bTerminDefiniert = False
                        Grid_LokalAufträge.SetData(iCurrRow, "Termin", Nothing, True)
                    End If
                Else
                    'Termin zwar zugeordnet aber nicht da
                    Grid_LokalAufträge.SetData(iCurrRow, "Termin", Nothing, True)
                End If
            Else
                ' Without an appointment ID, DateTime.MinValue in the order's Termin means no
                ' date.
                If oAuftrag.Termin = DateTime.MinValue Then
                    bTerminDefiniert = False
                    Grid_LokalAufträge.SetData(iCurrRow, "Termin", Nothing, True)
                Else
                    bTerminDefiniert = True
                    Grid_LokalAufträge.SetData(iCurrRow, "Termin", oAuftrag.Termin, True)
                    dtTerminCompare = oAuftrag.Termin
                End If
            End If

            Grid_LokalAufträge.SetData(iCurrRow, "Kategorie", oAuftrag.Kategorie, False)

            ' The plant number gets '(Gruppenanlage)' on a second line for Anlagenart 1.
            Dim sAnlNr As String = ""
            If oAuftrag.WAnlagenNr <> "" Then
                sAnlNr = oAuftrag.WAnlagenNr
                If oAuftrag.Anlagenart = 1 Then sAnlNr &= vbNewLine & "(Gruppenanlage)"
            End If

            Grid_LokalAufträge.SetData(iCurrRow, "AnlagenNr", sAnlNr, False)
            Grid_LokalAufträge.SetData(iCurrRow, "RegieZuProj", oAuftrag.RegieZuProjekt, False)

            ' Department cell: the number, plus the department text on a second line when known,
            ' e.g. 3 with text 'Service' gives '3' above 'Service'.
            Dim sAbteilung As String = oAuftrag.AbtNr
            If dictAbt.ContainsKey(oAuftrag.AbtNr) Then sAbteilung &= vbNewLine & dictAbt(oAuftrag.AbtNr).AbtText
            Grid_LokalAufträge.SetData(iCurrRow, "Abteilung", sAbteilung, False)

            Grid_LokalAufträge.SetData(iCurrRow, "User", oAuftrag.CreateUser, False)
            Grid_LokalAufträge.SetData(iCurrRow, "Datum", oAuftrag.CreateDate, False)

            ' The Bemerkung and attachment columns show just an icon, not the text or the count.
            If oAuftrag.Bemerkung <> "" Then
                Grid_LokalAufträge.SetCellImage(iCurrRow, hColBemerkung, My.Resources.message)
            End If

            If oAuftrag.x_Info_CountAttachments > 0 Then
                Grid_LokalAufträge.SetCellImage(iCurrRow, hColAttachments, My.Resources.paperclip)
            End If

            Grid_LokalAufträge.SetData(iCurrRow, "Plan", oAuftrag.PlanStunden, False)

            Dim oWAnlage As cls_Wartungsanlage = Nothing
            Dim oW2Anlage As cls_W2Anlage = Nothing
            ' W2 data is tried first and maintenance-plant data only when no W2 entry was found;
            ' each lookup needs a non-empty list, VorgangsArt 2 and a plant number, and exceptions
            ' there are swallowed so one plant entry cannot stop the list.
            If objSettings.AUEAnzeigeWAnlageKopfdaten Then
                Dim bFromW2Anlage As Boolean = False
                If objListW2Anlagen IsNot Nothing Then
                    If objListW2Anlagen.Count > 0 And oAuftrag.VorgangsArt = 2 And oAuftrag.WAnlagenNr <> "" Then
                        Try
                            oW2Anlage = getW2AnlageFromList(oAuftrag.WAnlagenNr)
                            If oW2Anlage IsNot Nothing Then
                                Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenBezeichnung", oW2Anlage.Bezeichnung, False)
                                Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenBemerkung", oW2Anlage.Bemerkung, False)
                                Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenOrt", oW2Anlage.AnlagenOrt, False)
                                Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenArt", oW2Anlage.Brennstoffart, False)
                                Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenSelekt", oW2Anlage.Selekt, False)
                                bFromW2Anlage = True
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
                If Not bFromW2Anlage Then
                    If objListWAnlagen IsNot Nothing Then
                        If objListWAnlagen.Count > 0 And oAuftrag.VorgangsArt = 2 And oAuftrag.WAnlagenNr <> "" Then
                            Try
                                oWAnlage = getWAnlageFromList(oAuftrag.WAnlagenNr)
                                If oWAnlage IsNot Nothing Then
                                    Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenBezeichnung", oWAnlage.Bezeichnung, False)
                                    Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenBemerkung", oWAnlage.Bemerkungen, False)
                                    Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenOrt", oWAnlage.AnlagenOrt, False)
                                    Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenArt", oWAnlage.Brennstoffart, False)
                                    Grid_LokalAufträge.SetData(iCurrRow, "WAnlagenSelekt", oWAnlage.Selekt, False)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            End If

            'Anzeigefilter-Evaluierung
            Dim bWasRemoved As Boolean = False
            ' Each case either removes the new row or advances iCurrRow. Date filters first drop
            ' rows without a defined appointment, then compare the date part: past means before
            ' today, tomorrow means today plus one, and the week filters compare
            ' DateGetWeekForDate of the appointment with that of today or today plus seven days.
            Select Case Anzeigefilter
                Case eAnzeigeFilter.Filter_Alle
                    iCurrRow += 1
                Case eAnzeigeFilter.Filter_Terminiert
                    If Not bTerminDefiniert Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        bWasRemoved = True
                    Else
                        iCurrRow += 1
                    End If
                Case eAnzeigeFilter.Filter_Unterminiert
                    If bTerminDefiniert Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        bWasRemoved = True
                    Else
                        iCurrRow += 1
                    End If
                Case eAnzeigeFilter.Filter_Vergangenheit
                    If Not bTerminDefiniert Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        bWasRemoved = True
                    Else
                        If dtTerminCompare.Date >= Date.Today Then
                            Grid_LokalAufträge.Rows.Remove(oZeile)
                            bWasRemoved = True
                        Else
                            iCurrRow += 1
                        End If
                    End If
                Case eAnzeigeFilter.Filter_Heute
                    If Not bTerminDefiniert Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        bWasRemoved = True
                    Else
                        If dtTerminCompare.Date <> Date.Today.Date Then
                            Grid_LokalAufträge.Rows.Remove(oZeile)
                            bWasRemoved = True
                        Else
                            iCurrRow += 1
                        End If
                    End If
                Case eAnzeigeFilter.Filter_Morgen
                    If Not bTerminDefiniert Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        bWasRemoved = True
                    Else
                        If dtTerminCompare.Date <> Date.Today.AddDays(1).Date Then
                            Grid_LokalAufträge.Rows.Remove(oZeile)
                            bWasRemoved = True
                        Else
                            iCurrRow += 1
                        End If
                    End If
                Case eAnzeigeFilter.Filter_DieseWoche
                    If Not bTerminDefiniert Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        bWasRemoved = True
                    Else
                        If clsFunctions.DateGetWeekForDate(dtTerminCompare) <> clsFunctions.DateGetWeekForDate(Date.Today) Then
                            Grid_LokalAufträge.Rows.Remove(oZeile)
                            bWasRemoved = True
                        Else
                            iCurrRow += 1
                        End If
                    End If
                Case eAnzeigeFilter.Filter_NaechsteWoche
                    If Not bTerminDefiniert Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        bWasRemoved = True
                    Else
                        If clsFunctions.DateGetWeekForDate(dtTerminCompare) <> clsFunctions.DateGetWeekForDate(Date.Today.AddDays(7)) Then
                            Grid_LokalAufträge.Rows.Remove(oZeile)
                            bWasRemoved = True
                        Else
                            iCurrRow += 1
                        End If
                    End If
                Case eAnzeigeFilter.Filter_NichtBegonnen
                    ' Not started means MOBStatus 0; the appointment is not looked at.
                    If oAuftrag.MOBStatus <> 0 Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        bWasRemoved = True
                    Else
                        iCurrRow += 1
                    End If
                ' The archive filter removes nothing here; it only changes the sort branch after
                ' the loop.
                Case eAnzeigeFilter.Filter_Archiviert
                    iCurrRow += 1
            End Select

            'Suchbegriffsfilter
            If Not bWasRemoved Then
                If sSuchbegriff <> "" Then
                    Dim bSuchGefunden As Boolean = False 'True bei Treffer im Suchtext
                    If oAuftrag.Montageauftragsnummer.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    If Not bSuchGefunden Then
                        If oAuftrag.VorgangsNr.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.WAnlagenNr.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.Betreff.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.Bemerkung.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.AuftrGeber.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.ExtAuftragsNummer.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.Kategorie.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    'Adresse
                    If Not bSuchGefunden Then
                        'Adresse z.B.Kunde/Techniker                     
                        If oAdr IsNot Nothing Then
                            If oAdr.Name.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                            If Not bSuchGefunden Then
                                If oAdr.Vorname.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                            End If
                            If Not bSuchGefunden Then
                                If oAdr.Strasse.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                            End If
                            If Not bSuchGefunden Then
                                If oAdr.PLZ.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                            End If
                            If Not bSuchGefunden Then
                                If oAdr.Ort.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                            End If
                            If Not bSuchGefunden Then
                                If oAdr.Zusatz.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                            End If
                        End If
                    End If
                    'Ansprechpartner
                    If Not bSuchGefunden Then
                        If oAuftrag.Name.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.Ort.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.Strasse.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.PLZ.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.Vorname.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.Zusatz.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    If Not bSuchGefunden Then
                        If oAuftrag.AdrNrGes.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                    End If
                    'Wartungsanlage
                    If Not bSuchGefunden Then
                        If objSettings.AUEAnzeigeWAnlageKopfdaten Then
                            If oWAnlage IsNot Nothing Then
                                If Not bSuchGefunden Then
                                    If oWAnlage.Bezeichnung.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                                End If
                                If Not bSuchGefunden Then
                                    If oWAnlage.Bemerkungen.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                                End If
                                If Not bSuchGefunden Then
                                    If oWAnlage.AnlagenOrt.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                                End If
                                If Not bSuchGefunden Then
                                    If oWAnlage.Brennstoffart.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                                End If
                                If Not bSuchGefunden Then
                                    If oWAnlage.Selekt.ToUpper.Contains(sSuchbegriff) Then bSuchGefunden = True
                                End If
                            End If
                        End If
                    End If
                    If Not bSuchGefunden Then
                        Grid_LokalAufträge.Rows.Remove(oZeile)
                        iCurrRow -= 1
                        bWasRemoved = True
                    End If
                End If
            End If

        Next

        ' The highlight is applied when the order's row was added; if selecting that row throws,
        ' the header row is selected instead.
        If iRowAktMarkierung > 0 Then
            Try
                Grid_LokalAufträge.Select(iRowAktMarkierung, 1)
            Catch ex As Exception
                Grid_LokalAufträge.Select(0, 1)
            End Try
        End If

        ' Outside the archive filter a previous user sort is reapplied; without one, AUESortierung
        ' 1 sorts by Termin ascending and 0 keeps the load order.
        If Anzeigefilter <> eAnzeigeFilter.Filter_Archiviert Then
            If iSortColLast = -1 Then
                Select Case objSettings.AUESortierung
                    Case 0
                    Case 1
                        Grid_LokalAufträge.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, Grid_LokalAufträge.Cols.IndexOf("Termin"))
                End Select
            Else
                Grid_LokalAufträge.Sort(Me.eSortOrder, iSortColLast)
            End If
        Else
            ' Here AUESortierung 1 calls Sort with Nothing inside a Try, and 0 leaves the order
            ' unchanged.
            Select Case objSettings.AUESortierung
                Case 0
                Case 1
                    Try
                        Grid_LokalAufträge.Sort(Nothing)

                    Catch ex As Exception
                        'Keine Daten da        
                    End Try
            End Select
        End If

        ' Autosizing follows the GridUeb settings of the overview grid, separate from the GridErf
        ' settings of the material grid.
        If objSettings.GridUebAutoSizeCol = 1 Then Grid_LokalAufträge.AutoSizeCols()
        If objSettings.GridUebAutoSizeRow = 1 Then Grid_LokalAufträge.AutoSizeRows()

        Grid_LokalAufträge.Redraw = True
        GridCompleteAufträge = True


    End Sub
    ''' <summary>
    ''' Linear search for the first address with a matching AdrNrGes; returns Nothing when the list
    ''' was never loaded or has no match. The three lookups below follow the same pattern.
    ''' </summary>
    Private Function getAdresseFromList(ByVal sAdrNrGes As String) As cls_Adresse
        Dim oAdr As cls_Adresse = Nothing
        If objListAdressen IsNot Nothing Then
            For Each oAdresse As cls_Adresse In objListAdressen
                If oAdresse.AdrNrGes = sAdrNrGes Then
                    oAdr = oAdresse
                    Exit For
                End If
            Next
        End If
        Return oAdr
    End Function
    ''' <summary>
    ''' Matches on TerminID; the first hit wins.
    ''' </summary>
    Private Function getTerminFromList(ByVal iTerminId As Integer) As cls_Termin
        Dim oTer As cls_Termin = Nothing
        If objListTermine IsNot Nothing Then
            For Each oTermin As cls_Termin In objListTermine
                If oTermin.TerminID = iTerminId Then
                    oTer = oTermin
                    Exit For
                End If
            Next
        End If
        Return oTer
    End Function

    ''' <summary>
    ''' Matches AnlagenNr exactly, letter case included.
    ''' </summary>
    Private Function getWAnlageFromList(ByVal sAnlagenNr As String) As cls_Wartungsanlage
        Dim oWA As cls_Wartungsanlage = Nothing
        If objListWAnlagen IsNot Nothing Then
            For Each oWAnlage As cls_Wartungsanlage In objListWAnlagen
                If oWAnlage.AnlagenNr = sAnlagenNr Then
                    oWA = oWAnlage
                    Exit For
                End If
            Next
        End If
        Return oWA
    End Function
    ''' <summary>
    ''' Same search over the W2 list, which may hold entries from both W2 queries.
    ''' </summary>
    Private Function getW2AnlageFromList(ByVal sAnlagenNr As String) As cls_W2Anlage
        Dim oWA As cls_W2Anlage = Nothing
        If objListW2Anlagen IsNot Nothing Then
            For Each oWAnlage As cls_W2Anlage In objListW2Anlagen
                If oWAnlage.AnlagenNr = sAnlagenNr Then
                    oWA = oWAnlage
                    Exit For
                End If
            Next
        End If
        Return oWA
    End Function
#End Region

    ''' <summary>
    ''' Tab 0 holds positions, tab 1 orders, and the button caption follows the tab. The order list
    ''' is built on entering tab 1 while it has just the header row, so returning to the tab keeps
    ''' the earlier list.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            but_Übernahme.Text = "Übernahme"
        Else
            but_Übernahme.Text = "Auswahl"
            If Grid_LokalAufträge.Rows.Count <= 1 Then 'zur Performanceoptimierung
                AktualisiereLokaleAufträge()
            End If
        End If
    End Sub

#Region "Button- und Control-Events"
    ''' <summary>
    ''' Restores the form's saved layout under a fixed registry key; FormClosed stores it under the
    ''' same key.
    ''' </summary>
    Private Sub frmAuftragsPositionsauswahl_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmAuftragsPositionsauswahl", True)
    End Sub

    Private Sub frmAuftragsPositionsauswahl_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        clsRegistry.FormToRegistry(Me, "bribeLix_frmAuftragsPositionsauswahl", True)
    End Sub

    Private Sub but_Schliessen_Click(sender As System.Object, e As System.EventArgs) Handles but_Schliessen.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' On tab 0 raises On_PositionUebernommen once per selected data row; on tab 1 loads the
    ''' selected order and shows its positions on tab 0.
    ''' </summary>
    Private Sub but_Übernahme_Click(sender As System.Object, e As System.EventArgs) Handles but_Übernahme.Click
        If TabControl1.SelectedIndex = 0 Then
            If Grid_Material.Rows.Count > 0 Then
                ' Starts at 1 to skip the header row; several rows can be taken over in one click.
                For intZaehler As Integer = 1 To Grid_Material.Rows.Count - 1

                    If Grid_Material.Rows(intZaehler).Selected Then
                        ' The position is reloaded by the PosKey in the ID column, so the event
                        ' gets the loaded object rather than the displayed text.
                        Dim posToCopy As cls_Position = clsFunctions.getAuftragPosition(Grid_Material.GetData(intZaehler, "ID"), myAuftrag.MontageauftragsART, iHistoryDaten)

                        ' Sum, title and sub-code D rows are not passed on; P rows with sub-code U
                        ' and text rows pass. Text rows have an empty quantity cell, so they are
                        ' raised with 0.
                        If posToCopy.PosSaKZ <> "Z" And posToCopy.PosSaKZ <> "T" And posToCopy.PosSaSZ <> "D" Then
                            Dim dMengeZuNehmen As Decimal = 0
                            ' The quantity comes from the grid cell; an empty cell or text that
                            ' does not parse gives 0.
                            If Grid_Material.GetData(intZaehler, "Menge") IsNot Nothing Then Decimal.TryParse(Grid_Material.GetData(intZaehler, "Menge").ToString, dMengeZuNehmen)

                            'Up to Caller
                            RaiseEvent On_PositionUebernommen(posToCopy, dMengeZuNehmen)

                        End If
                    End If
                Next
            End If
        ElseIf TabControl1.SelectedIndex = 1 Then
            ' Does nothing until the order list has been fully built.
            If GridCompleteAufträge Then
                If Grid_LokalAufträge.RowSel > 0 Then
                    ' RowSel is the selected row; its ID cell holds the order ID written while the
                    ' list was built.
                    Dim iIDAuftrag As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
                    Dim oAuftrag As cls_Auftrag = clsFunctions.getAuftrag(iIDAuftrag, 0, iHistoryDaten)
                    ' The order is loaded with second argument 0 and the current iHistoryDaten,
                    ' then set as source with history flag 0, so its positions are loaded as
                    ' current data.
                    setQuellMontageauftrag(oAuftrag, "", oAuftrag.MontageauftragsART, 0)
                    initAnzeige()
                    ' Shows the positions tab; the tab-change handler then just renames the
                    ' button.
                    TabControl1.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' User changes of the title combo redraw the material grid for the chosen title; changes made
    ''' while GridCompletePositionen is False are ignored.
    ''' </summary>
    Private Sub cb_Mat_Titel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Mat_Titel.SelectedIndexChanged
        If GridCompletePositionen Then
            If cb_Mat_Titel.SelectedIndex > -1 And cb_Mat_Titel.Items.Count > 0 Then
                myPosTitelAktuell = cb_Mat_Titel.SelectedValue.ToString
                'Material-positions-Grid aktualisieren according to selected titel
                AktualisiereMaterialposGrid()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Delegates to the take-over button, which acts on the currently selected tab; on tab 1 this
    ''' loads the selected order.
    ''' </summary>
    Private Sub Grid_LokalAufträge_DoubleClick(sender As Object, e As EventArgs) Handles Grid_LokalAufträge.DoubleClick
        but_Übernahme_Click(Nothing, Nothing)
    End Sub


#End Region


    'Up to caller pass...!!!  ME is NOT te real caller...!!!
    Public Event On_PositionUebernommen(ByVal oPosition As cls_Position, ByVal dMenge As Decimal)
End Class
