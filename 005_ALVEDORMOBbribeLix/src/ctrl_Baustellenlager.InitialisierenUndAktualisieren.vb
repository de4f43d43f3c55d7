' Fills this control's grids from lists held in class fields: bookings with their receipts,
' receipts alone, cumulated material and unbuilt material, plus the title combo box for the LV.
' InitConnector and InitProjekt must run before InitialisiereAnzeige, because it reads objSettings
' and its first grid refresh reads the booking list. Each refresh turns redraw off, clears the
' grid, adds one row per item, resizes and redraws, and sets an info label. The material refresh
' also rebuilds a map from position key to bookings and applies the receipt, material,
' missing-assignment and text filters kept in fields. The first refresh of the material or receipt
' grid seeds the date filter calendar once.
Imports evrilix.Win.ListLabel
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsSettings
Imports Intel.Healthcare

Imports C1.Framework
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Style


Imports System.Drawing

Partial Public Class ctrl_Baustellenlager
    Inherits System.Windows.Forms.UserControl

#Region "Members"

    ''' <summary>
    ''' Fixed entries that AktualisiereLeistungsverzeichnis puts at indexes 0 to 2 of cb_Titel, so
    ''' title entries start at index 3.
    ''' </summary>
    Dim _01TitelAuswählen As String = "bitte Titel auswählen"
    Dim _02TitelAlle As String = "Alle Positionen"
    Dim _03TitelOhne As String = "Positionen ohne Titel"

    'Rich Text Box als "Übergabeparameter" für Emailversand an aufrufende Form
    Dim ctrl_RTF As New RichTextBox

    ''' <summary>
    ''' Receipt filter for the material grid; an empty string means every receipt passes.
    ''' </summary>
    Dim sFilterProjektbeleg As String = ""
    Dim sFilterProjektbelegNummer As String = ""

    ''' <summary>
    ''' Material filter pair; it is active only while sFilterMaterialArtNr is not empty, and then a
    ''' booking passes if Katalog and ArtNr both match or if Katalog &amp; ArtNr is in
    ''' sFilterMaterialReferenzen.
    ''' </summary>
    Dim sFilterMaterialKatalog As String = ""
    Dim sFilterMaterialArtNr As String = ""


    ''' <summary>
    ''' isGridInitialized is one flag shared by all four grid refreshes: false while any of them
    ''' runs, true when it ends.
    ''' </summary>
    Dim isInitialized As Boolean = False
    Dim isGridInitialized As Boolean = False
    Dim isLVInitialized As Boolean = False
    Dim isLVGridInitialized As Boolean = False
    ''' <summary>
    ''' Makes sure only the first refresh of the material or receipt grid sets the date filter
    ''' calendar, so later refreshes keep the user's date.
    ''' </summary>
    Dim isLVBelegFilterDateGesetzt As Boolean = False


    Dim bTab0Initial As Boolean = False
    Dim bTab1Initial As Boolean = False
    Dim bTab2Initial As Boolean = False
    Dim bTab3Initial As Boolean = False
    Dim bTab4Initial As Boolean = False

