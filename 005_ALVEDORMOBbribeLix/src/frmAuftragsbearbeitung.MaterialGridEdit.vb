Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports System.Math

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ' Elemente der Form 'Montageauftragsbearbeitung' ...

    Friend WithEvents Neu_Mat_AusLV As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_Mat_Pauschal As Janus.Windows.UI.CommandBars.UICommand


    '###################################################################################################################
    ' Datum:        05.05.2015
    ' Procedure:    Grid_Material_BeforeEdit
    '
    ' Beschreibung: Abfangen von ggf. zu verhindernden Editierwünschen
    '
    ' Parameter:    OUT: Sender Object
    '               IN:  Event mit Rowcol IDs
    '###################################################################################################################
    Private Sub Grid_Material_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Material.BeforeEdit
        Dim iCol_Menge As Integer
        Dim iCol_MatMit As Integer           ' Spalte, in der das Material angezeigt wird, zu dem hin die Änderung erfolgen soll (falls KFZ-Abgleich)
        Dim iCol_MatMitBem As Integer       ' Spalte, in der ggf. eine Bemerkung zu der aktuellen Änderung notiert werden kann

        ' Events raised while the grid is being built are ignored until GridComplete is set,
        ' because the column lookups by caption need the finished layout.
        If GridComplete = True Then
            iCol_Menge = Grid_Material.Cols.IndexOf("Material aus")
            iCol_MatMit = Grid_Material.Cols.IndexOf("Material mit")
            iCol_MatMitBem = Grid_Material.Cols.IndexOf("Material Bem")

            If e.Col = iCol_Menge Then          ' Spalte "Material aus" -> falls lagerbezogen aufgeteilt, dann nicht ändern ...
                If Not Grid_Material.GetData(e.Row, "LagerReadOnly") Is Nothing Then
                    Try
                        ' A LagerReadOnly value above 0 blocks the edit. A value that does not
                        ' parse as an integer is swallowed by the Catch, and the edit is then
                        ' allowed.
                        If Integer.Parse(Grid_Material.GetData(e.Row, "LagerReadOnly").ToString) > 0 Then
                            e.Cancel = True
                        End If
                    Catch
                    End Try
                End If

            ElseIf e.Col = iCol_MatMitBem Then          ' Spalte "Material mit Bemerkung" -> falls lagerbezogen aufgeteilt, dann nicht ändern ...
                If Not Grid_Material.GetData(e.Row, "LagerReadOnly") Is Nothing Then
                    Try
                        ' The remark column follows the same rule as the quantity column above.
                        If Integer.Parse(Grid_Material.GetData(e.Row, "LagerReadOnly").ToString) > 0 Then   ' Materialbemerkung -> also die Spalte nicht veränderbar ...
                            e.Cancel = True
                        End If
                    Catch
                    End Try
                End If
            End If
        End If
    End Sub

    '###################################################################################################################
    ' Datum:        20.05.2015
    ' Datum (last): 20.05.2015
    ' Procedure:    Grid_Material_AfterEdit
    ' Beschreibung: Änderung eines Wertes in der Materialdetaillierten Preisanzeige
    '
    ' Parameter:    OUT: Sender Object
    '               IN:  Event mit Rowcol IDs
    '###################################################################################################################
    Private Sub Grid_Material_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Material.AfterEdit
        Dim iCol_Menge As Integer                           ' Spalte "Menge"
        Dim iCol_Einheit As Integer                         ' Spalte "Einheit"
        Dim iCol_Katalog As Integer                         ' Spalte "Katalog"
        Dim iCol_Epreis As Integer                          ' Spalte "EP"
        Dim iCol_Gpreis As Integer                          ' Spalte "GP"
        Dim iCol_ArtNr As Integer                           ' Spalte "Artikelnummer"
        Dim iCol_ArtTxt As Integer                          ' Spalte "Artikeltext"
        Dim iCol_PosKoArt As Integer                        ' Spalte "Kopfart"
        Dim iCol_PosSaKZ As Integer                         ' Spalte "Verarbeitungskennung"
        Dim iCol_MatMit As Integer                          ' Spalte, in der das Material angezeigt wird, zu dem hin die Änderung erfolgen soll (falls KFZ-Abgleich)
        Dim iCol_MatMitBem As Integer                       ' Spalte, in der ggf. eine Bemerkung zu der aktuellen Änderung notiert werden kann
        Dim cPos As bnMOBBasis.cls_Position
        Dim dMenge As Double
        Dim dEP As Double
        Dim dGP As Double
        Dim sEinheit As String
        Dim sKatalog As String
        Dim sArtNr As String
        Dim sArtTxt As String
        Dim iKoArt As Integer


        If GridComplete = True Then
            iCol_Menge = Grid_Material.Cols.IndexOf("Menge")
            iCol_Einheit = Grid_Material.Cols.IndexOf("Einheit")
            iCol_Katalog = Grid_Material.Cols.IndexOf("Katalog")
            iCol_Epreis = Grid_Material.Cols.IndexOf("EP")
            iCol_Gpreis = Grid_Material.Cols.IndexOf("GP")
            iCol_ArtNr = Grid_Material.Cols.IndexOf("Artikelnummer")
            iCol_ArtTxt = Grid_Material.Cols.IndexOf("Artikeltext")
            iCol_PosKoArt = Grid_Material.Cols.IndexOf("KA")
            iCol_PosSaKZ = Grid_Material.Cols.IndexOf("PosSaKZ")
            iCol_MatMit = Grid_Material.Cols.IndexOf("Material aus")
            iCol_MatMitBem = Grid_Material.Cols.IndexOf("Material mit")
            iCol_MatMitBem = Grid_Material.Cols.IndexOf("Material Bem")

            ' The position is looked up by the row's hidden "ID" cell for the current order type
            ' and history flag. All branches below write into this object.
            cPos = getAuftragPosition(CStr(Grid_Material.GetData(e.Row, "ID")), myAuftrag.MontageauftragsART, iHistoryDaten)

            ' The branch runs on the cursor column Grid_Material.Col rather than e.Col. An article
            ' number typed next to a real catalogue name is looked up and, if found, overwrites
            ' the position's article data.
            If Grid_Material.Col = iCol_ArtNr And Not Grid_Material.GetData(e.Row, "Katalog") Is Nothing And Not Grid_Material.GetData(e.Row, "Artikelnummer") Is Nothing Then     ' Kopie aus Punkt 8 des Kalkulationsassistenten ... (Artikelverknüpfung)
                Dim sKatArtNr As String
                Dim sKat As String
                sKatArtNr = Grid_Material.GetData(e.Row, "Artikelnummer").ToString
                sKat = Grid_Material.GetData(e.Row, "Katalog").ToString

                ' Catalogue names starting with "_" are the placeholders "_man" and "_txt" set
                ' when rows are added below, so only a real catalogue with a non-empty number
                ' triggers a lookup.
                If Not sKat.StartsWith("_") And sKatArtNr <> "" Then
                    Dim cArt As bnMOBBasis.cls_Artikel = getArtikel(sKatArtNr, sKat)

                    ' Test, ob es diese Artikelnummer überhaupt gibt ...
                    If Not cArt Is Nothing Then
                        ' The lookup result is accepted only when its number equals the typed one,
                        ' ignoring case. A different or missing article leaves the position
                        ' unchanged.
                        If cArt.Artikelnummer.ToUpper = sKatArtNr.ToUpper Then
                            ' The catalogue processing runs before upd_Artikel writes the article
                            ' into the position.
                            On_KatalogArtUebernahmeVerarbeitung(cArt)
                            cPos.upd_Artikel(cArt, objSettings.ALVEDORUserID, objSettings.PosEPKalkAllg)     ' Zurückschreiben in die Position ...
                        End If
                    End If
                End If
            End If

            dMenge = 0 : dEP = 0 : dGP = 0
            sEinheit = "" : sKatalog = "" : sArtNr = "" : sArtTxt = ""
            ' 90 is the KA value used when the cell is empty.
            iKoArt = 90

            ' Auslesen der Ggf. bearbeiteten Menge
            dMenge = Grid_Material.GetData(e.Row, iCol_Menge)
            If dMenge = Nothing Then dMenge = 0
            dEP = Grid_Material.GetData(e.Row, iCol_Epreis)
            If dEP = Nothing Then dEP = 0
            dGP = Grid_Material.GetData(e.Row, iCol_Gpreis)
            If dGP = Nothing Then dGP = 0
            sEinheit = Grid_Material.GetData(e.Row, iCol_Einheit)
            If sEinheit = Nothing Then sEinheit = ""
            sKatalog = Grid_Material.GetData(e.Row, iCol_Katalog)
            If sKatalog Is Nothing Then sKatalog = ""
            sArtNr = Grid_Material.GetData(e.Row, iCol_ArtNr)
            If sArtNr Is Nothing Then sArtNr = ""
            sArtTxt = Grid_Material.GetData(e.Row, iCol_ArtTxt)
            If sArtTxt Is Nothing Then sArtTxt = ""
            iKoArt = Grid_Material.GetData(e.Row, iCol_PosKoArt)
            If iKoArt = Nothing Then iKoArt = 90

            ' Only the column under the cursor is written back. Values read from the other cells
            ' serve just this one branch.
            If Grid_Material.Col = iCol_Menge Then
                cPos.upd_PosMenge(dMenge, objSettings.ALVEDORUserID)
            ElseIf Grid_Material.Col = iCol_Epreis Then
                Dim bRueckschreiben As Boolean = False

                ' The prompt appears only for catalogue articles, meaning PosArtNr is not empty.
                ' Button2, "No", is the default, so Enter keeps the article as a catalogue
                ' article. The answer is passed on to upd_PosEP as bRueckschreiben.
                If cPos.PosArtNr <> "" Then
                    If MessageBox.Show("Sie haben eine Preisänderung für einen Katalogsartikel durchgeführt." & vbCrLf & "Bitte beachten Sie, dass die Kalkulation des VK Preises im Hauptsystem geschieht und daher diese Preisänderung ggf. wieder verworfen wird. Alternativ können Sie diesen Artikel zum manuellen Artikel machen, was die Neukalkulation im Hauptsystem unterbindet." & vbCrLf & vbCrLf & "Wollen Sie den Artikel nun auf 'Manuell' stellen ?", "Preisänderung Katalogsartikel", System.Windows.Forms.MessageBoxButtons.YesNo,
                                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then    ' Nachfrage, ob man diesen Artikel zum manuellen machen möchte ...
                        bRueckschreiben = True
                    End If
                End If

                cPos.upd_PosEP(dEP, objSettings.ALVEDORUserID, bRueckschreiben)     ' Rückschreiben weiterhin, obwohl die Änderung im Hauptsystem wohl kaum wirklich einfließen wird ...

            ElseIf Grid_Material.Col = iCol_Gpreis Then
                Dim bRueckschreiben As Boolean = False

                ' This is the same prompt and the same default as for EP, here applied to a change
                ' of GP.
                If cPos.PosArtNr <> "" Then
                    If MessageBox.Show("Sie haben eine Preisänderung für einen Katalogsartikel durchgeführt." & vbCrLf & "Bitte beachten Sie, dass die Kalkulation des VK Preises im Hauptsystem geschieht und daher diese Preisänderung ggf. wieder verworfen wird. Alternativ können Sie diesen Artikel zum manuellen Artikel machen, was die Neukalkulation im Hauptsystem unterbindet." & vbCrLf & vbCrLf & "Wollen Sie den Artikel nun auf 'Manuell' stellen ?", "Preisänderung Katalogsartikel", System.Windows.Forms.MessageBoxButtons.YesNo,
                                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then    ' Nachfrage, ob man diesen Artikel zum manuellen machen möchte ...
                        bRueckschreiben = True
                    End If
                End If

                cPos.upd_PosGP(dGP, objSettings.ALVEDORUserID, bRueckschreiben)
            ElseIf Grid_Material.Col = iCol_Einheit Then
                ' Einheit
                cPos.PosEinh = sEinheit

            ElseIf Grid_Material.Col = iCol_Katalog Then        ' Zustand: bislang manuell, also Katalog = "_man"
                ' Any non-empty name without a leading "_" counts as a catalogue, and the position
                ' is linked to it with the article number from the row.
                If Not sKatalog.StartsWith("_") And sKatalog <> "" Then  ' Katalogartikel ?
                    cPos.upd_PosArtNr(sKatalog, sArtNr, objSettings.ALVEDORUserID)

                Else        ' aktuell manuell ...
                    ' "_man" removes the article link and sets PosSaKZ "P", the same flag new
                    ' manual rows get below.
                    If sKatalog = "_man" Then       ' soll weiterhin manuell sein
                        cPos.upd_PosArtNr("", "", objSettings.ALVEDORUserID)
                        cPos.PosSaKZ = "P"
                        cPos.PosTexKZ = ""
                    ElseIf sKatalog = "_txt" Then       ' soll zum Textartikel werden ...
                        cPos.upd_PosTextposition(sArtTxt, objSettings.ALVEDORUserID)
                        cPos.PosSaKZ = "B"
                        cPos.PosTexKZ = "0"
                    Else        ' Umbruch in volle Eigenverantwortung
                        ' Any other value, such as an empty catalogue, only clears PosTexKZ. The
                        ' article link and PosSaKZ are kept.
                        cPos.PosTexKZ = ""
                    End If
                End If

            ElseIf Grid_Material.Col = iCol_ArtTxt Then     ' Spalte Artikeltext ... also wenns kein Textartikel ist, dann heisst das, dass ALLES in Artikeltext geändert wird ...
                If sKatalog <> "_txt" Then      ' KEIN TEXTARTIKEL ...
                    ' The text is split at the first CRLF. "Kabel" & vbCrLf & "NYM 3x1,5" gives
                    ' PosText1 "Kabel" and PosText2 "NYM 3x1,5", and the +2 skips both CR and LF.
                    ' Since the test is > 0, a text that starts with CRLF goes whole into
                    ' PosText1.
                    If sArtTxt.IndexOf(vbCrLf) > 0 Then
                        cPos.PosText1 = sArtTxt.Substring(0, sArtTxt.IndexOf(vbCrLf))
                        cPos.PosText2 = sArtTxt.Substring(sArtTxt.IndexOf(vbCrLf) + 2)
                    Else        ' Nur 1. Zeile belegen ... und ignorieren, ob es nur "" ist ..
                        cPos.PosText1 = sArtTxt
                        cPos.PosText2 = ""
                    End If
                ElseIf sKatalog = "_txt" Then   ' TEXTARTIKEL
                    cPos.upd_PosTextposition(sArtTxt, objSettings.ALVEDORUserID)
                End If
            ElseIf Grid_Material.Col = iCol_PosKoArt Then
                ' Kopfart auslesen und zurückschreiben ...
                cPos.PosKoArt = iKoArt
            ElseIf Grid_Material.Col = iCol_MatMit Then      ' -> Nur aktiv für KFZ Material !!!!!! der Rest ist grid.readonly
                If Not Grid_Material.GetData(e.Row, iCol_MatMit) Is Nothing Then    ' hier liegt "neue" Bezugsinformation vor
                    Dim lstLagerBezug As List(Of bnMOBBasis.cls_PositionLager) = getAuftragPositionLagerinfos(cPos.PosKey, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Dim sLagerOrt As String

                    If Not lstLagerBezug Is Nothing Then
                        ' The stock source is changed only when the position has exactly one stock
                        ' record. With none, or with several, the edit is not saved here.
                        If lstLagerBezug.Count = 1 Then
                            ' The text is upper-cased, so "kfz" and "KFZ" match. The mapping is
                            ' KFZ to 30, BAUSTELLENLAGER to 10, EXTERN to 20 and HAUPTLAGER to 40.
                            ' "GEMISCHT" and any other text leave BuchungsArt unchanged.
                            sLagerOrt = Grid_Material.GetData(e.Row, iCol_MatMit).ToString.ToUpper

                            If sLagerOrt = "KFZ" Then
                                lstLagerBezug(0).BuchungsArt = 30
                                updateAuftragPositionLagerinfo(lstLagerBezug(0), myAuftrag.MontageauftragsART, iHistoryDaten)

                            ElseIf sLagerOrt = "BAUSTELLENLAGER" Then
                                lstLagerBezug(0).BuchungsArt = 10
                                updateAuftragPositionLagerinfo(lstLagerBezug(0), myAuftrag.MontageauftragsART, iHistoryDaten)

                            ElseIf sLagerOrt = "EXTERN" Then
                                lstLagerBezug(0).BuchungsArt = 20
                                updateAuftragPositionLagerinfo(lstLagerBezug(0), myAuftrag.MontageauftragsART, iHistoryDaten)

                            ElseIf sLagerOrt = "HAUPTLAGER" Then
                                lstLagerBezug(0).BuchungsArt = 40
                                updateAuftragPositionLagerinfo(lstLagerBezug(0), myAuftrag.MontageauftragsART, iHistoryDaten)

                            ElseIf sLagerOrt = "GEMISCHT" Then

                            End If
                        End If
                    End If
                End If
            ElseIf Grid_Material.Col = iCol_MatMitBem Then
                If Not Grid_Material.GetData(e.Row, iCol_MatMitBem) Is Nothing Then
                    Dim lstLagerBezug As List(Of bnMOBBasis.cls_PositionLager) = getAuftragPositionLagerinfos(cPos.PosKey, myAuftrag.MontageauftragsART, iHistoryDaten)

                    If Not lstLagerBezug Is Nothing Then
                        If lstLagerBezug.Count = 1 Then
                            lstLagerBezug(0).Bemerkung = Grid_Material.GetData(e.Row, iCol_MatMitBem).ToString

                            ' The remark is cut to its first 250 characters before it is saved.
                            ' For example, 300 typed characters keep characters 1 to 250.
                            If lstLagerBezug(0).Bemerkung.Length > 250 Then lstLagerBezug(0).Bemerkung = lstLagerBezug(0).Bemerkung.Substring(0, 250)
                            updateAuftragPositionLagerinfo(lstLagerBezug(0), myAuftrag.MontageauftragsART, iHistoryDaten)
                        End If
                    End If
                End If
            End If

            ' Every branch above only changes cPos or its stock records. This redraws the whole
            ' row from cPos, so the row shows what the position now holds.
            Verarbeitung_UpdateRow(e.Row, cPos)

        End If
    End Sub

    '###################################################################################################################
    ' Datum:        13.01.2016
    ' Datum (last): 13.01.2016
    ' Procedure:    Grid_Material_SelChange
    '
    ' Beschreibung: Selektionswechsel einer neu aktivierten Zelle mit dem Cursor - Routine um eine Spalte
    '               verschoben werden; daher immer die Ausweichspalte vorwählen ...
    '
    ' Parameter:    OUT: Sender Object
    '               OUT: eigentliches Event
    '###################################################################################################################
    Private Sub Grid_Material_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid_Material.SelChange
        If GridComplete = True Then
            ' The "Pos" column is skipped: selecting it moves the cursor one column to the right.
            If Grid_Material.Col = Grid_Material.Cols.IndexOf("Pos") Then
                Grid_Material.Select(Grid_Material.Row, Grid_Material.Col + 1)
            End If

            ' Prüfung, ob breitere Anzeige eines LT - Textes in einer Linklabel erforderlich ist ... 
            If Grid_Material.RowSel >= 0 Then
                If Not Grid_Material.GetData(Grid_Material.RowSel, "PosLT") Is Nothing Then
                    If Grid_Material.GetData(Grid_Material.RowSel, "PosLT").ToString <> "" Then
                        llbl_LTAnzeige.Visible = True

                    Else
                        llbl_LTAnzeige.Visible = False
                    End If
                Else
                    llbl_LTAnzeige.Visible = False
                End If
            Else
                llbl_LTAnzeige.Visible = False
            End If

        End If
    End Sub

    '###################################################################################################################
    ' Datum:        31.08.2016
    ' Procedure:    Grid_Material_StartEdit
    '
    ' Beschreibung: Behandlung der Startbearbeitung von Spalten - idR. alle Artikelkennungen (Katalog, Pauschal, Text)
    '               werden anstatt über die FlexGridZelle über die Schaltflächen bearbeitet ...
    '
    ' Parameter:    OUT: Sender As Object
    '               OUT: Event As RowcolEvtArgs
    '###################################################################################################################
    Private Sub Grid_Material_StartEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Material.StartEdit
        ' For text positions (PosSaKZ "B") the article text is not edited in the cell. The edit
        ' dialog is opened through a synthetic "Bea_Mat_Bearbeiten" command, and the inline edit
        ' is cancelled.
        If Grid_Material.GetData(e.Row, Grid_Material.Cols.IndexOf("PosSaKZ")) = "B" Then  ' Position ist vom Type Textposition
            If e.Col = Grid_Material.Cols.IndexOf("Artikeltext") Then       ' Im Regelfall die Textpostionsbearbeitung anwerfen ...
                Cont_Bearb_Mat_CommandClick(Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Bearbeiten")))
                e.Cancel = True
            End If
        ElseIf Grid_Material.GetData(e.Row, Grid_Material.Cols.IndexOf("PosSaKZ")) = "P" Then       ' Positionsvariante ist "Manuell" 
            If Not Grid_Material.GetData(e.Row, Grid_Material.Cols.IndexOf("Artikelnummer")) Is Nothing Then
                ' Manual rows whose article number starts with "CHECK", in any case, are routed to
                ' the same dialog for their article text.
                If Grid_Material.GetData(e.Row, Grid_Material.Cols.IndexOf("Artikelnummer")).ToString.ToUpper.StartsWith("CHECK") Then     ' Pauschalartikel
                    If e.Col = Grid_Material.Cols.IndexOf("Artikeltext") Then       ' Im Regelfall die Textpostionsbearbeitung anwerfen ...
                        Cont_Bearb_Mat_CommandClick(Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Bearbeiten")))
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub

    '###################################################################################################################
    ' Datum:        19.04.2015
    ' Datum (last): 19.04.2015
    ' Procedure:    cb_Mat_Titel_SelectedIndexChanged
    ' Beschreibung: fliessender Titelwechsel in dieser Kalkulationsform
    '
    ' Parameter:    OUT: Sender  as object -> Combobox
    '               OUT: e as system.eventargs -> Event
    '
    '###################################################################################################################
    Private Sub cb_Mat_Titel_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cb_Mat_Titel.SelectedIndexChanged
        ' The guard keeps the combo from reloading the grid while the form is still filling it.
        If GridComplete = True Then
            ' The chosen title becomes the target for new positions and limits the grid to that
            ' title's lines.
            myPosTitelAktuell = cb_Mat_Titel.SelectedValue.ToString
            AktualisiereMaterialposGrid()
        End If
    End Sub

    '###################################################################################################################
    ' Datum:        08.02.2016
    ' Datum (last): 08.02.2016
    ' Procedure:    Cont_Neu_Mat_CommandClick
    ' Beschreibung: Füllen des Base Container für die Verarbeitung von Materialpositionen
    '
    ' Parameter:    OUT: sender as object
    '               OUT: e as bnMOBBasis.CommandEventArgs -> der CommandKey wird festegestellt und verarbeitet ...
    '
    '###################################################################################################################
    Private Sub Cont_Neu_Mat_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Neu_Mat.CommandClick
        Dim iCol_Menge As Integer
        Dim iCol_ArtNr As Integer                           ' Spalte "Katalog"      -> aktuell noch so genannt, noch FlexGrid, dann Spalte "Artikelnummer" (Mobil) oder "Katalog" (SW)
        Dim iCol_ArtTxt As Integer                          ' Spalte "Kurzvariante"
        Dim iCol_PosSaKZ As Integer                         ' Spalte "Verarbeitungskennung"
        Dim iCol_PosSaSZ As Integer                         ' Spalte "Verarbeitungs-Zusatzkennung"

        iCol_Menge = Grid_Material.Cols.IndexOf("Menge")
        ' In this method iCol_ArtNr points at the "Katalog" column, which receives the "_man" and
        ' "_txt" placeholders.
        iCol_ArtNr = Grid_Material.Cols.IndexOf("Katalog")
        iCol_ArtTxt = Grid_Material.Cols.IndexOf("Artikeltext")
        iCol_PosSaKZ = Grid_Material.Cols.IndexOf("PosSaKZ")
        iCol_PosSaSZ = Grid_Material.Cols.IndexOf("PosSaSZ")

        Select Case e.Command.Key
            Case "Neu_Mat_AusKatalog"     ' Öffnen des Katalogs ...
                ' Every add command is refused while the current title has subtitles, so new
                ' positions can only be placed under a title without subtitles.
                If myPositionen.bTitelHasSubtitel(myPosTitelAktuell) = True Then
                    MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Anzeige der Artikelauswahlform....
                If objArtAuswahl Is Nothing Then        ' erneutes Aufrufen, wenn Objekt noch nicht instanziert oder aktuell nicht aufgerufen ...
                    objArtAuswahl = New bnMOBArtAuswahl.clsArtAuswahl
                    objArtAuswahl.init(objSettings, objConnector)
                    objArtAuswahl.showArtAuswahl()
                Else                        ' Im Hintergrund bleiben oder wieder nach vorne holen
                    objArtAuswahl.bringToFront()
                End If
            Case "Neu_Mat_AusLV"  ' Übernahme aus Projekt LV
                ' Starten der Übernahme aus dem Projekt-LV
                If myPositionen.bTitelHasSubtitel(myPosTitelAktuell) = True Then
                    MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Prüfung, ob das Projekt bereits geladen ist ...
                If getProjektCheckFileExists(myAuftrag.VorgangsNr) = False Then        ' der Checkfile existiert NICHT

                    If MessageBox.Show("Bis dato wurde das Projekt '" & myAuftrag.VorgangsNr & "' noch nicht geladen. Es wird nun versucht das Projekt initial über Ihre Online-Verbindung nachzuladen.",
                                   "Projekt noch nicht geladen", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                        Dim objProjektOnline As New bnMOBProjektOnline.clsProjektOnline

                        If objProjektOnline.init(objSettings, objConnector) = True Then
                            If objProjektOnline.loadProjektOnlineExtended(myAuftrag.VorgangsNr, False, Me, "*") = False Then  ' erstmalige Datenbetankung, KEINE Dateien (nicht schreibbar)
                                MessageBox.Show("Leider war das Laden des Projektes nicht möglich - damit ist auch kein Zugriff auf das Projekt-LV möglich.", "Laden nicht möglich", System.Windows.Forms.MessageBoxButtons.OK)
                                objProjektOnline.DisposeItems()
                                objProjektOnline = Nothing
                                Exit Sub
                            Else        ' OK - es geht weiter - aber das Projekt reinigen ...
                                objProjektOnline.DisposeItems()
                                objProjektOnline = Nothing
                            End If
                        Else
                            objProjektOnline.DisposeItems()
                            objProjektOnline = Nothing

                            Exit Sub
                        End If
                    Else        ' Cancel, dann soll auch nicht weiter gemacht werden in der Aktion ... 
                        Exit Sub
                    End If
                End If

                ' Bereits vorliegendes Objekt neu laden oder extra Prozess dafür anwerfen ...
                If myFrmProjektLVPositionsauswahl Is Nothing Then       ' Erstaufruf ...
                    myFrmProjektLVPositionsauswahl = New frmProjektLVPositionsauswahl(objSettings, objConnector, "", myAuftrag.VorgangsNr)
                    ' AllowUnterpositionenAuswahl is set to True only when MontageauftragsART = 0
                    ' and PosLVUebernahmeModus = 1. Nothing here sets it back to False.
                    If myAuftrag.MontageauftragsART = 0 And objSettings.PosLVUebernahmeModus = 1 Then myFrmProjektLVPositionsauswahl.AllowUnterpositionenAuswahl = True        ' Falls Monatgeauftrag, dann die Übernahme von Unterpositionen erlauben ... (wie sollen ggf. Positionsaufspaltungen geschehen, da wird dann sicher noch ein Auswahl-Ja/Nein benötigt .....)
                    myFrmProjektLVPositionsauswahl.ShowDialog()
                Else
                    If myAuftrag.MontageauftragsART = 0 And objSettings.PosLVUebernahmeModus = 1 Then myFrmProjektLVPositionsauswahl.AllowUnterpositionenAuswahl = True        ' Falls Monatgeauftrag, dann die Übernahme von Unterpositionen erlauben ... (wie sollen ggf. Positionsaufspaltungen geschehen, da wird dann sicher noch ein Auswahl-Ja/Nein benötigt .....)
                    myFrmProjektLVPositionsauswahl.ShowDialog()
                End If
            Case "Neu_Mat_Kopie"          ' Wiederholung von gleichartigen Positionen aus einem Auftrag ...
                If myPositionen.bTitelHasSubtitel(myPosTitelAktuell) = True Then
                    MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' The source order and the display are set up only when the dialog is first
                ' created. Later openings show the same instance as it was left.
                If myFrmKopieAusAuftrag Is Nothing Then
                    myFrmKopieAusAuftrag = New frmAuftragsPositionsauswahl(objSettings, objConnector)
                    myFrmKopieAusAuftrag.setQuellMontageauftrag(myAuftrag, "", myAuftrag.MontageauftragsART, iHistoryDaten)
                    myFrmKopieAusAuftrag.initAnzeige()
                    myFrmKopieAusAuftrag.ShowDialog()
                Else
                    myFrmKopieAusAuftrag.ShowDialog()
                End If
            Case "Neu_Mat_Pauschal"     ' eine Pauschal(sonder)artikel (manuell oder aus DB) zufügen ...
                If myPositionen.bTitelHasSubtitel(myPosTitelAktuell) = True Then
                    MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Prüfung, ob bereits ein Vorgänger vorhanden ist ...
                If myFrmPauschalartikel Is Nothing Then
                    ' The lump-sum form is created once, with the order ID and history flag it had
                    ' at that moment, and then reused.
                    myFrmPauschalartikel = New frmPauschalartikelInPosition(objSettings, objConnector, myAuftrag.ID, myAuftrag, iHistoryDaten)
                    myFrmPauschalartikel.ShowDialog()
                Else
                    myFrmPauschalartikel.ShowDialog()
                End If
            Case "Neu_Mat_Manuell"      ' eine Manuelle Position anlegen ...
                If myPositionen.bTitelHasSubtitel(myPosTitelAktuell) = True Then
                    MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Position neu anlegen und darin die Preise ermitteln ...
                Dim grdRow As C1.Win.C1FlexGrid.Row
                ' The grid row is added first, then filled from the new position by
                ' Verarbeitung_NewRow. The flag cells are written afterwards.
                grdRow = Grid_Material.Rows.Add

                Dim cPos As New bnMOBBasis.cls_Position(bnMOBBasis.cls_Position.enPosArt.Material)
                cPos.PosSaKZ = "P"
                ' "N" in PosSaSZ marks the position as newly created.
                cPos.PosSaSZ = "N"                      ' Neue Position

                Verarbeitung_NewRow(grdRow.Index, cPos, Nothing)

                ' Initialbesetzung der Verarbeitungs- und Zusatzkennzeichnungen
                Grid_Material.SetData(grdRow.Index, iCol_PosSaKZ, cPos.PosSaKZ)
                Grid_Material.SetData(grdRow.Index, iCol_PosSaSZ, cPos.PosSaSZ)
                ' "_man" in the catalogue column marks the row as manual. BeforeEdit, AfterEdit
                ' and the catalogue lookup all treat a leading "_" as "no catalogue".
                Grid_Material.SetData(grdRow.Index, iCol_ArtNr, "_man", False)       ' ACHTUNG: Zustand bzg. Katalog_Artikelnummer - also erstmal das als Platzhalter ...

                Grid_Material.Select(grdRow.Index, iCol_Menge)
                ' Editing starts as if "1" had been typed, so the quantity editor opens with the
                ' value 1.
                Grid_Material.StartEditing(grdRow.Index, iCol_Menge, "1"c)
            Case "Neu_Mat_Text"       ' eine Text-(Ausschreibungs-) Position anlegen.
                If myPositionen.bTitelHasSubtitel(myPosTitelAktuell) = True Then
                    MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Vorab: eine neue Zeile anlegen - und sofort in den Editiermodus wechseln ...
                Dim grdRow As C1.Win.C1FlexGrid.Row
                grdRow = Grid_Material.Rows.Add

                ' Abschließend: Eine neue Position Text anlegen - Positionsverarbeitungskennung als Textposition markieren.
                Dim cPos As New bnMOBBasis.cls_Position(bnMOBBasis.cls_Position.enPosArt.Material)
                ' The text position starts with an empty text, which the user fills in through the
                ' editor opened on the article text column below.
                cPos.upd_PosTextposition("", objSettings.ALVEDORUserID)
                cPos.PosSaKZ = "B"
                cPos.PosSaSZ = ""
                cPos.PosTexKZ = "0"
                Verarbeitung_NewRow(grdRow.Index, cPos, Nothing)

                Grid_Material.SetData(grdRow.Index, iCol_PosSaKZ, cPos.PosSaKZ)
                Grid_Material.SetData(grdRow.Index, iCol_PosSaSZ, cPos.PosSaSZ)
                ' "_txt" marks the row as a text position, so AfterEdit stores article-text edits
                ' with upd_PosTextposition instead of splitting them.
                Grid_Material.SetData(grdRow.Index, iCol_ArtNr, "_txt", False)       ' ACHTUNG: Zustand bzg. Katalog_Artikelnummer - also erstmal das als Platzhalter ...

                Grid_Material.Select(grdRow.Index, iCol_ArtTxt)
                Grid_Material.StartEditing(grdRow.Index, iCol_ArtTxt)
        End Select
    End Sub

End Class
