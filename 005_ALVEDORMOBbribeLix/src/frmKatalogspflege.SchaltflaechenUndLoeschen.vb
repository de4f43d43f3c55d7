' Manages the catalogue maintenance form's buttons. They refresh the online catalogue and
' warehouse counts from the web service, transfer catalogues, the table of contents, the warehouse
' structure and references, delete local data, and run the minimal-transfer wizard. Every handler
' that goes online first asks the base form whether a background sync is busy and refuses to start
' if so; otherwise it resets or stops the sync countdown before working. The refresh handler fills
' Grid_OnlineKataloge and Grid_OnlineSonst, whose selections and article counts the WAN size check
' and the wizard read later. Multi-step transfers pass one success flag from helper to helper, and
' each later step runs only while that flag is still True.
Partial Public Class frmKatalogspflege
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm


    ''' <summary>
    ''' Loads the list of online catalogues, each with its article count, and the warehouse and
    ''' reference counts into the two online grids. The transfer controls are enabled only when this
    ''' whole sequence finishes without an exception.
    ''' </summary>
    Private Sub but_KatAktualisieren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_KatAktualisieren.Click

        ' prüfen, ob derzeit ein Autoabgleich läuft
        Dim bBusy As Boolean = False
        ' The base form fills bBusy through the keyed query. While a background sync runs, no
        ' second online access is started.
        MyBase.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bBusy)
        If bBusy = True Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." & vbNewLine & vbNewLine & _
                               "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.", "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' Autoabgleich zurücksetzen
            MyBase.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

            ' All work below runs on the UI thread, so DoEvents is called after each status change
            ' to let the wait cursor and marquee actually paint.
            Cursor = Cursors.WaitCursor
            MyBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.MARQUEE
            Application.DoEvents()

            Dim connectionerror As String = ""
            ' testZugriff reports failure by returning False and placing its error text in
            ' connectionerror, which is appended to the dialog. The cursor and progress bar are
            ' reset first so the dialog does not appear under a busy cursor.
            If objConnector.testZugriff(connectionerror) = False Then
                Cursor = Cursors.Arrow
                MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
                Application.DoEvents()
                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & connectionerror, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            Else
                ' One state object, starting with an empty message and state True, is passed to
                ' every service call in this handler.
                Dim objState As New bnMOBBasis.de.velvoro.mob.MobStateInfo
                objState.Message = ""
                objState.state = True

                MyBase.bnStatusProgressText = "hole Katalogsinformationen"
                Application.DoEvents()
                Try

                    'holen der Kataloge.
                    Dim objCats As bnMOBBasis.de.velvoro.mob.MobArtikelKataloge = objConnector.objService.GetArtikelkataloge(objConnector.objAuth, objState)

                    'Grid leeren
                    Dim intI As Integer
                    ' Row 0 is the header, so removal stops at 1. Counting down keeps the
                    ' remaining indexes valid: with 4 rows it removes 3, then 2, then 1.
                    For intI = (Grid_OnlineKataloge.Rows.Count) - 1 To 1 Step -1
                        Grid_OnlineKataloge.Rows.Remove((intI))
                    Next

                    ' The grid has already been cleared at this point. A null result, a null
                    ' container or an empty container therefore all leave an empty grid, show the
                    ' same notice and exit without enabling the transfer buttons.
                    If objCats Is Nothing Then
                        Cursor = Cursors.Arrow
                        MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
                        Application.DoEvents()
                        MessageBox.Show("Es wurden keine Kataloge unter SQL am Hauptsystem gefunden.", "Keine Kataloge gefunden", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    If objCats.ItemsContainer Is Nothing Then
                        Cursor = Cursors.Arrow
                        MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
                        Application.DoEvents()
                        MessageBox.Show("Es wurden keine Kataloge unter SQL am Hauptsystem gefunden.", "Keine Kataloge gefunden", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub

                    End If
                    If objCats.ItemsContainer.Length = 0 Then
                        Cursor = Cursors.Arrow
                        MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
                        Application.DoEvents()
                        MessageBox.Show("Es wurden keine Kataloge unter SQL am Hauptsystem gefunden.", "Keine Kataloge gefunden", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub

                    End If

                    'Zeilen einfügen
                    intI = 1
                    ' intI is reset to 1 and tracks the grid row just added. It advances only when
                    ' a row is actually added, so filtered catalogues leave no gaps. For example,
                    ' with A, B and C where B is excluded, A lands in row 1 and C in row 2.
                    For Each katZ As bnMOBBasis.de.velvoro.mob.MobArtikelKatalog In objCats.ItemsContainer
                        ' VB's Or does not short-circuit, so the restriction list is fetched even
                        ' when the restriction is inactive. A catalogue is shown if no restriction
                        ' is active or if its upper-cased key is in the list.
                        If objSettings.GetKatalogsbeschränkungAktiv() = False Or objSettings.GetKatalogsbeschränkung.Contains(katZ.KatZ.ToUpper) = True Then

                            Dim curRow As C1.Win.C1FlexGrid.Row = Grid_OnlineKataloge.Rows.Add
                            ' Each row is one and a half times the grid's default row height.
                            curRow.Height = CInt(1.5 * Grid_OnlineKataloge.Rows.DefaultSize)

                            ' These calls pass False for the last SetData argument, while the
                            ' article count below passes True and so lets the grid convert the
                            ' value to the column type.
                            Grid_OnlineKataloge.SetData(intI, "KatZ", katZ.KatZ, False)
                            Grid_OnlineKataloge.SetData(intI, "KatB", katZ.KatB, False)

                            ' anzahl der Artikel für Katalog ermitteln
                            MyBase.bnStatusProgressText = katZ.KatZ & ": Lade Katalogsinformation"
                            Application.DoEvents()

                            Dim sPfad As String = ""
                            Dim sUser As String = ""
                            Dim sPW As String = ""
                            Dim sDSN As String = ""
                            ' Resolves the catalogue's Pfad into the path, user, password and DSN
                            ' values. These are handed to the query service so the count runs
                            ' against that catalogue's own database.
                            objConnector.getArtKatalogPfadDetailsByPfad(katZ.Pfad, sPfad, sUser, sPW, sDSN)

                            ' Counts the ARTSATZA rows whose Bereich equals the catalogue key.
                            ' Single quotes are doubled for the SQL literal, so a key O'K becomes
                            ' 'O''K'.
                            Dim sSQL As String = "SELECT COUNT(Schluessel) AS Anzahl FROM dbo.ARTSATZA WHERE dbo.ARTSATZA.Bereich = '" & katZ.KatZ.Replace("'", "''") & "'"
                            ' The catalogue-transfer timeout is set on the shared service object
                            ' before each count query and remains set for later calls on it.
                            objConnector.objService.Timeout = objSettings.Timeout_Katalogsuebertragung
                            Dim dsData As DataSet = objConnector.objService.QueryDBSelectForDataSet(objConnector.objAuth, objState, sSQL, "", sPfad, sUser, sPW, sDSN)
                            ' AnzArt is written only when a table with at least one non-null row
                            ' comes back. Otherwise the cell stays empty, and the WAN size check
                            ' then reads it as 0 through Val.
                            If dsData.Tables.Count > 0 Then
                                If dsData.Tables(0).Rows.Count > 0 Then
                                    Dim dataRow As DataRow = dsData.Tables(0).Rows(0)
                                    If Not dataRow("Anzahl") Is DBNull.Value Then Grid_OnlineKataloge.SetData(intI, "AnzArt", dataRow("Anzahl"), True)
                                End If
                            End If

                            intI += 1
                        End If
                    Next
                    ' Column widths are fitted once, after all rows are filled.
                    Grid_OnlineKataloge.AutoSizeCols()

                    MyBase.bnStatusProgressText = "hole Lagerinformationen"
                    Application.DoEvents()

                    ' If this returns Nothing, Grid_OnlineSonst and the warehouse button keep
                    ' whatever state they had before.
                    Dim sNode As bnMOBBasis.de.velvoro.mob.MOBLagerstrukturCount = objConnector.objService.GetLagerstrukturCount(objConnector.objAuth, objState)

                    If Not sNode Is Nothing Then

                        ' Truncating to the fixed header rows means a repeated refresh replaces
                        ' the two data rows instead of appending duplicates. Row 1 then holds the
                        ' locations and row 2 the references, both preselected.
                        Grid_OnlineSonst.Rows.Count = Grid_OnlineSonst.Rows.Fixed
                        Dim curRow As C1.Win.C1FlexGrid.Row = Grid_OnlineSonst.Rows.Add
                        curRow.Height = CInt(1.5 * Grid_OnlineSonst.Rows.DefaultSize)

                        'Lagerdaten holen
                        Grid_OnlineSonst.SetData(1, "Auswahl", True, False)
                        Grid_OnlineSonst.SetData(1, "KatB", "Lagerorte", False)
                        Grid_OnlineSonst.SetData(1, "AnzArt", sNode.iLagerorteCount, False)

                        'Referenzdaten holen
                        curRow = Grid_OnlineSonst.Rows.Add
                        curRow.Height = CInt(1.5 * Grid_OnlineSonst.Rows.DefaultSize)

                        Grid_OnlineSonst.SetData(2, "Auswahl", True, False)
                        Grid_OnlineSonst.SetData(2, "KatB", "Referenzen", False)
                        Grid_OnlineSonst.SetData(2, "AnzArt", sNode.iReferenzenCount, False)

                        Grid_OnlineSonst.AutoSizeCols()

                        but_UebertrageLager.Enabled = True

                    End If

                    ' This is the success path: the cursor is reset and the transfer group and
                    ' buttons are enabled.
                    Cursor = Cursors.Arrow
                    MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
                    Application.DoEvents()

                    gb_Uebertragen.Enabled = True
                    but_UebertrageKataloge.Enabled = True
                    but_UebertrageStruktur.Enabled = True

                Catch ex As Exception
                    Cursor = Cursors.Arrow
                    MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
                    Application.DoEvents()
                    MessageBox.Show("Fehler beim laden der Katalogsinformationen: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End Try

                ' Runs after both the success path and the catch path. The early Exit Sub branches
                ' reset the progress bar themselves.
                MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
                Application.DoEvents()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Transfers the catalogues. Unless transfer is set to manual, it then refreshes the table of
    ''' contents and rebuilds the article search for the newly transferred catalogues.
    ''' </summary>
    Private Sub but_UebertrageKataloge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_UebertrageKataloge.Click

        ' prüfen, ob derzeit ein Autoabgleich läuft
        Dim bBusy As Boolean = False
        MyBase.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bBusy)
        If bBusy = True Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." & vbNewLine & vbNewLine & _
                               "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.", "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' Autoabgleich stoppen
            MyBase.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_STOP", "")

            Dim bSuccess As Boolean = True

            ' The returned list lNeu is handed to the search-index rebuild below.
            Dim lNeu As List(Of String) = UebertrageKataloge(bSuccess, "")

            ' wenn fehlerfrei, dann auch Stuktur updaten
            If bSuccess = True And objSettings.KatUebertragungManuell = False Then
                ' Only the wizard passes True as the second argument; the buttons pass False.
                UebertrageInhaltsverzeichnis(bSuccess, False)
            End If

            'nun brauchen wir noch die index für die artikelsuche
            If bSuccess = True And objSettings.KatUebertragungManuell = False Then
                'Einsprungroutine für den Neuaufbau der Artikelsuche
                Dim objaufbau As New frmArtikelsucheAufbau(objSettings, objConnector, False)

                'aufruf mit Referenz auf Onlinekatalog
                objaufbau.doNeuaufbauArtikelsuche(Me, lNeu)
                If Not objaufbau Is Nothing Then
                    ' The search-rebuild form's own items are released with DisposeItems before
                    ' the form itself is disposed.
                    objaufbau.DisposeItems()
                    objaufbau.Dispose()
                    objaufbau = Nothing
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Transfers only the table of contents, after the same busy check and countdown stop used by
    ''' the other transfer handlers.
    ''' </summary>
    Private Sub but_UebertrageStruktur_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_UebertrageStruktur.Click

        ' prüfen, ob derzeit ein Autoabgleich läuft
        Dim bBusy As Boolean = False
        MyBase.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bBusy)
        If bBusy = True Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." & vbNewLine & vbNewLine & _
                               "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.", "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' Autoabgleich stoppen
            MyBase.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_STOP", "")

            Dim bSuccess As Boolean = True

            UebertrageInhaltsverzeichnis(bSuccess, False)

        End If

    End Sub

    ''' <summary>
    ''' Transfers the warehouse locations and, only if that succeeded, the references. The local
    ''' display is refreshed in either case.
    ''' </summary>
    Private Sub but_UebertrageLager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_UebertrageLager.Click

        ' prüfen, ob derzeit ein Autoabgleich läuft
        Dim bBusy As Boolean = False
        MyBase.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bBusy)
        If bBusy = True Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." & vbNewLine & vbNewLine & _
                               "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.", "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' Autoabgleich stoppen
            MyBase.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_STOP", "")

            '########################################
            ' Übertragung Lagerstruktur
            '########################################
            Dim bSuccessOrte As Boolean = True
            UebertrageLagerstruktur(bSuccessOrte)

            '########################################
            ' Übertragung Referenzen
            '########################################
            Dim bSuccessRefs As Boolean = True
            ' References are skipped when the location transfer failed, leaving bSuccessRefs True
            ' and unused.
            If bSuccessOrte = True Then
                UebertrageReferenzen(bSuccessRefs)
            End If

            AktualisiereLokaleLagerUndReferenzen()

        End If

    End Sub

    Private Sub but_LokaleKatLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_LokaleKatLoeschen.Click
        ' False makes deleteKataloge prompt once for each selected local catalogue. The local grid
        ' is then reloaded, because deleteKataloge does not remove grid rows itself.
        deleteKataloge(False)
        AktualisiereLokaleKataloge(True)

    End Sub

    Private Sub but_LokaleLagerLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_LokaleLagerLoeschen.Click
        ' The return value is not checked; deleteLagerUndReferenzen always returns True.
        deleteLagerUndReferenzen()
        AktualisiereLokaleLagerUndReferenzen()

    End Sub

    Private Sub but_Schliessen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_Schliessen.Click

        ' The form is closed and then disposed right away.
        Close()
        Dispose()

    End Sub

    Private Sub but_Artikelsuche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Artikelsuche.Click

        ' True as the third argument opens the search-build form as its own dialog, unlike the
        ' wizard and catalogue-transfer paths, which pass False.
        Dim objaufbau As New frmArtikelsucheAufbau(objSettings, objConnector, True)
        objaufbau.ShowDialog()
        objaufbau.DisposeItems()
        objaufbau.Dispose()
        objaufbau = Nothing

    End Sub

    ''' <summary>
    ''' In WAN mode, unselects every chosen online catalogue with 20000 or more articles. The event
    ''' arguments are ignored, which lets the radio-button handler call it with Nothing.
    ''' </summary>
    Private Sub Grid_OnlineKataloge_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_OnlineKataloge.AfterEdit

        If rb_UebertragungWAN.Checked Then

            ' Any exception, for example from Boolean.Parse on a cell that is not a boolean, ends
            ' the scan silently and leaves later rows unchecked.
            Try
                ' Every row is rechecked, not just the edited one, so a warning can repeat for
                ' each oversized row that is still selected.
                For intI As Integer = 1 To Grid_OnlineKataloge.Rows.Count - 1
                    If Grid_OnlineKataloge.GetData(intI, "Auswahl") IsNot Nothing Then
                        If Boolean.Parse(Grid_OnlineKataloge.GetData(intI, "Auswahl")) = True Then
                            ' Val turns an empty or missing count into 0, so such a row passes.
                            ' The limit is inclusive: 19999 stays selected, 20000 is unselected.
                            If (Val(Convert.ToString(Grid_OnlineKataloge.GetData(intI, "AnzArt"))) >= 20000) Then
                                MessageBox.Show("Aufgrund der zu übertragenden Datenmenge können via Internet (WAN) nur Kataloge mit maximal 20.000 Artikeln übertragen werden." & vbNewLine & vbNewLine & _
                                                "Sie können die Übertragungsart auf LAN stellen um beliebig grosse Kataloge zu übertragen. Voraussetzung dafür ist aber, dass Ihr mobiles Geräte bei der Übertraung Netzwerk-Zugriff auf Ihren Datenbankserver hat (z.B. aus dem LAN oder WLAN heraus). Nähere Informationen erhalten Sie beim ALVEDOR Support.", _
                                                "Artikelkatalog zu gross für INET-Übertragung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Grid_OnlineKataloge.SetData(intI, "Auswahl", False, False)
                            End If
                        End If
                    End If
                Next
            Catch
            End Try
        End If
    End Sub


    Private Sub rb_UebertragungWAN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_UebertragungWAN.CheckedChanged

        ' The check also fires when WAN is switched off, but it does nothing then because
        ' rb_UebertragungWAN is no longer checked.
        Grid_OnlineKataloge_AfterEdit(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs the minimal transfer for the wizard in a fixed order. It deletes all local catalogues
    ''' and the search index, transfers the table of contents, the warehouse structure and
    ''' references, works out and transfers only the needed articles, fully transfers up to two
    ''' named catalogues and rebuilds the search index. Each failure shows a message and exits, and
    ''' steps already done, such as the deletions, stay in effect.
    ''' </summary>
    Private Sub katalogswizard_onDoMinimal(ByVal sKatalogKomplett01 As String, ByVal sKatalogKomplett02 As String)
        ' nun erfolgt der Ablauf für die Minimal-Optimierung
        katalogswizard.but_MinimalStart.Enabled = False
        ' DoEvents lets the disabled start button repaint before the long work begins.
        Application.DoEvents()

        ' prüfen, ob derzeit ein Autoabgleich läuft
        Dim bBusy As Boolean = False
        MyBase.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bBusy)
        If bBusy = True Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." & vbNewLine & vbNewLine & _
                               "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.", "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' Autoabgleich stoppen
            MyBase.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_STOP", "")

            '#######################
            ' zunächst prüfen, ob überhaupt ein nennenswerter Kataloge ausgewählt ist.
            '#######################
            ' der Wizard kann immer gestartet werden, aber wenn bei der WAN-Übertrag die Kataloge zu gross sind
            ' und mehr als die festgelegten Kataloge ausgewählt sind
            If rb_UebertragungWAN.Checked Then
                Dim bAbort As Boolean = False
                ' Under WAN only the one or two catalogues named for complete transfer are checked
                ' against the size limit. The rest are transferred minimally and are not checked.
                If sKatalogKomplett01 <> "" Or sKatalogKomplett02 <> "" Then
                    For intI As Integer = 1 To Grid_OnlineKataloge.Rows.Count - 1
                        If Grid_OnlineKataloge.GetData(intI, "KatZ") IsNot Nothing Then
                            If Grid_OnlineKataloge.GetData(intI, "KatZ").ToString = sKatalogKomplett01 Or Grid_OnlineKataloge.GetData(intI, "KatZ").ToString = sKatalogKomplett02 Then
                                If (Val(Convert.ToString(Grid_OnlineKataloge.GetData(intI, "AnzArt"))) >= 20000) Then
                                    bAbort = True
                                    MessageBox.Show("Aufgrund der zu übertragenden Datenmenge können via Internet (WAN) nur Kataloge mit maximal 20.000 Artikeln übertragen werden." & vbNewLine & vbNewLine & _
                                                    "Sie können die Übertragungsart auf LAN stellen um beliebig grosse Kataloge zu übertragen. Voraussetzung dafür ist aber, dass Ihr mobiles Geräte bei der Übertraung Netzwerk-Zugriff auf Ihren Datenbankserver hat (z.B. aus dem LAN oder WLAN heraus). Nähere Informationen erhalten Sie beim ALVEDOR Support.", _
                                                    "Artikelkatalog zu gross für INET-Übertragung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                    ' The first oversized match is enough to abort, so at most one
                                    ' warning is shown.
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    If bAbort Then
                        Exit Sub
                    End If
                End If
            End If

            ' einfach alles löschen
            '#######################
            ' 1. Löschen aller Kataloge
            '#######################
            Dim bSuccess As Boolean = True

            MyBase.bnStatusProgressText = "Kataloge werden gelöscht"
            MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.MARQUEE
            Application.DoEvents()

            ' True deletes every local catalogue without asking.
            bSuccess = deleteKataloge(True)

            MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
            Application.DoEvents()

            If bSuccess = False Then
                Dim sText As String = "Beim Vorlöschen der Kataloge trat ein Fehler auf. Der Wizard konnte nicht abgeschlossen werden."
                MessageBox.Show(sText, "Fehler aufgetreten", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            '#######################
            ' 2. Löschen des Suchindex komplett
            '#######################

            MyBase.bnStatusProgressText = "Lokaler Suchindex wird gelöscht"
            MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.MARQUEE
            Application.DoEvents()

            ' Removes the whole index directory. The rebuild at the end recreates the search
            ' index.
            bSuccess = deleteSuchindexKomplett()

            MyBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.NONE
            Application.DoEvents()

            If bSuccess = False Then
                Dim sText As String = "Beim Vorlöschen des Suchindex trat ein Fehler auf. Der Wizard konnte nicht abgeschlossen werden."
                MessageBox.Show(sText, "Fehler aufgetreten", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            '#######################
            ' 3. Übertragen Kataloge
            '#######################
            UebertrageInhaltsverzeichnis(bSuccess, True)

            If bSuccess = False Then
                Dim sText As String = "Beim Übertragen des Inhaltsverzeichnisses trat ein Fehler auf. Der Wizard konnte nicht abgeschlossen werden."
                MessageBox.Show(sText, "Fehler aufgetreten", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            '#######################
            ' 4. Übertragen Lagerstruktur
            ' Übertragen Referenzen
            '#######################

            ' Lägerstruktur
            '#######################
            UebertrageLagerstruktur(bSuccess)

            ' Referenzen
            '#######################
            If bSuccess = True Then
                ' References are attempted only when the warehouse structure succeeded. The check
                ' below covers a failure in either step.
                UebertrageReferenzen(bSuccess)
            End If
            If bSuccess = False Then
                Dim sText As String = "Beim Übertragen der Lagerstruktur/Referenzen trat ein Fehler auf. Der Wizard konnte nicht abgeschlossen werden."
                MessageBox.Show(sText, "Fehler aufgetreten", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            '#######################
            ' So, nun Start der intelligenten übertragung der nötigen Kataloge
            '#######################
            bSuccess = ermittleNötigeArtikel()
            ' ermittleNötigeArtikel returns its result instead of taking the flag, so bSuccess is
            ' overwritten here.
            If bSuccess = False Then
                Dim sText As String = "Beim Ermitteln der nötigen Kataloge und Artikel trat ein Fehler auf. Der Wizard konnte nicht abgeschlossen werden."
                MessageBox.Show(sText, "Fehler aufgetreten", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            '#######################
            ' Übertragen der nötigen Artikel
            '#######################
            Dim sNominal = UebertrageKatalogeMinimalNotwendige(bSuccess, sKatalogKomplett01, sKatalogKomplett02)
            If bSuccess = False Then
                Dim sText As String = "Beim Übertragen der Artikel trat ein Fehler auf. Der Wizard konnte nicht abgeschlossen werden."
                MessageBox.Show(sText, "Fehler aufgetreten", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            '#######################
            ' Übertragen kompletter Katalog
            '#######################
            If sKatalogKomplett01 <> "" Then
                ' Both complete transfers use the same flag, which is checked once after both.
                ' Their returned lists are not used.
                Dim sKomplett01 = UebertrageKataloge(bSuccess, sKatalogKomplett01)
            End If
            If sKatalogKomplett02 <> "" Then
                Dim sKomplett02 = UebertrageKataloge(bSuccess, sKatalogKomplett02)
            End If
            If bSuccess = False Then
                Dim sText As String = "Bei der optionalen Komplettübertragung von Katalogen trat ein Fehler auf. Der Wizard konnte nicht abgeschlossen werden."
                MessageBox.Show(sText, "Fehler aufgetreten", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            '#######################
            ' Neuaufbau Suchindex komplett
            '#######################
            doNeuaufbauArtikelsucheKomplett(bSuccess)

            ' aktualisieren Anzeige
            AktualisiereLokaleKataloge(True)
            ' Both local grids are reloaded so the display shows the result of the wizard.
            AktualisiereLokaleLagerUndReferenzen()

        End If
    End Sub


    ''' <summary>
    ''' Deletes local catalogues listed in Grid_LokalKataloge, either all of them (bAlle True,
    ''' silently) or the selected ones after a Yes/No prompt for each. It returns False if any
    ''' deletion step fails. After a failure, no further catalogues are deleted, but prompts still
    ''' appear for later selected rows.
    ''' </summary>
    Private Function deleteKataloge(ByVal bAlle As Boolean) As Boolean

        Dim bReturn As Boolean = True

        ' Grid rows are not removed inside the loop, so the indexes stay stable while it runs.
        For intI As Integer = 1 To Grid_LokalKataloge.Rows.Count - 1
            Dim bDelete As Boolean = False
            If bAlle = True Then
                bDelete = True
            ElseIf bAlle = False Then
                ' nur ausgewählte Kataloge nach Rückfrage löschen
                If Grid_LokalKataloge.GetData(intI, "Auswahl") IsNot Nothing Then
                    If Boolean.Parse(Grid_LokalKataloge.GetData(intI, "Auswahl")) = True Then

                        Dim sKatKatZ As String = Grid_LokalKataloge.GetData(intI, "KatZ").ToString
                        Dim objKat As bnMOBBasis.cls_Katalog = bnMOBBasis.clsFunctions.getKatalog(sKatKatZ)

                        ' No is the default button, so pressing Enter cancels the deletion.
                        Select Case MessageBox.Show("Wollen Sie den Katalog '" & objKat.KatZ & "' wirklich löschen ?", "Katalog löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                            Case Windows.Forms.DialogResult.Yes
                                ' die DB löschen
                                bDelete = True
                            Case Else
                                bDelete = False
                        End Select

                    End If
                End If
            End If
            ' Once bReturn is False, every later catalogue is skipped, which keeps a failed run
            ' from deleting further catalogues.
            If bDelete = True And bReturn = True Then
                Dim sKatKatZ As String = Grid_LokalKataloge.GetData(intI, "KatZ").ToString
                Dim objKat As bnMOBBasis.cls_Katalog = bnMOBBasis.clsFunctions.getKatalog(sKatKatZ)
                ' The catalogue's ARTVZ data is deleted only after the catalogue itself was
                ' deleted successfully. Either failure sets the result to False.
                If bnMOBBasis.clsFunctions.deleteKatalog(objKat, True) = True Then
                    ' dann die ARTVZ löschen
                    If bnMOBBasis.clsFunctions.deleteArtVz(objKat.KatZ) = True Then
                        bReturn = True
                        If bAlle = False Then
                            ' The per-catalogue success notice is shown only in interactive mode,
                            ' so the wizard's delete-all run shows none.
                            MessageBox.Show("Der Katalog '" & objKat.KatZ & "' wurde erfolgreich gelöscht.", "Katalog gelöscht", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    Else
                        bReturn = False
                    End If
                Else
                    bReturn = False
                End If
            End If

        Next

        Return bReturn

    End Function

    ''' <summary>
    ''' Clears all local warehouse-related tables and the references, each with an empty argument.
    ''' The results of these calls are not checked, and the function returns True.
    ''' </summary>
    Private Function deleteLagerUndReferenzen() As Boolean

        Dim bReturn As Boolean = True

        bnMOBBasis.clsFunctions.deleteLager2GH("")
        bnMOBBasis.clsFunctions.deleteLagerArtikelQualifikation("")
        bnMOBBasis.clsFunctions.deleteLagerArtikelQuantifikation("")
        bnMOBBasis.clsFunctions.deleteLagerBestand("")
        bnMOBBasis.clsFunctions.deleteLagerGewichtRohstoffe("")
        bnMOBBasis.clsFunctions.deleteLagerorte("")
        bnMOBBasis.clsFunctions.deleteReferenzen("")

        Return bReturn
    End Function

    ''' <summary>
    ''' Deletes the local search-index directory and everything under it. A directory that does not
    ''' exist counts as success, and any exception makes the result False.
    ''' </summary>
    Private Function deleteSuchindexKomplett() As Boolean

        Dim bReturn As Boolean = True

        Try
            'Directory-Objekt erzeugen
            If System.IO.Directory.Exists(bnMOBBasis.clsFunctions.Path2App_Index) = True Then
                Dim dir As New System.IO.DirectoryInfo(bnMOBBasis.clsFunctions.Path2App_Index)

                'Verzeichnis löschen
                dir.Delete(True)
                dir = Nothing
            End If

        Catch ex As Exception
            bReturn = False
        End Try

        Return bReturn
    End Function
End Class