#End Region


    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The grid font keeps its family and takes its size from settings, so objSettings must be
    ''' passed in here before anything reads it.
    ''' </summary>
    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByRef oMeBase As bnMOBForm.bnMOBForm)
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
        Me.meBase = oMeBase
        Me.Grid_Materialverzeichnis.Font = New Font(Me.Grid_Materialverzeichnis.Font.FontFamily, objSettings.GridErfFontSize)
    End Sub

    ''' <summary>
    ''' Only stores the project and list; nothing is redrawn until
    ''' AktualisiereGrid_Materialverzeichnis runs.
    ''' </summary>
    Public Sub InitProjekt(ByVal objProjekt As cls_Projekt, ByVal oListe As List(Of cls_ProjektBstLagerBuchungUndBeleg))
        oProjekt = objProjekt
        oBstLagerBuchungenUndBelege = oListe
    End Sub

    ''' <summary>
    ''' isInitialized is set even when the read right is missing and no grid is filled.
    ''' </summary>
    Public Sub InitialisiereAnzeige()

        isInitialized = True

        ' Below read level 1 the grid and filters are hidden and the tabs disabled, and no refresh
        ' runs, so the grid stays empty.
        If objSettings.GetRight(clsSettings.BenutzerRecht.LVBstLabRead) < 1 Then

            ' an LVBstLabRead bindet sich alles was oben in dieser Funktion angezeigt werden soll
            lbl_RechtFehlt.Visible = True
            Grid_Materialverzeichnis.Visible = False
            cb_Belegfilter.Visible = False
            cb_Materialfilter.Visible = False
            Tab_Bstlager.Enabled = False

        Else
            ' The assignment assistant needs level 2 of the LV assignment right; below that the
            ' link is disabled and the reason is appended to its text.
            If objSettings.GetRight(clsSettings.BenutzerRecht.LVPosZuordnen) < 2 Then
                llbl_BstLagerPosZuordnungsAssistent.Enabled = False
                llbl_BstLagerPosZuordnungsAssistent.Text &= " (fehlendes Online-Recht 'LV-Zuordnung: schreiben')"
            End If
            AktualisiereGrid_Materialverzeichnis()
        End If


    End Sub

    Public Sub AktualisiereGrid_Materialverzeichnis()

        ' Redraw stays off while rows are added and removed, so the grid repaints once at the end.
        Grid_Materialverzeichnis.Redraw = False
        isGridInitialized = False

        ' Built anew on each refresh, so a booking shows once under its position.
        oLVPosMitBstLagerBuchung = New Dictionary(Of String, List(Of cls_ProjektBstLagerBuchungUndBeleg))

        ' Date.MinValue marks that no receipt date has been seen yet; it is tested after the loop.
        Dim dLetzteBuchung As Date = Date.MinValue

        clsFunctions.ClearGrid(Grid_Materialverzeichnis)

        If oBstLagerBuchungenUndBelege IsNot Nothing Then
            ' Row 0 is the header, so iZeile starts at 1 and always holds the index of the row
            ' just added.
            Dim iZeile As Integer = 1
            For Each o As cls_ProjektBstLagerBuchungUndBeleg In oBstLagerBuchungenUndBelege
                ' The row is filled first and removed by a filter afterwards; each removal
                ' decrements iZeile so the next booking reuses that index. Example: A kept in row
                ' 1, B added in row 2 and removed, iZeile goes 2, 1, then 2, and C lands in row 2.
                Dim oRow As Row = Grid_Materialverzeichnis.Rows.Add()
                Grid_Materialverzeichnis.SetData(iZeile, "ID", o.oBuchung.ID, False)
                Grid_Materialverzeichnis.SetData(iZeile, "Datum", o.oBeleg.BelegDatum, False)
                If o.oBeleg.BelegDatum > dLetzteBuchung Then dLetzteBuchung = o.oBeleg.BelegDatum
                Grid_Materialverzeichnis.SetData(iZeile, "Lieferant", o.oBeleg.LieferantAdr, False)
                Grid_Materialverzeichnis.SetData(iZeile, "Kurztext", o.oBuchung.Kurztext1 & vbCrLf & o.oBuchung.Kurztext2, False)
                Grid_Materialverzeichnis.SetData(iZeile, "Menge", o.oBuchung.Menge, False)
                Dim sMengenEinh As String = o.oBuchung.MengenEinh
                ' A unit made only of spaces is shown as an empty cell.
                If sMengenEinh.Replace(" ", "") = "" Then sMengenEinh = ""
                Grid_Materialverzeichnis.SetData(iZeile, "MengenEinh", sMengenEinh, False)
                Grid_Materialverzeichnis.SetData(iZeile, "Katalog", o.oBuchung.Katalog, False)
                Grid_Materialverzeichnis.SetData(iZeile, "ArtNr", o.oBuchung.ArtNr, False)
                Grid_Materialverzeichnis.SetData(iZeile, "Herkunft", o.oBuchung.Herkunft, False)
                Grid_Materialverzeichnis.SetData(iZeile, "ProjektBeleg", o.oBeleg.ProjektBeleg, False)
                Grid_Materialverzeichnis.SetData(iZeile, "BelegNr", o.oBeleg.BelegNr, False)

                Dim sPos As String = ""
                Dim bEntfernt As Boolean
                Dim sFilter As String
                ' The position text is everything after the first 15 characters of PosKey, so a
                ' 20-character key gives 5 characters; keys of 15 characters or fewer give no
                ' position and no map entry.
                If o.oBuchung.PosKey <> "" And o.oBuchung.PosKey.Length > 15 Then
                    sPos = o.oBuchung.PosKey.Substring(15)
                    Dim sPosKey As String = sPos
                    ' With a UPosNr the map key becomes Titel & "." & PosNr, or PosNr alone
                    ' without a title; e.g. Titel "01" and PosNr "0010" give "01.0010", so these
                    ' bookings group under that key.
                    If o.oBuchung.UPosNr <> "" Then
                        sPosKey = ""
                        If o.oBuchung.Titel <> "" Then sPosKey = o.oBuchung.Titel & "."
                        sPosKey &= o.oBuchung.PosNr
                    End If
                    ' The map is filled before the filters run, so it also holds bookings whose
                    ' rows are removed below.
                    If Not oLVPosMitBstLagerBuchung.ContainsKey(sPosKey) Then
                        Dim oListe As New List(Of cls_ProjektBstLagerBuchungUndBeleg)
                        oListe.Add(o)
                        oLVPosMitBstLagerBuchung.Add(sPosKey, oListe)
                    Else
                        oLVPosMitBstLagerBuchung(sPosKey).Add(o)
                    End If
                End If
                Grid_Materialverzeichnis.SetData(iZeile, "Pos", sPos, False)

                ' Once bEntfernt is set, every later filter skips the booking; the order is
                ' receipt, material, missing assignment, text.
                bEntfernt = False
                If Not bEntfernt And sFilterProjektbeleg <> "" Then
                    If sFilterProjektbeleg <> o.oBeleg.ProjektBeleg Then
                        Grid_Materialverzeichnis.Rows.Remove(oRow)
                        bEntfernt = True
                        iZeile -= 1
                    End If
                End If

                If Not bEntfernt And sFilterMaterialArtNr <> "" Then
                    If o.oBuchung.Katalog = sFilterMaterialKatalog And o.oBuchung.ArtNr = sFilterMaterialArtNr Then
                        ' Material entspricht dem Filter
                    Else
                        Dim sReferenz As String = o.oBuchung.Katalog & o.oBuchung.ArtNr
                        ' Without a reference list, only bookings matching the exact Katalog and
                        ' ArtNr pair stay.
                        If sFilterMaterialReferenzen IsNot Nothing Then
                            If Not sFilterMaterialReferenzen.Contains(sReferenz) Then
                                Grid_Materialverzeichnis.Rows.Remove(oRow)
                                bEntfernt = True
                                iZeile -= 1
                            End If
                        Else
                            Grid_Materialverzeichnis.Rows.Remove(oRow)
                            bEntfernt = True
                            iZeile -= 1
                        End If
                    End If
                End If

                ' With this box checked only bookings without a position text remain.
                If Not bEntfernt And cb_PosZuordnungFehltFilter.Checked Then
                    If sPos <> "" Then
                        Grid_Materialverzeichnis.Rows.Remove(oRow)
                        bEntfernt = True
                        iZeile -= 1
                    End If
                End If

                sFilter = ""
                ' The placeholder text, an empty box or a hidden box mean no text filter;
                ' upper-casing both sides makes the match case-insensitive.
                If tb_Anzeigefilter.Text <> "Anzeigefilter ..." And tb_Anzeigefilter.Text <> "" And tb_Anzeigefilter.Visible Then sFilter = tb_Anzeigefilter.Text.ToUpper()
                ' The search looks at Kurztext1, Kurztext2, ArtNr and the position text, stopping
                ' at the first hit; the row is removed only if none contains the filter.
                If Not bEntfernt And sFilter <> "" Then
                    Dim bGefunden As Boolean = False
                    If o.oBuchung.Kurztext1.ToUpper().Contains(sFilter) Then bGefunden = True
                    If Not bGefunden Then
                        If o.oBuchung.Kurztext2.ToUpper().Contains(sFilter) Then bGefunden = True
                    End If
                    If Not bGefunden Then
                        If o.oBuchung.ArtNr.ToUpper().Contains(sFilter) Then bGefunden = True
                    End If
                    If Not bGefunden Then
                        If sPos.ToUpper().Contains(sFilter) Then bGefunden = True
                    End If
                    If Not bGefunden Then
                        Grid_Materialverzeichnis.Rows.Remove(oRow)
                        iZeile -= 1
                        bEntfernt = True
                    End If
                End If

                iZeile += 1
            Next
        End If

        ' Runs once per control: the calendar gets the latest receipt date, or, when no booking
        ' had a date after Date.MinValue, the date checkbox and calendar are hidden.
        If Not isLVBelegFilterDateGesetzt Then
            If dLetzteBuchung > Date.MinValue Then
                cal_FilterBuchungenNach.Value = dLetzteBuchung
            Else
                cb_FilterLetzteBuchungAm.Visible = False
                cal_FilterBuchungenNach.Visible = False
            End If
            isLVBelegFilterDateGesetzt = True
        End If

        Grid_Materialverzeichnis.Redraw = True
        Grid_Materialverzeichnis.AutoSizeCols(3)
        Grid_Materialverzeichnis.AutoSizeRows()
        Grid_Materialverzeichnis.Refresh()
        ' Rows.Count includes the header row, hence the minus one.
        lbl_InfozeileMaterial.Text = (Grid_Materialverzeichnis.Rows.Count - 1).ToString() & " Buchungszeilen"
        isGridInitialized = True

    End Sub

    ''' <summary>
    ''' Shows every receipt unfiltered; it seeds the shared date filter like the material grid if it
    ''' runs first.
    ''' </summary>
    Public Sub AktualisiereGrid_Belege()

        Grid_Belege.Redraw = False
        isGridInitialized = False

        Dim dLetzteBuchung As Date
        clsFunctions.ClearGrid(Grid_Belege)
        dLetzteBuchung = Date.MinValue

        If oBstLagerBelege IsNot Nothing Then
            Dim iZeile As Integer = 1
            For Each oBeleg As cls_ProjektBstLagerBeleg In oBstLagerBelege
                Dim oRow As Row = Grid_Belege.Rows.Add()
                Grid_Belege.SetData(iZeile, "ProjektBeleg", oBeleg.ProjektBeleg, False)
                Grid_Belege.SetData(iZeile, "BelegNr", oBeleg.BelegNr, False)
                Grid_Belege.SetData(iZeile, "Datum", oBeleg.BelegDatum, False)
                If oBeleg.BelegDatum > dLetzteBuchung Then dLetzteBuchung = oBeleg.BelegDatum
                Grid_Belege.SetData(iZeile, "Lieferant", oBeleg.LieferantAdr, False)
                Grid_Belege.SetData(iZeile, "BelegBez", oBeleg.BelegBez, False)
                Grid_Belege.SetData(iZeile, "Herkunft", oBeleg.Herkunft, False)
                Grid_Belege.SetData(iZeile, "Fremdbeleg", oBeleg.Fremdbeleg, False)
                Grid_Belege.SetData(iZeile, "Bezeichnung1", oBeleg.Bezeichnung1, False)
                Grid_Belege.SetData(iZeile, "Bezeichnung2", oBeleg.Bezeichnung2, False)
                Grid_Belege.SetData(iZeile, "Bezeichnung3", oBeleg.Bezeichnung3, False)
                Grid_Belege.SetData(iZeile, "Bezeichnung4", oBeleg.Bezeichnung4, False)
                Grid_Belege.SetData(iZeile, "Bezeichnung5", oBeleg.Bezeichnung5, False)
                Grid_Belege.SetData(iZeile, "Bezeichnung6", oBeleg.Bezeichnung6, False)
                iZeile += 1
            Next
        End If

        If Not isLVBelegFilterDateGesetzt Then
            If dLetzteBuchung > Date.MinValue Then
                cal_FilterBuchungenNach.Value = dLetzteBuchung
            Else
                cb_FilterLetzteBuchungAm.Visible = False
                cal_FilterBuchungenNach.Visible = False
            End If
            isLVBelegFilterDateGesetzt = True
        End If

        Grid_Belege.AutoSizeCols(3)
        ' Sizes data rows only, from row 1 to the last across all columns, with hidden columns
        ' ignored, so the header row keeps its height.
        Grid_Belege.AutoSizeRows(1, 0, Grid_Belege.Rows.Count - 1, Grid_Belege.Cols.Count - 1, 6, AutoSizeFlags.IgnoreHidden)
        Grid_Belege.Redraw = True
        lbl_InfozeileBelege.Text = (Grid_Belege.Rows.Count - 1).ToString() & " Belege"
        isGridInitialized = True

    End Sub

    ''' <summary>
    ''' One row per cumulation; the label adds the summed Gesamtanzahl in brackets, e.g. rows with 3
    ''' and 4 give "2 Materialzeilen (7)".
    ''' </summary>
    Public Sub AktualisiereGrid_KumuliertesMaterial()

        Grid_KumuliertesMaterial.Redraw = False
        isGridInitialized = False

        Dim iGesamtanzahl As Integer
        clsFunctions.ClearGrid(Grid_KumuliertesMaterial)
        iGesamtanzahl = 0

        If oBstLagerKumulierteBuchungen IsNot Nothing Then
            Dim iZeile As Integer = 1
            For Each oKumulierung As cls_ProjektBstLagerKumulierung In oBstLagerKumulierteBuchungen
                Dim oRow As Row = Grid_KumuliertesMaterial.Rows.Add()
                Grid_KumuliertesMaterial.SetData(iZeile, "Menge", oKumulierung.Gesamtmenge, False)
                Grid_KumuliertesMaterial.SetData(iZeile, "Gesamtanzahl", oKumulierung.Gesamtanzahl, False)
                iGesamtanzahl += oKumulierung.Gesamtanzahl
                Grid_KumuliertesMaterial.SetData(iZeile, "Katalog", oKumulierung.Katalog, False)
                Grid_KumuliertesMaterial.SetData(iZeile, "ArtNr", oKumulierung.ArtNr, False)
                ' The Referenzen cell is filled only for a count above zero and stays empty
                ' otherwise.
                If oKumulierung.iAnzahlZukumlierteVorkommen > 0 Then Grid_KumuliertesMaterial.SetData(iZeile, "Referenzen", oKumulierung.iAnzahlZukumlierteVorkommen)
                ' ID, text and unit come from the first booking, and Datum1 to Datum2 span the
                ' first to the last booking's receipt date.
                Grid_KumuliertesMaterial.SetData(iZeile, "ID", oKumulierung.ErsteBuchung.oBuchung.ID, False)
                Grid_KumuliertesMaterial.SetData(iZeile, "Datum1", oKumulierung.ErsteBuchung.oBeleg.BelegDatum, False)
                Grid_KumuliertesMaterial.SetData(iZeile, "Datum2", oKumulierung.LetzteBuchung.oBeleg.BelegDatum, False)
                Grid_KumuliertesMaterial.SetData(iZeile, "Kurztext", oKumulierung.ErsteBuchung.oBuchung.Kurztext1 & vbCrLf & oKumulierung.ErsteBuchung.oBuchung.Kurztext2, False)
                Grid_KumuliertesMaterial.SetData(iZeile, "MengenEinh", oKumulierung.ErsteBuchung.oBuchung.MengenEinh, False)
                iZeile += 1
            Next
        End If

        Grid_KumuliertesMaterial.AutoSizeCols(3)
        Grid_KumuliertesMaterial.AutoSizeRows()
        Grid_KumuliertesMaterial.Redraw = True
        lbl_InfozeileKumulierung.Text = (Grid_KumuliertesMaterial.Rows.Count - 1).ToString() & " Materialzeilen (" & iGesamtanzahl.ToString() & ")"
        isGridInitialized = True

    End Sub

    ''' <summary>
    ''' With oUnverbautesMaterial Nothing the grid is not cleared, so earlier rows stay; only redraw
    ''' and the shared flag are reset.
    ''' </summary>
    Public Sub AktualisiereUnverbautesMaterial()

        Grid_Unverbaut.Redraw = False
        isGridInitialized = False

        If oUnverbautesMaterial IsNot Nothing Then
            ' The calendar is set only for a real inventory date; its text is forced to
            ' day.month.year.
            If oUnverbautesMaterial.InventurDatum > Date.MinValue Then
                cal_UnverbautInventurDatum.Value = oUnverbautesMaterial.InventurDatum
                cal_UnverbautInventurDatum.Text = oUnverbautesMaterial.InventurDatum.ToString("dd.MM.yyyy")
            End If

            clsFunctions.ClearGrid(Grid_Unverbaut)

            If oUnverbautesMaterial.Items IsNot Nothing Then
                Dim iZeile As Integer = 1
                For Each oItem As cls_ProjektBstLagerUnverbautesMaterialItem In oUnverbautesMaterial.Items
                    ' Items without a booking are skipped without using a row index, so the rows
                    ' stay contiguous.
                    If oItem.oBuchung IsNot Nothing Then
                        Dim oRow As Row = Grid_Unverbaut.Rows.Add()
                        Grid_Unverbaut.SetData(iZeile, "GUID", oItem.GUID, False)
                        Grid_Unverbaut.SetData(iZeile, "Katalog", oItem.oBuchung.Katalog, False)
                        Grid_Unverbaut.SetData(iZeile, "ArtNr", oItem.oBuchung.ArtNr, False)
                        Grid_Unverbaut.SetData(iZeile, "Kurztext", oItem.oBuchung.Kurztext1 & vbCrLf & oItem.oBuchung.Kurztext2, False)
                        Grid_Unverbaut.SetData(iZeile, "MengenEinh", oItem.oBuchung.MengenEinh, False)
                        ' The quantity shown is the unbuilt amount of the item, not the booking's
                        ' quantity.
                        Grid_Unverbaut.SetData(iZeile, "Menge", oItem.dMengeUnverbaut, False)
                        iZeile += 1
                    End If
                Next
            End If

            Grid_Unverbaut.AutoSizeCols(3)
            Grid_Unverbaut.AutoSizeRows()
        End If

        Grid_Unverbaut.Redraw = True
        isGridInitialized = True

    End Sub

    Sub AktualisiereLeistungsverzeichnis()

        ' Positions load once for the project number with -1, so InitProjekt must have run; later
        ' calls reuse oPositionen.
        If oPositionen Is Nothing Then oPositionen = clsFunctions.getProjektPositionen(oProjekt.ProjNr, -1)

        ' The combo is filled only while empty, so repeated calls neither duplicate entries nor
        ' reset the selection, while loadComboBoxSetting runs on every call.
        If Me.cb_Titel.Items.Count = 0 Then
            Me.cb_Titel.Items.Add(_01TitelAuswählen)
            Me.cb_Titel.Items.Add(_02TitelAlle)
            Me.cb_Titel.Items.Add(_03TitelOhne)

            ' Each title appears as "PosTitel: PosText1" after the three fixed entries; index 0
            ' leaves the prompt selected.
            For Each o As cls_Position In oPositionen.oTitelPositionen
                Me.cb_Titel.Items.Add(o.PosTitel & ": " & o.PosText1)
            Next
            Me.cb_Titel.SelectedIndex = 0
        End If

        loadComboBoxSetting()
        isLVInitialized = True

    End Sub

End Class
