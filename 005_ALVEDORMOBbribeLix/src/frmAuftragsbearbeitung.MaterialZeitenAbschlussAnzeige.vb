' Fills the material-position grid and the working-time grid of the order form and enables the
' action and completion buttons according to myAuftrag.MOBStatus. AktualisiereMaterialposGrid
' takes the positions of the title held in myPosTitelAktuell from myPositionen. It builds display
' text, blanks price columns for text and title rows and, when stock booking is on, reads each
' position's storage bookings. AktualisiereAZt loads the order's working times. For
' MontageauftragsART 3 it adds read-only rows from the accompanying order numbers, checks each
' number with IstRegieberichtAusgewaehlt against tb_Bericht_Regiearbeiten, then sorts by ZeitVon.
' Both grid methods turn GridComplete and Redraw off before filling and back on at the end.
Option Strict Off
Option Explicit On

Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Becomes True after AktualisiereAZt has called aktualisiereBerichtTab once for a
    ''' MontageauftragsART 3 order, so later refreshes skip that call.
    ''' </summary>
    Dim bTabBerichtInitialisiert As Boolean
    ''' <summary>
    ''' Title key passed to oPositionenInTitel, choosing which title's positions fill Grid_Material.
    ''' </summary>
    Dim myPosTitelAktuell As String = ""

    ''' <summary>
    ''' Its text is searched by IstRegieberichtAusgewaehlt for the order number of each accompanying
    ''' working time.
    ''' </summary>
    Friend WithEvents tb_Bericht_Regiearbeiten As TextBox
    ''' <summary>
    ''' Receives the joined names of the additional personnel in AktualisiereAZtAktionen.
    ''' </summary>
    Friend WithEvents lbl_Aktion_Zusatzpersonal As System.Windows.Forms.Label
    ''' <summary>
    ''' Rebuilds Grid_Material from scratch; i holds the grid row index of the row just added,
    ''' starting at 1 and rising only when a row is really added, so SetData and Rows.Add stay in
    ''' step.
    ''' </summary>
    Private Sub AktualisiereMaterialposGrid()
        ' GridComplete stays False for the whole rebuild and Redraw is off so the grid is not
        ' repainted after every SetData.
        GridComplete = False
        Grid_Material.Redraw = False

        ClearGrid(Grid_Material)
        'ein bischen vergrößern
        Grid_Material.Font = New Drawing.Font(Grid_Material.Font.FontFamily, objSettings.GridErfFontSize)
        Dim i As Integer = 1
        'Grid füllen
        For Each Pos As cls_Position In myPositionen.oPositionenInTitel(myPosTitelAktuell)
            ' An existing summary position (SaSZ "D" with UNr "ZZZZZZ") gets no row, and i is not
            ' advanced for it, so row indices stay continuous.
            If Pos.PosSaSZ = "D" And Pos.PosUNr = "ZZZZZZ" Then
                'vorhandene Zsammenfassung nicht mit in Grid übernehmen
            Else

                Dim oRow As Row
                'alles im grid schicken
                oRow = Grid_Material.Rows.Add
                ' Title rows, "Z" rows and "P" rows with SaSZ "U" or "D" are read-only; all other
                ' rows stay editable.
                If Pos.PosSaKZ = "Z" Then oRow.AllowEditing = False
                If Pos.PosSaKZ = "T" Then oRow.AllowEditing = False
                If Pos.PosSaKZ = "P" Then
                    If Pos.PosSaSZ = "U" Then oRow.AllowEditing = False
                    If Pos.PosSaSZ = "D" Then oRow.AllowEditing = False
                End If
                ' About twice the default height so the two-line Pos text (label plus number)
                ' fits.
                oRow.Height = 2.05 * Grid_Material.Rows.DefaultSize
                Grid_Material.SetData(i, "ID", Pos.PosKey)
                'Kurztext für Pos erzeugen
                Dim sPosText As String = ""
                ' Short label: SaKZ "P" with SaSZ "E" gives "EVENTUAL"; with SaSZ "A" the ZsKZ
                ' decides, e.g. "" gives "ALTERNATIV" and "B" also gives "EVENTUAL". Other
                ' combinations get no label.
                If Pos.PosSaKZ = "P" Then
                    Select Case Pos.PosSaSZ
                        Case "E" : sPosText = "EVENTUAL"
                        Case "A"
                            Select Case Pos.PosZsKZ
                                Case "B" : sPosText = "EVENTUAL"
                                Case "" : sPosText = "ALTERNATIV"
                                Case "G" : sPosText = "GARANTIE"
                                Case "K" : sPosText = "KULANZ"
                            End Select
                    End Select
                End If
                If Pos.PosSaKZ = "B" Then
                    Select Case Pos.PosTexKZ
                        Case "2", "3" : sPosText = "KEIN AUSDRUCK"
                    End Select
                End If
                If Pos.PosSaKZ = "T" Then sPosText = "TITEL"

                ' Position number built from title, number and sub-number, e.g. Titel "01", Nr
                ' "0010", SaSZ "U", UNr "A" gives "01.0010.A"; title rows get no dot after the
                ' title.
                Dim sPositiontext As String = ""
                If Pos.PosTitel <> "" Then
                    sPositiontext = Pos.PosTitel
                    If Pos.PosSaKZ <> "T" Then sPositiontext &= "."
                End If
                sPositiontext &= Pos.PosNr
                If Pos.PosSaSZ = "U" Then sPositiontext &= "." & Pos.PosUNr
                If Pos.PosSaSZ = "D" And Pos.PosUNr = "ZZZZZZ" Then sPositiontext &= "." & Pos.PosUNr

                ' With a label the cell shows it above the number, e.g. "EVENTUAL" on one line and
                ' "01.0010" on the next.
                If sPosText <> "" Then
                    Grid_Material.SetData(i, "Pos", sPosText & vbNewLine & sPositiontext)
                Else
                    Grid_Material.SetData(i, "Pos", sPositiontext)
                End If

                Grid_Material.SetData(i, "Menge", Pos.PosMenge)
                ' Text ("B") and title ("T") rows show no quantity; DBNull empties the cell just
                ' written, as also done for KA, EP and GP below.
                If Pos.PosSaKZ = "B" Or Pos.PosSaKZ = "T" Then Grid_Material.SetData(i, "Menge", System.DBNull.Value)

                Grid_Material.SetData(i, "Einheit", Pos.PosEinh)
                ' Katalog is the first four characters of PosArtNr, or "_man" when it has fewer
                ' than four; text rows show "_txt" and title rows four spaces. E.g. "ABCD12345"
                ' gives Katalog "ABCD" and Artikelnummer "12345".
                Dim sPosKatalog As String = "_man"
                If Not Pos.PosArtNr.Length < 4 Then sPosKatalog = Pos.PosArtNr.Substring(0, 4)
                If Pos.PosSaKZ = "B" Then sPosKatalog = "_txt"
                If Pos.PosSaKZ = "T" Then sPosKatalog = "    "
                Grid_Material.SetData(i, "Katalog", sPosKatalog)
                Dim sPosArtikelnummer As String = ""
                ' An article number of exactly four characters leaves Artikelnummer empty; a
                ' remainder starting with "CHECK" (any case) colors the row dark green.
                If Pos.PosArtNr.Length > 4 Then
                    sPosArtikelnummer = Pos.PosArtNr.Substring(4, Pos.PosArtNr.Length - 4)
                    If sPosArtikelnummer.ToUpper.StartsWith("CHECK") Then
                        oRow.StyleNew.ForeColor = Drawing.Color.DarkGreen
                        oRow.StyleDisplay.ForeColor = Drawing.Color.DarkGreen
                    End If
                End If
                Grid_Material.SetData(i, "Artikelnummer", sPosArtikelnummer)
                ' Normal rows show Text1 and Text2 on two lines; text rows show the long text
                ' instead, converted to plain text when it is RTF.
                Dim sPosArtikeltext As String = Pos.PosText1
                If Pos.PosText2 <> "" Then sPosArtikeltext &= vbNewLine & Pos.PosText2
                If Pos.PosSaKZ = "B" Then
                    sPosArtikeltext = Pos.PosLText
                    If sPosArtikeltext.StartsWith("{\rtf") Then sPosArtikeltext = ConvertRtfToText(sPosArtikeltext)
                End If
                Grid_Material.SetData(i, "Artikeltext", sPosArtikeltext)
                Grid_Material.SetData(i, "KA", Pos.PosKoArt)
                If Pos.PosSaKZ = "B" Or Pos.PosSaKZ = "T" Then Grid_Material.SetData(i, "KA", System.DBNull.Value)
                Grid_Material.SetData(i, "EP", Pos.PosEP)
                If Pos.PosSaKZ = "B" Or Pos.PosSaKZ = "T" Then Grid_Material.SetData(i, "EP", System.DBNull.Value)
                Grid_Material.SetData(i, "GP", Pos.PosGP)
                If Pos.PosSaKZ = "B" Or Pos.PosSaKZ = "T" Then Grid_Material.SetData(i, "GP", System.DBNull.Value)

                ' Rows with an original key and PosInfo "xMMx" get a green background, with
                ' different shades for the new and display styles.
                If Pos.PosKeyORG <> "" And Pos.PosInfo = "xMMx" Then
                    oRow.StyleNew.BackColor = Drawing.Color.GreenYellow
                    oRow.StyleDisplay.BackColor = Drawing.Color.DarkSeaGreen
                End If
                ' Sub-positions and "D" positions are drawn dark red; this runs after the "CHECK"
                ' coloring, so red wins when both apply.
                If Pos.PosSaKZ = "P" Then
                    If Pos.PosSaSZ = "U" Or Pos.PosSaSZ = "D" Then
                        oRow.StyleNew.ForeColor = Drawing.Color.DarkRed
                        oRow.StyleDisplay.ForeColor = Drawing.Color.DarkRed
                    End If
                End If

                ' Raw keys and flags are stored per row next to the display columns.
                Grid_Material.SetData(i, "PosKeyORG", Pos.PosKeyORG)
                Grid_Material.SetData(i, "PosSaKZ", Pos.PosSaKZ)
                Grid_Material.SetData(i, "PosSaSZ", Pos.PosSaSZ)
                Grid_Material.SetData(i, "PosSync", Pos.PosSync)

                Grid_Material.SetData(i, "PosInfo", Pos.PosInfo)
                ' PosLT only marks that a long text exists; otherwise the cell is left unset.
                If Pos.PosLText <> "" Then
                    Grid_Material.SetData(i, "PosLT", "vorh.")
                End If
                ' Storage columns are filled only when AllgLagerbuchungAktiv equals 1; a Nothing
                ' result from getAuftragPositionLagerinfos leaves all of them unset for that row.
                If objSettings.AllgLagerbuchungAktiv = 1 Then
                    'Status = 100 (begonnen) oder Status = 200 (Pausiert) oder RÜBE (301/302) -> Lagerbuchungen aus DB lesen 
                    Dim BuchungsArt As Integer = -1
                    Dim LagerUebertragen As Boolean = False
                    Dim mengeGebucht As Double = 0
                    Dim bemerkung As String = ""
                    Dim myPosLagerinfos As List(Of cls_PositionLager) = clsFunctions.getAuftragPositionLagerinfos(Pos.PosKey, myAuftrag.MontageauftragsART, iHistoryDaten)
                    If Not myPosLagerinfos Is Nothing Then
                        ' No booking at all: shown as "Baustellenlager*" with a remark and made
                        ' read-only; BuchungsArt stays -1, so the Select below leaves that text in
                        ' place.
                        If myPosLagerinfos.Count = 0 Then
                            'keine Lagerinfo vorhanden - Baustellenlager annehmen
                            '2020-02-20 Position, die nicht über die App erfasst wurden, sondern vom DO übertragen wurden und daher keine Lagerbuchung hatten
                            '             sollten anschließend nicht über die App abgebucht werden können, da hier keine Buchung aus dem Filialeinsatzlager geschehen kann 
                            '             und dies wahrscheinlich nicht gewünscht ist. Wichtig: hier dürfen die EInsatzmengen der Position nicht false gesetzt werden, ansonsten kann die Menge vom Monteur nochmal verbucht werden.
                            Grid_Material.SetData(i, "Material aus", "Baustellenlager*")
                            bemerkung = "Übertragene Position ohne Buchung"
                            LagerUebertragen = True
                        ElseIf myPosLagerinfos.Count = 1 Then
                            BuchungsArt = myPosLagerinfos(0).BuchungsArt
                            If BuchungsArt = 10 And myPosLagerinfos(0).BstLagerBuchungID > 0 Then
                                'In diesem Fall erfolgte eine Rückübertragung in das Baustellenlager
                                'es darf nur entweder gebucht oder zurück gebucht werden, nicht jedoch gleichzeitig
                                LagerUebertragen = True
                            End If
                            mengeGebucht = myPosLagerinfos(0).BuchungsMenge
                            bemerkung = myPosLagerinfos(0).Bemerkung
                        ElseIf myPosLagerinfos.Count > 1 Then
                            BuchungsArt = 99
                            LagerUebertragen = True
                            For Each bi As cls_PositionLager In myPosLagerinfos
                                mengeGebucht += bi.BuchungsMenge
                                If bi.Bemerkung <> "" Then bemerkung &= bi.Bemerkung & vbNewLine
                            Next
                        End If
                        ' Codes not listed here leave "Material aus" unchanged.
                        Select Case BuchungsArt
                            Case 30 : Grid_Material.SetData(i, "Material aus", "KFZ")
                            Case 10 : Grid_Material.SetData(i, "Material aus", "Baustellenlager")
                            Case 20 : Grid_Material.SetData(i, "Material aus", "Extern")
                            Case 40 : Grid_Material.SetData(i, "Material aus", "Hauptlager")
                            Case 99 : Grid_Material.SetData(i, "Material aus", "gemischt")
                        End Select

                        ' LagerReadOnly is 1 when the storage booking must not be changed from
                        ' this row, else 0.
                        If LagerUebertragen Then
                            Grid_Material.SetData(i, "LagerReadOnly", 1)
                        Else
                            Grid_Material.SetData(i, "LagerReadOnly", 0)
                        End If

                        Grid_Material.SetData(i, "Material mit", mengeGebucht)
                        Grid_Material.SetData(i, "Material Bem", bemerkung)
                    End If
                End If
                'zähler erhöhen
                i += 1
            End If
        Next

        ' Columns are auto-sized only when a data row exists besides the first row; rows are
        ' auto-sized whenever the grid has any row.
        If objSettings.GridErfAutoSizeCol = 1 And Grid_Material.Rows.Count > 1 Then Grid_Material.AutoSizeCols()
        If objSettings.GridErfAutoSizeRow = 1 And Grid_Material.Rows.Count >= 1 Then Grid_Material.AutoSizeRows()

        Grid_Material.Redraw = True
        GridComplete = True
    End Sub
    ''' <summary>
    ''' Enables start, pause and end per MOBStatus; statuses without a Case (e.g. 301, 302, 410)
    ''' leave the three actions as they were. Then fills the additional-personnel label.
    ''' </summary>
    Private Sub AktualisiereAZtAktionen()
        'Control aktivieren oder deaktivieren
        Select Case myAuftrag.MOBStatus
            Case 0
                AZt_Aktion_ArbBeginnen1.Enabled = Janus.Windows.UI.InheritableBoolean.True
                AZt_Aktion_ArbPausieren1.Enabled = Janus.Windows.UI.InheritableBoolean.False
                AZt_Aktion_ArbBeenden1.Enabled = Janus.Windows.UI.InheritableBoolean.False
            Case 100
                AZt_Aktion_ArbBeginnen1.Enabled = Janus.Windows.UI.InheritableBoolean.False
                AZt_Aktion_ArbPausieren1.Enabled = Janus.Windows.UI.InheritableBoolean.True
                AZt_Aktion_ArbBeenden1.Enabled = Janus.Windows.UI.InheritableBoolean.True
            Case 200
                AZt_Aktion_ArbBeginnen1.Enabled = Janus.Windows.UI.InheritableBoolean.True
                AZt_Aktion_ArbPausieren1.Enabled = Janus.Windows.UI.InheritableBoolean.False
                AZt_Aktion_ArbBeenden1.Enabled = Janus.Windows.UI.InheritableBoolean.True
            Case 300
                AZt_Aktion_ArbBeginnen1.Enabled = Janus.Windows.UI.InheritableBoolean.True
                AZt_Aktion_ArbPausieren1.Enabled = Janus.Windows.UI.InheritableBoolean.False
                AZt_Aktion_ArbBeenden1.Enabled = Janus.Windows.UI.InheritableBoolean.False
            Case 400
                AZt_Aktion_ArbBeginnen1.Enabled = Janus.Windows.UI.InheritableBoolean.False
                AZt_Aktion_ArbPausieren1.Enabled = Janus.Windows.UI.InheritableBoolean.False
                AZt_Aktion_ArbBeenden1.Enabled = Janus.Windows.UI.InheritableBoolean.False
        End Select

        ' E.g. two extra IDs give "'Aktionen' auch für Zusatzpersonal (+ 2): A / B"; text over 130
        ' characters is cut to 129 plus " ...". Any exception while building it is swallowed and
        ' the label keeps its previous text.
        If Not objSettings.PersonalZusätzlich Is Nothing Then
            If objSettings.PersonalZusätzlich.Count >= 1 Then
                Try
                    '"Aktionen" auch für Zusatzpersonal (+ 2)
                    Dim sMOZusätzliche As String = "'Aktionen' auch für Zusatzpersonal (+ " & objSettings.PersonalZusätzlich.Count.ToString & "): "
                    Dim iAnzahlMo As Integer = 0

                    For Each idMoZusätzlich As Integer In objSettings.PersonalZusätzlich
                        If iAnzahlMo > 0 Then sMOZusätzliche &= " / "
                        sMOZusätzliche &= clsFunctions.getMonteur(idMoZusätzlich).Name
                        iAnzahlMo += 1
                    Next
                    If sMOZusätzliche.Length > 130 Then sMOZusätzliche = sMOZusätzliche.Substring(0, 129) & " ..."
                    lbl_Aktion_Zusatzpersonal.Text = sMOZusätzliche
                Catch
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads Grid_Arbeitszeit: first the order's own working times, then for MontageauftragsART 3
    ''' the accompanying rows, and optionally runs the overlap check.
    ''' </summary>
    Private Sub AktualisiereAZt()
        GridComplete = False
        Grid_Arbeitszeit.Redraw = False

        Dim MyAuftragsAZten As List(Of cls_Arbeitszeit) = clsFunctions.getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

        ClearGrid(Grid_Arbeitszeit)

        'ein bischen vergrößern
        Grid_Arbeitszeit.Font = New Drawing.Font(Grid_Arbeitszeit.Font.FontFamily, objSettings.GridErfFontSize)

        Dim colAZ As Integer = Grid_Arbeitszeit.Cols.IndexOf("AutoLog")
        Dim i As Integer = 1
        For Each tmpAuftragsAZt As cls_Arbeitszeit In MyAuftragsAZten
            Dim oRow As Row
            oRow = Grid_Arbeitszeit.Rows.Add
            oRow.Height = 2.05 * Grid_Arbeitszeit.Rows.DefaultSize
            Grid_Arbeitszeit_FillRow(i, tmpAuftragsAZt, myAuftrag.MontageauftragsART, iHistoryDaten)
            ' When ArbZtErfassungNurHeute is 1 and the order type is 0, rows dated before today
            ' become read-only; rows from today stay editable.
            If objSettings.ArbZtErfassungNurHeute = 1 And myAuftrag.MontageauftragsART = 0 Then
                '20170802: Bearbeitung ist erforderlich weil z.B. im Sekretariat AZten erfasst werden können, die Wochen oder Monate rückwirkend gelten.
                '          Daher müssen auch AZten ohne Erfassungsdatum von heute korrigiert werden können. 
                If tmpAuftragsAZt.Datum < Date.Today Then
                    oRow.AllowEditing = False
                End If
            End If
            i += 1
        Next
        ' For order type 3, the first set joins two getAuftragAZten results that differ only in
        ' the fifth argument (0 and 4); all are shown as not yet transferred back.
        If myAuftrag.MontageauftragsART = 3 Then
            'hier die AZten aus dem Begleitschein darstellen, die noch nicht vom Büro rückübertragen wurden (BSK Order)
            Dim AuftragsAZten As List(Of cls_Arbeitszeit) = clsFunctions.getAuftragAZten(1, myAuftrag.VorgangsNr, myAuftrag.Wiedervorlage, myAuftrag.Wiedervorlage, 0, 0)
            AuftragsAZten.AddRange(clsFunctions.getAuftragAZten(1, myAuftrag.VorgangsNr, myAuftrag.Wiedervorlage, myAuftrag.Wiedervorlage, 4, 0))
            'initialisieren damit die AZtbemerkungen und -materialbemerkungen geupdated werden
            If Not bTabBerichtInitialisiert Then
                aktualisiereBerichtTab()
                bTabBerichtInitialisiert = True
            End If

            For Each tmpAuftragsAZt As cls_Arbeitszeit In AuftragsAZten
                Dim oRow As Row
                oRow = Grid_Arbeitszeit.Rows.Add
                oRow.Height = 2.05 * Grid_Arbeitszeit.Rows.DefaultSize

                Dim info As String = "[auf Montageauftrag " & tmpAuftragsAZt.tempMontageauftragsNr & " / noch nicht rückübertragen]"
                ' The order number counts as selected only where it stands on its own in the text
                ' box, not as part of a longer number.
                If Not IstRegieberichtAusgewaehlt(tb_Bericht_Regiearbeiten.Text, tmpAuftragsAZt.tempMontageauftragsNr) Then
                    info &= vbNewLine & "[Achtung: Montageauftrag nicht als Regiebericht ausgewählt - keine Anzeige in Zusf. und PDF]"
                End If
                ' The note is put in front of the object's own Bemerkung, so the cls_Arbeitszeit
                ' instance itself is changed, not only the grid cell.
                tmpAuftragsAZt.Bemerkung = info & vbNewLine & tmpAuftragsAZt.Bemerkung
                ' Filled with type 0 and history 0 for these rows; the rows already transferred
                ' back below use history 1.
                Grid_Arbeitszeit_FillRow(i, tmpAuftragsAZt, 0, 0)
                'Memobox wird nur beim erfassen angezeigt und die Zeilen editierbar gemacht, deswegen keine Memobox
                oRow.AllowEditing = False

                ' Light blue marks rows not yet transferred back, light gray those already
                ' transferred back.
                oRow.StyleNew.BackColor = Drawing.Color.LightSkyBlue
                i += 1
            Next

            'Als letztes die zum Büro zurückübertragenen AZten anzeigen
            AuftragsAZten.Clear()
            ' The variable now holds a fresh list of rows already transferred back, queried with
            ' history 1.
            AuftragsAZten = clsFunctions.getAuftragAZten(1, myAuftrag.VorgangsNr, myAuftrag.Wiedervorlage, myAuftrag.Wiedervorlage, 0, 1)

            For Each tmpAuftragsAZt As cls_Arbeitszeit In AuftragsAZten
                Dim oRow As Row
                oRow = Grid_Arbeitszeit.Rows.Add
                oRow.Height = 2.05 * Grid_Arbeitszeit.Rows.DefaultSize

                Dim info As String = "[auf Montageauftrag " & tmpAuftragsAZt.tempMontageauftragsNr & " / bereits rückübertragen]"
                If Not IstRegieberichtAusgewaehlt(tb_Bericht_Regiearbeiten.Text, tmpAuftragsAZt.tempMontageauftragsNr) Then
                    info &= vbNewLine & "[Achtung: Montageauftrag nicht als Regiebericht ausgewählt - keine Anzeige in Zusf. und PDF]"
                End If
                tmpAuftragsAZt.Bemerkung = info & vbNewLine & tmpAuftragsAZt.Bemerkung
                Grid_Arbeitszeit_FillRow(i, tmpAuftragsAZt, 0, 1)
                'Memobox wird nur beim erfassen angezeigt und die Zeilen editierbar gemacht, deswegen keine Memobox
                oRow.AllowEditing = False
                oRow.StyleNew.BackColor = Drawing.Color.LightGray
                i += 1
            Next
            'Alle AZten sortieren - da die AZten aus dem Begleitschein dazugefügt und ursprünglich ohne ZeitVon verzeichnet sind
            Grid_Arbeitszeit.Sort(SortFlags.Ascending, Grid_Arbeitszeit.Cols("ZeitVon").Index)
        End If

        If objSettings.GridErfAutoSizeCol = 1 And Grid_Arbeitszeit.Rows.Count > 1 Then Grid_Arbeitszeit.AutoSizeCols(15)
        ' The overlap check runs only when ArbZtCheckUeberschneidungen is 1.
        If objSettings.ArbZtCheckUeberschneidungen = 1 Then
            If checkAZtÜberschneidungInGrid() Then
            End If
        End If

        Grid_Arbeitszeit.Redraw = True
        GridComplete = True
    End Sub
    ''' <summary>
    ''' Sets the completion buttons per MOBStatus: 300 to 302 show "Abschliessen" with lock_ok, 400
    ''' and 410 show "Aufheben" with lock_open, and 410 disables it. Cases 0, 100 and 200 leave text
    ''' and image as set by an earlier status.
    ''' </summary>
    Private Sub AktualisiereAbschluss()
        'Buttons Aktivieren oder deaktivieren
        'but_Abschluss_AZtBeenden
        'but_Abschluss_Abschliessen
        Select Case myAuftrag.MOBStatus
            Case 0
                but_Abschluss_AZtBeenden.Enabled = False
                but_Abschluss_Abschliessen.Enabled = True
            Case 100
                but_Abschluss_AZtBeenden.Enabled = True
                but_Abschluss_Abschliessen.Enabled = False
            Case 200
                but_Abschluss_AZtBeenden.Enabled = True
                but_Abschluss_Abschliessen.Enabled = False
            Case 300
                but_Abschluss_AZtBeenden.Enabled = False
                but_Abschluss_Abschliessen.Text = "Abschliessen"
                but_Abschluss_Abschliessen.Image = My.Resources.Resources.lock_ok
                but_Abschluss_Abschliessen.Enabled = True
            Case 301
                but_Abschluss_AZtBeenden.Enabled = False
                but_Abschluss_Abschliessen.Text = "Abschliessen"
                but_Abschluss_Abschliessen.Image = My.Resources.Resources.lock_ok
                but_Abschluss_Abschliessen.Enabled = True
            Case 302
                but_Abschluss_AZtBeenden.Enabled = False
                but_Abschluss_Abschliessen.Text = "Abschliessen"
                but_Abschluss_Abschliessen.Image = My.Resources.Resources.lock_ok
                but_Abschluss_Abschliessen.Enabled = True
            Case 400
                but_Abschluss_AZtBeenden.Enabled = False
                but_Abschluss_Abschliessen.Text = "Aufheben"
                but_Abschluss_Abschliessen.Image = My.Resources.Resources.lock_open
                but_Abschluss_Abschliessen.Enabled = True
            Case 410
                but_Abschluss_AZtBeenden.Enabled = False
                but_Abschluss_Abschliessen.Text = "Aufheben"
                but_Abschluss_Abschliessen.Image = My.Resources.Resources.lock_open
                but_Abschluss_Abschliessen.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' True when the order number appears with no letter or digit directly before or after it; the
    ''' number is escaped so it is matched literally. E.g. "4711" matches in "4711, 4712" but not in
    ''' "47110".
    ''' </summary>
    Private Function IstRegieberichtAusgewaehlt(ByVal sText As String, ByVal sMontageauftragsNr As String) As Boolean
        Dim sMuster As String = "(?<![\p{L}\p{N}])" & System.Text.RegularExpressions.Regex.Escape(sMontageauftragsNr) & "(?![\p{L}\p{N}])"
        Return System.Text.RegularExpressions.Regex.IsMatch(sText, sMuster)
    End Function
End Class
