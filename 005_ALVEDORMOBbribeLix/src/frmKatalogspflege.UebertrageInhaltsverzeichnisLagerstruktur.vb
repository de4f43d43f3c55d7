' Copies catalog and warehouse data from a remote service into local tables for the catalog
' maintenance form. UebertrageInhaltsverzeichnis first checks the connection, either over the
' internet web service or over a LAN data service chosen by a radio button. It then empties the
' local article directory and reloads the structure and detail rows in batches that page by
' ascending ID. UebertrageLagerstruktur fetches one warehouse-structure object and rebuilds six
' local tables by delete-then-insert. Both methods report through the caller's ByRef state flag,
' drive the shared progress box with DoEvents between steps, and restore the arrow cursor and end
' the progress display on every path shown.
Imports ALVEDOR.MOB.melriTix

Partial Public Class frmKatalogspflege
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' ------------------------------------------------------------------------
    ''' <summary>
    '''     Übertragung Katalogstruktur
    ''' </summary>
    ''' -----------------------------------------------------------------------
    Private Sub UebertrageInhaltsverzeichnis(ByRef state As Boolean, ByVal bAlleKataloge As Boolean)
        ' The wait cursor and the Fortschritt progress state set here must be undone on every
        ' exit. Each early-return branch below therefore sets Cursors.Arrow and
        ' enuStatusProgress.Ende itself before leaving.
        Me.Cursor = Cursors.WaitCursor

        ' Fortschrittsbox: Start Verbindungsaufbau
        Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        Me.bnStatusProgress = enuStatusProgress.Fortschritt
        Application.DoEvents()

        ' This state object starts as success with an empty message. The same instance is passed
        ' to every web-service call in this method, so a later call sees whatever an earlier call
        ' left in it.
        Dim objStateInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objStateInfo.Message = ""
        objStateInfo.state = True

        ' Rahmendefinitionen für den Zugriff auf den Webservice
        Dim bZugriffLokalerDatendienst = False     ' Festlegung, ob auf Artikelverzeichnisse die via InternetZugriff oder via lokaler LAN Abspiegelung erfolgen soll
        ' The LAN radio button alone decides the channel. It affects only the connection test and
        ' the batch fetches; the two COUNT queries further down always go through objService with
        ' objAuth.
        If rb_UebertragungLAN.Checked Then
            bZugriffLokalerDatendienst = True
        End If

        Dim strLANZugriffsAddresse As String = ""

        ' The LAN address comes from settings and is assigned to objServiceLocalData.Url before
        ' testZugriffLocalDataservice runs. Any exception in this block resets the UI, shows the
        ' message, sets state to False and leaves.
        If bZugriffLokalerDatendienst Then
            ' Prüfen und Zugriff auf lokalen Datendienst (LAN)
            Try
                strLANZugriffsAddresse = objSettings.LANDataserviceURI
                objConnector.objServiceLocalData.Url = strLANZugriffsAddresse
                If Not objStateInfo.state Then
                    ' Es gab keinen korrekten Zugriff auf den Service
                    Me.Cursor = Cursors.Arrow
                    '  Fortschrittsbox: Abbruch
                    Me.bnStatusProgress = enuStatusProgress.Ende
                    Application.DoEvents()

                    If MessageBox.Show("Meldung vom Webservice: " & objStateInfo.Message & ControlChars.NewLine & ControlChars.NewLine &
                                       "Die Katalogsübertragung kann nicht durchgeführt werden.",
                        "Abbruch des Webservices", MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation,
                        MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                    End If
                    state = False
                    Exit Sub
                End If
                ' Testzugriff auf den lokalen Datendienst
                If Not objConnector.testZugriffLocalDataservice(strLANZugriffsAddresse) Then
                    ' Es gab keinen korrekten Zugriff auf den Service
                    Me.Cursor = Cursors.Arrow
                    '  Fortschrittsbox: Abbruch
                    Me.bnStatusProgress = enuStatusProgress.Ende
                    Application.DoEvents()

                    If MessageBox.Show("Der Zugriff auf den lokalen Datendienst (via LAN) war nicht erfolgreich.",
                        "Kein Datendienst-Zugriff", MessageBoxButtons.OK,
                        MessageBoxIcon.Error,
                        MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                    End If
                    state = False
                    Exit Sub
                End If
                ' Wichtig! Nach den Zugriffstests, Aufbereitung der URL für die weiteren Zugriffe

                objConnector.objServiceLocalData.Url = strLANZugriffsAddresse
            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.Ende
                Application.DoEvents()
                MessageBox.Show("Zugriffsfehler - Prüfen und Zugriff auf lokalen Datendienst (LAN): " & ex.Message)
                state = False
                Exit Sub
            End Try
        Else
            ' Normale Anbindung via INET an den Webservice
            ' Prüfen ob der Zugriff erfolgen kann
            Dim strErrorRead = ""
            ' In internet mode, testZugriff fills strErrorRead with the failure text. That text is
            ' appended to the dialog, and state is set to False before the method exits.
            If Not objConnector.testZugriff(strErrorRead) Then
                ' Es gab keinen korrekten Zugriff auf den Service
                Me.Cursor = Cursors.Arrow
                '  Fortschrittsbox: Abbruch
                Me.bnStatusProgress = enuStatusProgress.Ende
                Application.DoEvents()

                If MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & ControlChars.NewLine & ControlChars.NewLine &
                                   strErrorRead,
                    "Kein Webservice-Zugriff", MessageBoxButtons.OK,
                    MessageBoxIcon.Error,
                    MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                End If
                state = False
                Exit Sub
            End If
        End If

        ' Katalogstruktur übertragen ===============================================
        If state Then

            '  Fortschrittsbox
            Me.bnStatusProgressText = "Leere bestehendes Inhalsverzeichnis"
            Application.DoEvents()

            ' Emptying the local directory happens before any remote data is counted or fetched.
            ' If the service later returns nothing, the local directory stays empty. A False
            ' result here ends the method but leaves state False for the caller.
            state = clsFunctions.deleteArtVz()
            If Not state Then
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.Ende
                Application.DoEvents()
                MessageBox.Show("Das bestehende Inhaltsverzeichnis konnte nicht geleert werden.", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Vorbereitung der Abfrage der zum übertragen benötigten Kataloge
            Dim strSQLAbfrage = "("
            '  Fortschrittsbox
            Me.bnStatusProgressText = "Vorbereitung der Abfrage"
            Application.DoEvents()

            ' The loop starts at row index 1, so grid row 0 is never read. When the grid has no
            ' further rows, the loop body never runs and strSQLAbfrage stays "()", which later
            ' selects the unfiltered queries.
            For intzaehler = 1 To Me.Grid_LokalKataloge.Rows.Count - 1
                If intzaehler > 1 Then
                    strSQLAbfrage += ","
                End If
                ' Each catalog code contributes three quoted values: the code itself, the code
                ' with FV appended, and the code with GL appended. Single quotes are doubled.
                ' Example: rows "AB" and "CD" give ('AB','ABFV','ABGL','CD','CDFV','CDGL'), and a
                ' code O'K becomes 'O''K'.
                strSQLAbfrage += "'" & Replace(Convert.ToString(Me.Grid_LokalKataloge.GetData(intzaehler, "KatZ")), "'", "''") & "'," &
                                 "'" & Replace(Convert.ToString(Me.Grid_LokalKataloge.GetData(intzaehler, "KatZ")), "'", "''") & "FV'," &
                                 "'" & Replace(Convert.ToString(Me.Grid_LokalKataloge.GetData(intzaehler, "KatZ")), "'", "''") & "GL'"
            Next
            strSQLAbfrage += ")"

            '  Fortschrittsbox
            Me.bnStatusProgressText = "Anzahl Datensätze Struktur laden"
            Application.DoEvents()

            Dim strAbfrage = ""
            ' The same condition, all catalogs requested or no grid rows, is checked again before
            ' every query. Structure and detail queries therefore stay consistent in whether they
            ' filter. The structure filter also keeps rows whose KatalogBezug is NULL or empty.
            If bAlleKataloge Or strSQLAbfrage = "()" Then
                strAbfrage = "SELECT COUNT(IDVz) AS Anzahl FROM dbo.ArtVerzeichnisStruktur"
            Else
                strAbfrage = "SELECT COUNT(IDVz) AS Anzahl FROM dbo.ArtVerzeichnisStruktur WHERE dbo.ArtVerzeichnisStruktur.KatalogBezug IN " & strSQLAbfrage & " OR dbo.ArtVerzeichnisStruktur.KatalogBezug IS NULL OR dbo.ArtVerzeichnisStruktur.KatalogBezug = ''"
            End If

            Dim intDSVzAnzahlGesamt = 0
            Dim drThisRow As DataRow
            Dim dsAdressen As DataSet
            ' The total count comes from a single-row, single-column result named Anzahl. If there
            ' is no table, no row or a DBNull, the total stays 0 and the whole structure download
            ' is skipped.
            dsAdressen = objConnector.objService.QuerySelectForDataSet(objConnector.objAuth, objStateInfo, _
                                                                    strAbfrage, "")
            If dsAdressen.Tables.Count > 0 Then
                If dsAdressen.Tables(0).Rows.Count > 0 Then
                    drThisRow = dsAdressen.Tables(0).Rows(0)
                    If Not drThisRow("Anzahl") Is DBNull.Value Then
                        intDSVzAnzahlGesamt = Integer.Parse(drThisRow("Anzahl").ToString())
                    End If
                End If
            End If

            ' The structure phase runs only when the count is positive. The details phase below
            ' runs in either case, because it only depends on the outer state check made before
            ' the deletion.
            If intDSVzAnzahlGesamt > 0 Then
                '  Fortschrittsbox
                Me.bnStatusProgressText = "Anzahl Datensätze Struktur: " & intDSVzAnzahlGesamt.ToString()
                Application.DoEvents()

                ' Datensätze laden 
                Dim strLetzteIDVzEingelesen = "-1"
                ' intGeladeneEintraege counts rows received, and intAbholzahl is the TOP size of
                ' each batch. strLetzteIDVzEingelesen starts at "-1" so the first query takes IDVz
                ' > -1. It is spliced into the SQL as text, not as a number parameter.
                Dim intGeladeneEintraege = 0
                Dim intAbholzahl = 100

                ' Abfragen, solange die Adressen geholt werden können
                Dim bIsFinished = False
                ' Paging is keyset-based. Each batch asks for IDs greater than the last one
                ' stored, ordered ascending. This means no offset is needed, and rows are not
                ' fetched twice as long as IDVz is unique and increasing.
                While Not bIsFinished

                    ' The query is rebuilt on every pass because both the TOP size and the
                    ' last-seen ID change after each batch.
                    If bAlleKataloge Or strSQLAbfrage = "()" Then
                        strAbfrage = "SELECT TOP " & intAbholzahl.ToString() &
                                          " dbo.ArtVerzeichnisStruktur.*" &
                                          " FROM dbo.ArtVerzeichnisStruktur" &
                                          " WHERE (dbo.ArtVerzeichnisStruktur.IDVz > " & strLetzteIDVzEingelesen & ")" &
                                          " ORDER BY dbo.ArtVerzeichnisStruktur.IDVz ASC"
                    Else
                        strAbfrage = "SELECT TOP " & intAbholzahl.ToString() &
                                          " dbo.ArtVerzeichnisStruktur.*" &
                                          " FROM dbo.ArtVerzeichnisStruktur" &
                                          " WHERE (dbo.ArtVerzeichnisStruktur.KatalogBezug IN " & strSQLAbfrage & " OR dbo.ArtVerzeichnisStruktur.KatalogBezug IS NULL OR dbo.ArtVerzeichnisStruktur.KatalogBezug = '')" &
                                                  " AND (dbo.ArtVerzeichnisStruktur.IDVz > " & strLetzteIDVzEingelesen & ")" &
                                          " ORDER BY dbo.ArtVerzeichnisStruktur.IDVz ASC"
                    End If

                    ' jetzt werden die Datensätze vom Service abgeholt
                    Dim dsArtikelverzeichnisse As New DataSet

                    ' The internet path passes objStateInfo but does not check it after the call.
                    ' The LAN path checks its returned flag and, when that flag says no success,
                    ' shows strErrorText and exits with state False.
                    If Not bZugriffLokalerDatendienst Then
                        dsArtikelverzeichnisse = objConnector.objService.QuerySelectForDataSet(objConnector.objAuth, objStateInfo, _
                                                                    strAbfrage, "")
                    Else
                        ' hier Abfrage des lokalen Datendienstes
                        Dim bIsError As Boolean = True
                        Dim strErrorText As String = ""

                        dsArtikelverzeichnisse = objConnector.objServiceLocalData.QuerySelectForDataSet(strAbfrage, bIsError, strErrorText, "LOCAL_DATASERVICE_KEY")
                        ' The service's flag reports success (its parameter is named Success).
                        If Not bIsError Then
                            Me.Cursor = Cursors.Arrow
                            Me.bnStatusProgress = enuStatusProgress.Ende
                            Application.DoEvents()
                            MessageBox.Show("Fehler des lokalen Datendienstes (LAN): " & strErrorText, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            state = False
                            Exit Sub
                        End If
                    End If

                    ' jetzt stehen die Daten zur Weiterverarbeitung bereit
                    If dsArtikelverzeichnisse.Tables.Count > 0 Then
                        ' An empty first table ends the loop. The same happens when no table is
                        ' returned at all. So a service that returns fewer rows than counted
                        ' cannot make this loop run forever.
                        If dsArtikelverzeichnisse.Tables(0).Rows.Count > 0 Then
                            Dim drKatalogstruktur = dsArtikelverzeichnisse.Tables(0).Rows
                            ' A failed insert sets state to False, but the loop keeps fetching and
                            ' inserting later batches. The caller only sees the combined result
                            ' once the method returns.
                            If Not clsFunctions.insertArtVzStruktur(drKatalogstruktur) Then state = False
                            ' Fortschrittsbox
                            For Each drThisRowKatalog As DataRow In dsArtikelverzeichnisse.Tables(0).Rows
                                ' The last non-null IDVz in the batch becomes the lower bound for
                                ' the next query. Rows are counted even when their ID is DBNull,
                                ' so the loaded count can reach the total without the bound
                                ' moving.
                                If Not drThisRowKatalog("IDVz") Is DBNull.Value Then
                                    strLetzteIDVzEingelesen = drThisRowKatalog("IDVz").ToString()
                                End If
                                intGeladeneEintraege += 1
                            Next

                            ' Fortschrittsbox
                            Me.bnStatusProgressText = "Struktur: " & intGeladeneEintraege.ToString() & " von " & intDSVzAnzahlGesamt.ToString() & " Verzeichnissen übertragen."
                            Application.DoEvents()

                            ' This shrinks the final batch to what is still missing. Example:
                            ' total 250 with batch 100 gives 100 (150 left), then 100 (50 left, so
                            ' the batch becomes 50), then 50 with 250 loaded, which ends the loop.
                            If Not (intDSVzAnzahlGesamt - intGeladeneEintraege > intAbholzahl) Then
                                intAbholzahl = intDSVzAnzahlGesamt - intGeladeneEintraege
                            End If

                            ' Testen ob weiter abgefragt werden muss oder ob alle Datensätze abgerufen sind
                            If intGeladeneEintraege >= intDSVzAnzahlGesamt Or Not Me.Visible Then
                                ' The loop also stops when the form is no longer visible. Closing
                                ' or hiding the form therefore ends the transfer after the current
                                ' batch, leaving a partial directory behind.
                                bIsFinished = True
                                ' Fortschrittsbox
                                Me.bnStatusProgressText = "Struktur: Es wurden " & intGeladeneEintraege.ToString() & " Verzeichnisse geladen."
                                Application.DoEvents()
                            End If
                        Else
                            ' A first table with no rows stops the loop even though fewer rows
                            ' than counted have arrived.
                            bIsFinished = True
                        End If
                    Else
                        bIsFinished = True
                    End If
                End While
            End If

            '  Fortschrittsbox
            Me.bnStatusProgressText = "Anzahl Datensätze Details laden"
            Application.DoEvents()

            ' Unlike the structure query, the details filter uses Bezugskatalog only and has no
            ' NULL or empty alternative. Details without a catalog reference are loaded only in
            ' unfiltered mode.
            If bAlleKataloge Or strSQLAbfrage = "()" Then
                strAbfrage = "SELECT COUNT(IDDetails) AS Anzahl FROM dbo.ArtVerzeichnisDetails"
            Else
                strAbfrage = "SELECT COUNT(IDDetails) AS Anzahl FROM dbo.ArtVerzeichnisDetails WHERE dbo.ArtVerzeichnisDetails.Bezugskatalog IN " & strSQLAbfrage
            End If

            ' The total is reset to 0, so a missing, empty or DBNull result skips the details
            ' download entirely.
            Dim intDSDetailsAnzahlGesamt = 0
            dsAdressen = New DataSet
            dsAdressen = objConnector.objService.QuerySelectForDataSet(objConnector.objAuth, objStateInfo, _
                                                                    strAbfrage, "")
            If dsAdressen.Tables.Count > 0 Then
                If dsAdressen.Tables(0).Rows.Count > 0 Then
                    drThisRow = dsAdressen.Tables(0).Rows(0)
                    If Not drThisRow("Anzahl") Is DBNull.Value Then
                        intDSDetailsAnzahlGesamt = Integer.Parse(drThisRow("Anzahl").ToString())
                    End If
                End If
            End If

            If intDSDetailsAnzahlGesamt > 0 Then
                '  Fortschrittsbox
                Me.bnStatusProgressText = "Anzahl Datensätze Details: " & intDSDetailsAnzahlGesamt.ToString()
                Application.DoEvents()

                ' Datensätze laden 
                Dim strLetzteIDDetailsAufbereitet = "-1"
                Dim intGeladeneEintraege = 0
                Dim intAbholzahl = 100

                ' Abfragen, solange die Adressen geholt werden können
                Dim bIsFinished = False
                ' This loop mirrors the structure loop, using IDDetails as the paging key and
                ' insertArtVzDetails as the target. The batch size, the last-ID handling and the
                ' stop conditions all work the same way.
                While Not bIsFinished

                    If bAlleKataloge Or strSQLAbfrage = "()" Then
                        strAbfrage = "SELECT TOP " & intAbholzahl.ToString() &
                                          " dbo.ArtVerzeichnisDetails.*" &
                                          " FROM dbo.ArtVerzeichnisDetails" &
                                          " WHERE (dbo.ArtVerzeichnisDetails.IDDetails > " & strLetzteIDDetailsAufbereitet & ")" &
                                          " ORDER BY dbo.ArtVerzeichnisDetails.IDDetails ASC"
                    Else
                        strAbfrage = "SELECT TOP " & intAbholzahl.ToString() &
                                          " dbo.ArtVerzeichnisDetails.*" &
                                          " FROM dbo.ArtVerzeichnisDetails" &
                                          " WHERE (dbo.ArtVerzeichnisDetails.Bezugskatalog IN " & strSQLAbfrage & ")" &
                                                  " AND (dbo.ArtVerzeichnisDetails.IDDetails > " & strLetzteIDDetailsAufbereitet & ")" &
                                          " ORDER BY dbo.ArtVerzeichnisDetails.IDDetails ASC"
                    End If

                    ' jetzt werden die Datensätze vom Service abgeholt
                    Dim dsArtikelverzeichnisse As New DataSet

                    If Not bZugriffLokalerDatendienst Then
                        dsArtikelverzeichnisse = objConnector.objService.QuerySelectForDataSet(objConnector.objAuth, objStateInfo, _
                                                                    strAbfrage, "")
                    Else
                        ' hier Abfrage des lokalen Datendienstes
                        Dim bIsError As Boolean = True
                        Dim strErrorText As String = ""

                        ' The LAN branch uses the same success-flag check as in the structure
                        ' phase. A failure here leaves any structure rows already inserted and any
                        ' detail batches already stored in place.
                        dsArtikelverzeichnisse = objConnector.objServiceLocalData.QuerySelectForDataSet(strAbfrage, bIsError, strErrorText, "LOCAL_DATASERVICE_KEY")
                        ' The service's flag reports success (its parameter is named Success).
                        If Not bIsError Then
                            Me.Cursor = Cursors.Arrow
                            Me.bnStatusProgress = enuStatusProgress.Ende
                            Application.DoEvents()
                            MessageBox.Show("Fehler des lokalen Datendienstes (LAN): " & strErrorText, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            state = False
                            Exit Sub
                        End If
                    End If

                    ' jetzt stehen die Daten zur Weiterverarbeitung bereit
                    If dsArtikelverzeichnisse.Tables.Count > 0 Then
                        If dsArtikelverzeichnisse.Tables(0).Rows.Count > 0 Then
                            Dim drKatalogstruktur = dsArtikelverzeichnisse.Tables(0).Rows
                            ' An insert failure sets state to False without stopping the loop,
                            ' just as in the structure phase.
                            If Not clsFunctions.insertArtVzDetails(drKatalogstruktur) Then state = False
                            ' Fortschrittsbox
                            For Each drThisRowKatalog As DataRow In dsArtikelverzeichnisse.Tables(0).Rows
                                If Not drThisRowKatalog("IDDetails") Is DBNull.Value Then
                                    strLetzteIDDetailsAufbereitet = drThisRowKatalog("IDDetails").ToString()
                                End If
                                intGeladeneEintraege += 1
                            Next

                            ' Fortschrittsbox
                            Me.bnStatusProgressText = "Details: " & intGeladeneEintraege.ToString() & " von " & intDSDetailsAnzahlGesamt.ToString() & " Einträgen übertragen."
                            Application.DoEvents()

                            ' Example: 130 details with batch 100 gives a first batch of 100. Then
                            ' 30 remain, which is not above 100, so the next TOP becomes 30.
                            If Not (intDSDetailsAnzahlGesamt - intGeladeneEintraege > intAbholzahl) Then
                                intAbholzahl = intDSDetailsAnzahlGesamt - intGeladeneEintraege
                            End If

                            ' Testen ob weiter abgefragt werden muss oder ob alle Datensätze abgerufen sind
                            If intGeladeneEintraege >= intDSDetailsAnzahlGesamt Or Not Me.Visible Then
                                bIsFinished = True
                                ' Fortschrittsbox
                                Me.bnStatusProgressText = "Details: Es wurden " & intGeladeneEintraege.ToString() & " Einträge geladen."
                                Application.DoEvents()
                            End If
                        Else
                            bIsFinished = True
                        End If
                    Else
                        bIsFinished = True
                    End If
                End While
            End If
        End If

        ' This is the normal end of the method. The cursor and progress box are restored here, and
        ' state holds the result of the deletion and of every insert.
        Me.Cursor = Cursors.Arrow
        '  Fortschrittsbox: Ende
        Me.bnStatusProgress = enuStatusProgress.Ende
        Application.DoEvents()

    End Sub

    ''' ------------------------------------------------------------------------
    ''' <summary>
    '''     Übertragung Lagerstrukturen
    ''' </summary>
    ''' -----------------------------------------------------------------------
    Private Sub UebertrageLagerstruktur(ByRef state As Boolean)
        ' The busy flag starts as False and is read through On_getBribeLixInformationBoolean. If
        ' it reports a running background sync, the method returns before any online access. It
        ' does not change state in that case.
        Dim bIsHintergrundAbgleichBusy As Boolean = False
        ' The key passed here names the busy flag of the background auto-sync. The value returned
        ' for it decides whether this method may go online.
        On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bIsHintergrundAbgleichBusy)
        If bIsHintergrundAbgleichBusy = True Then
            ' Datenabgleich im Hintergrund aktiv, dann darf kein Online-Zugriff erfolgen - also kein Anmeldeversuch
            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." & ControlChars.NewLine & ControlChars.NewLine &
                                "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.",
                                "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Counter-Reset Prüfwert auf Datenabgleich
        Call On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

        ' The cursor and progress box are set only after the background check. The early exit
        ' above therefore needs no UI cleanup.
        Me.Cursor = Cursors.WaitCursor

        ' Fortschrittsbox: Start Verbindungsaufbau
        Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        Me.bnStatusProgress = enuStatusProgress.Fortschritt
        Application.DoEvents()

        ' Übertragung Lagerstruktur 
        Dim strErrorRead = ""
        ' A failed connection test only shows the error. This method does not set state to False
        ' on that path, so the caller keeps the value it passed in.
        If Not objConnector.testZugriff(strErrorRead) Then
            ' Es gab keinen korrekten Zugriff auf den Service
            Me.Cursor = Cursors.Arrow
            '  Fortschrittsbox: ENDE. Keine Anmeldung möglicht
            Me.bnStatusProgress = enuStatusProgress.Ende
            Application.DoEvents()

            If MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & ControlChars.NewLine & ControlChars.NewLine &
                               strErrorRead,
                "Kein Webservice-Zugriff", MessageBoxButtons.OK,
                MessageBoxIcon.Error,
                MessageBoxDefaultButton.Button1) = DialogResult.OK Then
            End If
        Else
            ' The state object starts as success. GetLagerstruktur reports service-side problems
            ' through it rather than through an exception.
            Dim objStateInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
            objStateInfo.Message = ""
            objStateInfo.state = True

            '  Fortschrittsbox
            Me.bnStatusProgressText = "hole Lagerstruktur"
            Application.DoEvents()

            Try
                Dim objLagerstruktur As ALVEDOR.MOB.melriTix.de.velvoro.mob.MOBLagerstruktur = Nothing

                ' The timeout comes from the catalog-transfer setting and is set before the single
                ' GetLagerstruktur call. This call returns all six item lists in one response.
                objConnector.objService.Timeout = objSettings.Timeout_Katalogsuebertragung
                objLagerstruktur = objConnector.objService.GetLagerstruktur(objConnector.objAuth, objStateInfo)

                ' A service-reported failure shows the message but leaves state and all local
                ' tables unchanged.
                If Not objStateInfo.state Then
                    MessageBox.Show("Fehler beim Übertragen der Lagerstrukturen: " & objStateInfo.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Else
                    '  Fortschrittsbox
                    Me.bnStatusProgressText = "Lagerstruktur geladen"
                    Application.DoEvents()

                    Me.bnStatusProgressText = "Lagerstruktur aktualisieren"
                    Application.DoEvents()
                    ' Each table is deleted and then refilled, and every step is guarded by state.
                    ' The first False stops all later steps. Tables already processed keep their
                    ' new contents, and later tables keep their old ones. A False state passed in
                    ' by the caller skips all six tables.
                    If state Then
                        state = clsFunctions.deleteLager2GH("")
                    End If
                    If state Then
                        ' The Cast helpers turn the service item arrays into the form that the
                        ' local insert functions take. The insert runs only if the matching delete
                        ' succeeded.
                        state = clsFunctions.insertLager2GH(clsFunctions.CastMOBLager2GH(objLagerstruktur.Lager2GHItems))
                    End If
                    Application.DoEvents()
                    ' The order is fixed: Lager2GH, qualification, quantification, stock,
                    ' raw-material weight, then storage locations. A failure partway leaves the
                    ' earlier tables updated and the later ones untouched.
                    If state Then
                        state = clsFunctions.deleteLagerArtikelQualifikation("")
                    End If
                    If state Then
                        state = clsFunctions.insertLagerArtikelQualifikation(clsFunctions.CastMOBLagerArtikelQualifikation(objLagerstruktur.LagerArtikelQualifikationItems))
                    End If
                    Application.DoEvents()
                    If state Then
                        state = clsFunctions.deleteLagerArtikelQuantifikation("")
                    End If
                    If state Then
                        state = clsFunctions.insertLagerArtikelQuantifikation(clsFunctions.CastMOBLagerArtikelQuantifikation(objLagerstruktur.LagerArtikelQuantifikationItems))
                    End If
                    Application.DoEvents()
                    If state Then
                        state = clsFunctions.deleteLagerBestand("")
                    End If
                    If state Then
                        state = clsFunctions.insertLagerBestand(clsFunctions.CastMOBLagerBestand(objLagerstruktur.LagerBestandItems))
                    End If
                    Application.DoEvents()
                    If state Then
                        state = clsFunctions.deleteLagerGewichtRohstoffe("")
                    End If
                    If state Then
                        state = clsFunctions.insertLagerGewichtRohstoffe(clsFunctions.CastMOBLagerGewichtRohstoffe(objLagerstruktur.LagerGewichtRohstoffeItems))
                    End If
                    Application.DoEvents()
                    If state Then
                        state = clsFunctions.deleteLagerorte("")
                    End If
                    If state Then
                        state = clsFunctions.insertLagerorte(clsFunctions.CastMOBLagerorte(objLagerstruktur.LagerorteItems))
                    End If
                    Application.DoEvents()
                End If
                ' The normal path ends here. The progress box is set to Ende again after the Try
                ' block, which is harmless because it only repeats the same state.
                Me.Cursor = Cursors.Arrow
                ' Fortschrittsbox
                Me.bnStatusProgress = enuStatusProgress.Ende
                Application.DoEvents()
            Catch exc As Exception
                ' An exception, for example from the service call or a Cast helper, shows the
                ' message but does not set state to False. The caller can only learn of the
                ' failure through a False already returned by an insert or delete.
                Me.Cursor = Cursors.Arrow
                ' Fortschrittsbox
                Me.bnStatusProgress = enuStatusProgress.Ende
                Application.DoEvents()
                MessageBox.Show("Fehler beim laden der Lagerstrukturen: " & exc.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try

            ' Fortschrittsbox: Ende
            Me.bnStatusProgress = enuStatusProgress.Ende
            ' This final end state runs after both the success path and the exception path. It is
            ' not reached when the connection test failed, since that branch already ended the
            ' progress box itself.
            Application.DoEvents()
        End If
    End Sub

End Class
