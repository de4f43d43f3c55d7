' Shows the start-page tiles for the mobile modules and the status line for updates and messages,
' each tile with a count or summary. AktualisiereAnzeige first decides which tiles the current
' user may see. It then starts a background worker that gathers local counts into form fields, and
' a second worker that asks the pin-board service for the user's subscriptions. Each worker's
' completion handler then writes those fields into labels on the UI thread. Clicks on any part of
' a tile raise an event that the hosting code handles. The class raises DatenzugriffInitialisiert
' after every local refresh.
Imports ALVEDOR.MOB.melriTix
Public Class frmUebersicht

    ''' <summary>
    ''' Both references come from the constructor. The settings supply the user ID, the module
    ''' restrictions and the pin-board switch, and the connector supplies the service client for the
    ''' online worker.
    ''' </summary>
    Dim objSettings As clsSettings
    Dim objConnector As clsConnector
    ''' <summary>
    ''' Filled by the local worker and read only by its completion handler, so the handler sees the
    ''' list from the latest run.
    ''' </summary>
    Dim myItems As List(Of cls_Base64Item)

    ''' <summary>
    ''' The counters are written on the worker thread and shown by the completion handler as "a /
    ''' b". The two order counters are not reset before a run, so if loading fails they keep the
    ''' values from the last successful run.
    ''' </summary>
    Dim iAnzMontageaufträgeGesamt As Object = 0
    Dim iAnzMontageaufträgeOffenHeute As Object = 0
    Dim iAnzBedarfsmeldungenErfasst As Object = 0
    Dim iAnzBedarfsmeldungenMitLieferung As Object = 0
    ''' <summary>
    ''' An empty value means no last project is known. Panel_Baustelle_Clicked then opens the
    ''' project overview instead of project details.
    ''' </summary>
    Dim sLetzteBaustelle As String = ""
    Dim sLetzteBaustelleBez As String = ""
    Dim imgLetzteBaustelleImg As Bitmap = Nothing

    ''' <summary>
    ''' Starts True. Only the online worker's exception handler sets it to False, and nothing in
    ''' this class sets it back, so later refreshes skip the service call.
    ''' </summary>
    Dim bOnlineModus As Boolean = True
    ''' <summary>
    ''' Result of the last successful service call; Nothing until a call has returned.
    ''' </summary>
    Dim oAktivePinnwände() As de.velvoro.bubo.BuBoUserAboAktiv = Nothing

    ''' <summary>
    ''' Created when a run starts and removed when it ends; Nothing while no automatic sync is
    ''' running.
    ''' </summary>
    Dim AutoAbgl_SpinningProgress As ctrl_SpinningProgress = Nothing

    ''' <summary>
    ''' The settings and connector objects are shared with the caller and are not copied.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub

    ''' <summary>
    ''' Call on the UI thread. Tile visibility is set before the worker starts because the worker's
    ''' DoWork reads the panels' Visible flags to decide which counts to load. RunWorkerAsync throws
    ''' InvalidOperationException if that worker is still busy.
    ''' </summary>
    Public Sub AktualisiereAnzeige()

        Me.aktualisereModuleSichtbar()
        Me.bgw_frmUebersicht_AktAnzeige.RunWorkerAsync()

        ' Only in terminal mode is the fitter's name shown, with the user ID in brackets.
        If objSettings.Terminalfunktion = 1 Then
            Me.lbl_Monteur.Text = objSettings.ALVEDORMonteurName & " (" & objSettings.ALVEDORUserID & ")"
            Me.lbl_Monteur.Visible = True
        End If

        ' The pin-board tile is also made visible under this same setting, so the online worker
        ' only runs when that tile is shown.
        If objSettings.BuBoDefinition = 1 Then
            Me.bgw_frmUebersicht_AktAnzeigeOnline.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' Shows the sync panel with the time left until the automatic sync starts. Values above 60 are
    ''' shown in minutes, and 60 or less in seconds.
    ''' </summary>
    Public Sub setAutoAbglRestlaufzeit(ByVal iRestlaufInSekunden As Integer)

        Panel_AutoAbgleich.Visible = True

        Dim sAnzeigeAutoAbgl As String = "Der automatische Abgleich ist aktiv und wird in "
        If iRestlaufInSekunden > 60 Then
            ' Dividing with / gives a Double, and storing it in an Integer rounds to the nearest
            ' value with ties to even. For example, 90 seconds gives 1.5, shown as 2 minutes, and
            ' 150 seconds gives 2.5, also shown as 2 minutes.
            Dim iMinuten As Integer = iRestlaufInSekunden / 60
            sAnzeigeAutoAbgl &= iMinuten.ToString & " Minuten "
        ElseIf iRestlaufInSekunden <= 60 Then
            sAnzeigeAutoAbgl &= iRestlaufInSekunden.ToString & " Sekunden "
        End If
        sAnzeigeAutoAbgl &= "gestartet"

        lbl_AutoAbgleich_Status.Text = sAnzeigeAutoAbgl

    End Sub

    ''' <summary>
    ''' True places a new spinning indicator that fills Panel_AutoAbgleich_Running. False removes
    ''' and disposes it, so calls are expected to alternate, starting with True.
    ''' </summary>
    Public Sub setAutoAbglRunning(ByVal bIsRunning As Boolean)

        If bIsRunning Then
            ' The panel takes the status label's background colour so the spinner blends in with
            ' the status text.
            Me.Panel_AutoAbgleich_Running.BackColor = Me.lbl_AutoAbgleich_Status.BackColor

            AutoAbgl_SpinningProgress = New ctrl_SpinningProgress
            AutoAbgl_SpinningProgress.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
            AutoAbgl_SpinningProgress.Width = Me.Panel_AutoAbgleich_Running.Width
            AutoAbgl_SpinningProgress.Height = Me.Panel_AutoAbgleich_Running.Height
            AutoAbgl_SpinningProgress.ActiveSegmentColour = Color.FromArgb(CType(255, Byte), CType(19, Byte), CType(78, Byte), CType(110, Byte))
            AutoAbgl_SpinningProgress.InactiveSegmentColour = Color.FromArgb(CType(255, Byte), CType(216, Byte), CType(217, Byte), CType(219, Byte))
            AutoAbgl_SpinningProgress.TransistionSegmentColour = Color.FromArgb(CType(255, Byte), CType(184, Byte), CType(0, Byte), CType(26, Byte))
            AutoAbgl_SpinningProgress.Location = New System.Drawing.Point(0, 0)
            Me.Panel_AutoAbgleich_Running.Controls.Add(AutoAbgl_SpinningProgress)

        Else
            ' The control is removed from the panel before it is disposed, so the panel no longer
            ' holds a reference to a disposed control.
            Me.Panel_AutoAbgleich_Running.Controls.Clear()
            AutoAbgl_SpinningProgress.Dispose()
            AutoAbgl_SpinningProgress = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Linear search that returns the first appointment whose TerminID matches. It returns Nothing
    ''' for a Nothing list or when no ID matches. It is called once per order, so the cost grows
    ''' with orders times appointments.
    ''' </summary>
    Private Function getTerminFromList(ByVal iTerminId As Integer, ByRef objListTermine As List(Of cls_Termin)) As cls_Termin
        getTerminFromList = Nothing
        If Not objListTermine Is Nothing Then
            For Each objTerm As cls_Termin In objListTermine
                If objTerm.TerminID = iTerminId Then
                    getTerminFromList = objTerm
                    Exit For
                End If
            Next
        End If
    End Function

#Region "Click-Events"

    ''' <summary>
    ''' Each tile follows the same pattern. The border is sunk and painted at once with Refresh and
    ''' DoEvents, so the press shows before the event handler runs. The panel is disabled while the
    ''' handler runs so further clicks are not taken, and the border and Enabled state are restored
    ''' once the handler returns.
    ''' </summary>
    Private Sub Panel_MobService_Clicked()

        Me.Panel_MobService.BorderStyle = BorderStyle.Fixed3D
        Me.Refresh()
        Application.DoEvents()

        Me.Panel_MobService.Enabled = False
        RaiseEvent OpenUebersichtMontageaufträge()
        Me.Panel_MobService.BorderStyle = BorderStyle.FixedSingle
        Me.Refresh()
        Application.DoEvents()
        Me.Panel_MobService.Enabled = True

    End Sub

    ''' <summary>
    ''' Every label and picture on a tile forwards to the same routine, so a click anywhere on the
    ''' tile acts like a click on the panel.
    ''' </summary>
    Private Sub Panel_MobService_Click(sender As Object, e As EventArgs) Handles Panel_MobService.Click

        Me.Panel_MobService_Clicked()

    End Sub

    Private Sub lbl_MobService_Click(sender As Object, e As EventArgs) Handles lbl_MobService.Click
        Me.Panel_MobService_Clicked()
    End Sub

    Private Sub lbl_MobService_Header2_Click(sender As Object, e As EventArgs) Handles lbl_MobService_Header2.Click
        Me.Panel_MobService_Clicked()
    End Sub

    Private Sub lbl_MobServiceValue_Click(sender As Object, e As EventArgs) Handles lbl_MobServiceValue.Click
        Me.Panel_MobService_Clicked()
    End Sub

    Private Sub pb_MobService_Click(sender As Object, e As EventArgs) Handles pb_MobService.Click
        Me.Panel_MobService_Clicked()
    End Sub

    Private Sub Panel_Bedarfsmeldungen_Clicked()

        Me.Panel_Bedarfsmeldungen.BorderStyle = BorderStyle.Fixed3D
        Me.Refresh()
        Application.DoEvents()

        Me.Panel_Bedarfsmeldungen.Enabled = False
        RaiseEvent OpenUebersichtBedarfsmeldungen()
        Me.Panel_Bedarfsmeldungen.BorderStyle = BorderStyle.FixedSingle
        Me.Refresh()
        Application.DoEvents()
        Me.Panel_Bedarfsmeldungen.Enabled = True

    End Sub

    Private Sub Panel_Bedarfsmeldungen_Click(sender As Object, e As EventArgs) Handles Panel_Bedarfsmeldungen.Click
        Me.Panel_Bedarfsmeldungen_Clicked()
    End Sub

    Private Sub pb_Bedarfsmeldungen_Click(sender As Object, e As EventArgs) Handles pb_Bedarfsmeldungen.Click
        Me.Panel_Bedarfsmeldungen_Clicked()
    End Sub

    Private Sub lbl_Bedarfsmeldungen_Click(sender As Object, e As EventArgs) Handles lbl_Bedarfsmeldungen.Click
        Me.Panel_Bedarfsmeldungen_Clicked()
    End Sub

    Private Sub lbl_Bedarfsmeldungen_Header2_Click(sender As Object, e As EventArgs) Handles lbl_Bedarfsmeldungen_Header2.Click
        Me.Panel_Bedarfsmeldungen_Clicked()
    End Sub

    Private Sub lbl_BedarfsmeldungenValue_Click(sender As Object, e As EventArgs) Handles lbl_BedarfsmeldungenValue.Click
        Me.Panel_Bedarfsmeldungen_Clicked()
    End Sub

    Private Sub Panel_Baustelle_Clicked()

        Me.Panel_Baustelle.BorderStyle = BorderStyle.Fixed3D
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()

        Me.Panel_Baustelle.Enabled = False
        ' The last project is filled by the local worker. While it is empty, the click opens the
        ' overview instead of a specific project.
        If sLetzteBaustelle <> "" Then
            RaiseEvent OpenProjektdetails(sLetzteBaustelle)
        Else
            RaiseEvent OpenProjektübersicht()
        End If

        Me.Panel_Baustelle.BorderStyle = BorderStyle.FixedSingle
        Me.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Me.Panel_Baustelle.Enabled = True

    End Sub

    Private Sub Panel_Baustelle_Click(sender As Object, e As EventArgs) Handles Panel_Baustelle.Click
        Me.Panel_Baustelle_Clicked()
    End Sub

    Private Sub pb_Baustelle_Click(sender As Object, e As EventArgs) Handles pb_Baustelle.Click
        Me.Panel_Baustelle_Clicked()
    End Sub

    Private Sub lbl_Baustelle_Click(sender As Object, e As EventArgs) Handles lbl_Baustelle.Click
        Me.Panel_Baustelle_Clicked()
    End Sub

    Private Sub lbl_BaustelleValue_Click(sender As Object, e As EventArgs) Handles lbl_BaustelleValue.Click
        Me.Panel_Baustelle_Clicked()
    End Sub

    Private Sub Panel_Pin_Clicked()

        Me.Panel_Pin.BorderStyle = BorderStyle.Fixed3D
        Me.Refresh()
        Application.DoEvents()

        Me.Panel_Pin.Enabled = False
        RaiseEvent OpenPinübersicht()
        Me.Panel_Pin.BorderStyle = BorderStyle.FixedSingle
        Me.Refresh()
        Application.DoEvents()
        Me.Panel_Pin.Enabled = True

    End Sub

    Private Sub Panel_Pin_Click(sender As Object, e As EventArgs) Handles Panel_Pin.Click
        Me.Panel_Pin_Clicked()
    End Sub

    Private Sub pb_Pin_Click(sender As Object, e As EventArgs) Handles pb_Pin.Click
        Me.Panel_Pin_Clicked()
    End Sub

    Private Sub lbl_PinValue_Click(sender As Object, e As EventArgs) Handles lbl_PinValue.Click
        Me.Panel_Pin_Clicked()
    End Sub

#End Region

#Region "Frameworkanimation"

    ''' <summary>
    ''' Sets which module tiles are visible. A module with user selection set to 1 is shown only if
    ''' the current user ID appears in its restriction list, compared without regard to case. A
    ''' Nothing list hides the tile. With selection off, the tile is always shown.
    ''' </summary>
    Private Sub aktualisereModuleSichtbar()

        If objSettings.BM_Benutzerauswahl = 1 Then
            Dim bIstBerechigt As Boolean = False
            If Not objSettings.BM_Benutzereinschraenkung Is Nothing Then
                ' The requisition list has one entry per line, and only the text before the first
                ' ":" is compared. For example, a line "MUELLER:..." makes the tile visible for
                ' user ID "mueller".
                Dim sBerechtigteBenutzer() As String = objSettings.BM_Benutzereinschraenkung.Split(vbLf)
                For Each sBenutzerZeile As String In sBerechtigteBenutzer
                    Dim sAktBenutzer() As String = sBenutzerZeile.Split(":")
                    If sAktBenutzer.Length >= 1 Then
                        If sAktBenutzer(0).ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                            bIstBerechigt = True
                            Exit For
                        End If
                    End If
                Next
            End If

            If bIstBerechigt = False Then
                Me.Panel_Bedarfsmeldungen.Visible = False
            Else
                Me.Panel_Bedarfsmeldungen.Visible = True
            End If
        Else
            Me.Panel_Bedarfsmeldungen.Visible = True
        End If

        If objSettings.MA_Benutzerauswahl = 1 Then
            Dim bIstBerechigt As Boolean = False
            If Not objSettings.MA_Benutzereinschraenkung Is Nothing Then
                ' The order list is separated by ";", and each whole entry must equal the user ID,
                ' with no ":" part.
                Dim sBerechtigteBenutzer() As String = objSettings.MA_Benutzereinschraenkung.Split(";")
                For Each sAktBenutzer As String In sBerechtigteBenutzer
                    If sAktBenutzer.ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                        bIstBerechigt = True
                        Exit For
                    End If
                Next
            End If

            If bIstBerechigt = False Then
                Me.Panel_MobService.Visible = False
            Else
                Me.Panel_MobService.Visible = True
            End If
        Else
            Me.Panel_MobService.Visible = True
        End If

        If objSettings.PRO_Benutzerauswahl = 1 Then
            Dim bIstBerechigt As Boolean = False
            ' The project list uses the same line and ":" format as the requisition list.
            If Not objSettings.PRO_Benutzereinschraenkung Is Nothing Then
                Dim sBerechtigteBenutzer() As String = objSettings.PRO_Benutzereinschraenkung.Split(vbLf)
                For Each sBenutzerZeile As String In sBerechtigteBenutzer
                    Dim sAktBenutzer() As String = sBenutzerZeile.Split(":")
                    If sAktBenutzer.Length >= 1 Then
                        If sAktBenutzer(0).ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                            bIstBerechigt = True
                            Exit For
                        End If
                    End If
                Next
            End If

            If bIstBerechigt = False Then
                Me.Panel_Baustelle.Visible = False
            Else
                Me.Panel_Baustelle.Visible = True
            End If
        Else
            Me.Panel_Baustelle.Visible = True
        End If

        ' The pin tile depends only on the pin-board switch, not on a user list.
        If objSettings.BuBoDefinition = 1 Then
            Me.Panel_Pin.Visible = True
        Else
            Me.Panel_Pin.Visible = False
        End If

    End Sub

#End Region

#Region "Thread_AktAnzeige"

    ''' <summary>
    ''' Runs on a worker thread and only fills fields; it touches no control except to read the
    ''' Visible flags set earlier on the UI thread. Each section runs only when its tile is visible,
    ''' so hidden tiles keep their old values.
    ''' </summary>
    Private Sub bgw_frmUebersicht_AktAnzeige_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgw_frmUebersicht_AktAnzeige.DoWork

        Try
            ' A failure is swallowed and leaves myItems as it was, so the completion handler may
            ' show the background from an earlier run.
            myItems = clsFunctions.getBase64Item(101, "", False)
        Catch

        End Try

        If Panel_MobService.Visible Then
            'Zählung der Anzahl Auftäge aktuell = möglich d.h. Auftrag ist im aktuellen DIR (Ausliefer/Eingangslager) pro Monteur
            'nur Status möglich und im Status aktuell (wird hier nochmal überprüft

            Try
                'default-Suchparameter: Baustelle und DIR komplett
                Dim myliste As List(Of cls_Auftrag) = clsFunctions.getAuftraege(0, 0, -1, Nothing, 0)
                ' Counted in a local variable and copied to the field only after the loop ends, so
                ' the field never holds a partial count.
                Dim iAnzMontageaufträgeOffenHeuteX As Integer = 0
                If Not myliste Is Nothing Then

                    'Anzahl Montageaufträge Gesamt zählen (alle Status != ungültig)
                    iAnzMontageaufträgeGesamt = myliste.Count

                    'Erstellen einer Liste TerminIDs und Laden derneuesten Terminversion in generischer Liste
                    '----------------------------------------------------------------------------------------
                    Dim lTerminIDs As New List(Of Integer)
                    ' Collects the appointment IDs once, so all appointments are loaded in one
                    ' call and not one call per order.
                    For Each objAuftrag As cls_Auftrag In myliste
                        If objAuftrag.TerminId > 0 Then
                            lTerminIDs.Add(objAuftrag.TerminId)
                        End If
                    Next

                    Dim objListTermine As List(Of cls_Termin) = Nothing
                    ' With no IDs the list stays Nothing, and getTerminFromList then returns
                    ' Nothing for every order.
                    If lTerminIDs.Count > 0 Then
                        objListTermine = clsFunctions.getTermine(lTerminIDs)
                    End If

                    'Anzahl Montageaufträge heute (incl. auch die über dem heuteigen Datum liegenden, wird eher als feature gesehen, kann ggf. weggelassen werden)
                    For Each objAuftrag As cls_Auftrag In myliste
                        'prüfe MobStatus auf aktuell
                        If objAuftrag.MOBStatus < 400 Then
                            'ist der Auftrag einem Termin zugeordnet, ist das Datum aus dem Termin zu übernehmen
                            If objAuftrag.TerminId > 0 Then
                                ' An order linked to an appointment takes its date only from that
                                ' appointment. If the appointment is missing or dated before the
                                ' cut-off in the code, the order is not counted, and its own
                                ' Termin is not used instead.
                                Dim objTermin As cls_Termin = getTerminFromList(objAuftrag.TerminId, objListTermine)
                                If Not objTermin Is Nothing Then
                                    'nur Termine mit gültiger Referenz akzeptieren 
                                    If objTermin.TerminVon >= #1/1/1960# Then
                                        'Termin-Datum = innerhalb von 24h
                                        If objTermin.TerminVon < Date.Today.AddDays(1) Then
                                            iAnzMontageaufträgeOffenHeuteX += 1
                                        End If
                                    Else
                                    End If
                                Else
                                End If
                            Else
                                'Termin-Datum = innerhalb von 24h
                                If objAuftrag.Termin <> CDate(Nothing) Then
                                    ' Orders without an appointment use their own date, unless it
                                    ' is the default Date. The test "before tomorrow 00:00" also
                                    ' counts overdue orders, so an open order dated two days ago
                                    ' counts, while one dated tomorrow does not.
                                    If objAuftrag.Termin < Date.Today.AddDays(1) Then
                                        iAnzMontageaufträgeOffenHeuteX += 1
                                    End If
                                Else
                                End If
                            End If
                        End If
                    Next
                End If

                ' If anything above throws, the handler is left early. The total may then already
                ' hold the new value while this count keeps its previous one.
                iAnzMontageaufträgeOffenHeute = iAnzMontageaufträgeOffenHeuteX

            Catch

            End Try

        End If

        'Zählung der Bedarfsmeldungen mit Status != ungültig
        If Panel_Bedarfsmeldungen.Visible Then
            Try
                ' These two counters are reset before each run. A failed load therefore shows 0 /
                ' 0, unlike the order counters.
                iAnzBedarfsmeldungenErfasst = 0
                iAnzBedarfsmeldungenMitLieferung = 0

                Dim myBedarfsmeldungsliste As List(Of cls_BedarfsMeldung) = Nothing

                ' Loads requisitions with Status at least 1 and MOBStatus at most 500. It leaves
                ' out those already known to the main system (ID_Hauptsystem above -1) that have
                ' Status 1 and MOBStatus 500.
                Dim sWhereClause As String = "WHERE (Bedarfsmeldung.Status >= 1 AND Bedarfsmeldung.MOBStatus <= 500) AND NOT (Bedarfsmeldung.ID_Hauptsystem > -1 AND Bedarfsmeldung.Status = 1 AND Bedarfsmeldung.MOBStatus = 500)"

                Dim sWhereClauseErfasst As String = sWhereClause

                myBedarfsmeldungsliste = clsFunctions.getBedarfsMeldungen(sWhereClauseErfasst)
                If Not myBedarfsmeldungsliste Is Nothing Then
                    For Each objBM As cls_BedarfsMeldung In myBedarfsmeldungsliste
                        ' A negative main-system ID counts as captured only locally. A single
                        ' requisition can also count toward the delivery number below.
                        If objBM.ID_Hauptsystem < 0 Then
                            iAnzBedarfsmeldungenErfasst += 1
                        End If
                        ' A requisition counts as having a delivery when any of its positions has
                        ' an order status above 0.
                        If objBM.MaxPosBestellStatus > 0 Then
                            iAnzBedarfsmeldungenMitLieferung += 1
                        End If
                    Next
                End If

            Catch

            End Try

        End If

        'hole Info zur letzten genutzten Baustelle
        If Panel_Baustelle.Visible Then
            ' Unlike the sections above, this one has no Try. An exception ends DoWork at once,
            ' and the completion handler still runs with whatever values the fields already hold.
            sLetzteBaustelle = clsFunctions.getGrdFeld("LetzteProjNr").GrdInhalt
            sLetzteBaustelleBez = clsFunctions.getGrdFeld("LetzteProjBe").GrdInhalt
            imgLetzteBaustelleImg = clsFunctions.getProjektBild(sLetzteBaustelle)
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork, including after an exception in DoWork. It reads only
    ''' fields, not e.Result, so it shows the last values held.
    ''' </summary>
    Private Sub bgw_frmUebersicht_AktAnzeige_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw_frmUebersicht_AktAnzeige.RunWorkerCompleted

        ' Hides the wait label and resets its text to the default, which other code may show
        ' later.
        Me.lbl_BitteWarten.Visible = False
        Me.lbl_BitteWarten.Text = "Vorgang wird geöffnet ... bitte warten."

        ' Only the first item is used, and only if its Base64 text is non-empty. A failure to
        ' build the image keeps the current background.
        If Not Me.myItems Is Nothing Then
            If Me.myItems.Count > 0 Then
                Dim myItem As cls_Base64Item = Me.myItems(0)
                If Not myItem Is Nothing Then
                    If myItem.ItemBase64 <> "" Then
                        Try
                            Me.pb_Background.Image = myItem.ItemImage
                        Catch

                        End Try
                    End If
                End If
            End If
        End If

        'Anzahl Montageaufträge
        Me.lbl_MobServiceValue.Text = iAnzMontageaufträgeGesamt.ToString & " / " & iAnzMontageaufträgeOffenHeute.ToString

        'Anzahl Bedarfsmeldungen
        Me.lbl_BedarfsmeldungenValue.Text = iAnzBedarfsmeldungenErfasst.ToString & " / " & iAnzBedarfsmeldungenMitLieferung.ToString

        'Info letzte Baustelle
        Me.lbl_BaustelleValue.Text = sLetzteBaustelle & Chr(13) & Chr(10) & sLetzteBaustelleBez
        ' A Nothing image clears the picture, which happens when no project image was found.
        Me.pb_Baustelle.Image = imgLetzteBaustelleImg

        'check Versionen
        aktualisiereVersionskontrolle()

        ' Raised after every local refresh, including the one started from the version dialog, so
        ' listeners may be called more than once.
        RaiseEvent DatenzugriffInitialisiert()

    End Sub

#End Region

#Region "Thread_AktAnzeigeOnline"

    ''' <summary>
    ''' Asks the pin-board service for the user's active subscriptions, but only while online and
    ''' with a user name set. Without a user name the result stays Nothing, and the tile shows 0 / 0
    ''' in green.
    ''' </summary>
    Private Sub bgw_frmUebersicht_AktAnzeigeOnline_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgw_frmUebersicht_AktAnzeigeOnline.DoWork

        Try

            ' Hole die Pinnadeln aus dem Service
            ' Nur Online holen, also nur abrufen, wenn der Modus Onlie ist.
            If Me.bOnlineModus = True And objSettings.Benutzername <> "" Then
                Dim mobServiceInfo As New de.velvoro.bubo.MobStateInfo
                mobServiceInfo.state = True

                ' The state object marked True and the connector's auth object travel with the
                ' request.
                Me.oAktivePinnwände = objConnector.objServiceBuBo.getBuboUserAbosByUser(objConnector.objAuthBuBo, mobServiceInfo, objSettings.Benutzername)
            End If


        Catch ex As Exception
            ' e.Result set to True marks a failed call for the completion handler, and clearing
            ' bOnlineModus stops any further calls.
            e.Result = True
            Me.bOnlineModus = False
        End Try


    End Sub

    ''' <summary>
    ''' Three outcomes are possible. Online shows the counts with a green pin. On the run whose call
    ''' failed, e.Result is True, so the pin turns red and the value shows "-". On later runs
    ''' offline, DoWork sets no result, so the pin turns grey and the old value text stays.
    ''' </summary>
    Private Sub bgw_frmUebersicht_AktAnzeigeOnline_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw_frmUebersicht_AktAnzeigeOnline.RunWorkerCompleted

        If Me.bOnlineModus = True Then
            'Textvorgabe:  Pnnwände mit Neuerungen   /    Pinnwände mit Meldungen

            Dim iAnzahlPinnwändeAlle As Integer = 0
            Dim iAnzahlPinnwändeAktiv As Integer = 0

            If Not Me.oAktivePinnwände Is Nothing Then
                ' The first number is the count of returned subscriptions; a Nothing result counts
                ' as 0.
                iAnzahlPinnwändeAlle = Me.oAktivePinnwände.Length
            End If

            Me.lbl_PinValue.Text = iAnzahlPinnwändeAlle.ToString & " / " & iAnzahlPinnwändeAktiv.ToString

            Me.pb_Pin.Image = My.Resources.pin_green

        ElseIf e.Error Is Nothing AndAlso Not e.Result Is Nothing Then
            Me.pb_Pin.Image = My.Resources.pin_red
            Me.lbl_PinValue.Text = "-"
        Else
            Me.pb_Pin.Image = My.Resources.pin_grey
        End If

    End Sub

    ''' <summary>
    ''' Sets the status label from the locally stored sync state, showing one alarm at most. The
    ''' checks run in this order: a message from the central office, then changed settings, then
    ''' changed catalogs, then a newer program version. The first one that applies wins. Without a
    ''' local state object the label is left unchanged.
    ''' </summary>
    Friend Sub aktualisiereVersionskontrolle()

        Dim objStatusAbgleich As de.velvoro.mob.MobStatusAbgleich = clsFunctions.getStatusAbgleichObjektLokal(objSettings)
        If objStatusAbgleich Is Nothing Then
            Exit Sub
        End If

        ' Each later check runs only while no alarm has been set, which gives the priority order
        ' above.
        Dim bVersionskontrolleAlarmActive As Boolean = False

        If bVersionskontrolleAlarmActive = False Then
            If objStatusAbgleich.AccBenachrichtigung <> "" And objStatusAbgleich.AccBenachrichtigungBis > Date.Now Then
                ' A message is shown only while it is non-empty and not expired. It must also
                ' differ, ignoring case, from the text stored under AccLetzteNachricht, so a
                ' message already stored there raises no alarm again.
                If clsFunctions.getGrdFeld("AccLetzteNachricht").GrdInhalt.ToUpper <> objStatusAbgleich.AccBenachrichtigung.ToUpper Then
                    Dim sNachrichtDaten As String = "Nachricht von Zentrale: " & objStatusAbgleich.AccBenachrichtigung
                    ' The prefix counts toward the limit. For example, a 130-character result is
                    ' cut to its first 100 characters, and " ..." is added.
                    If sNachrichtDaten.Length > 100 Then sNachrichtDaten = sNachrichtDaten.Substring(0, 100) & " ..."
                    lbl_Versionskontrolle_Alarm(sNachrichtDaten)
                    bVersionskontrolleAlarmActive = True
                End If
            End If
        End If

        If bVersionskontrolleAlarmActive = False Then
            ' Date.MinValue means the server holds no change time, so no comparison is made.
            If objStatusAbgleich.AccLetzteEinstAenderung > Date.MinValue Then
                If objStatusAbgleich.AccLetzteEinstAenderung > objStatusAbgleich.MobLetzteEinstPruefung Then
                    lbl_Versionskontrolle_Alarm("Bitte Einstellungen aktualisieren !")
                    bVersionskontrolleAlarmActive = True
                End If
            End If
        End If

        If bVersionskontrolleAlarmActive = False Then
            If objStatusAbgleich.AccLetzteKatalogAktualisierung > Date.MinValue Then
                ' Works the same way as the settings check, comparing the server's catalog update
                ' time with the local one.
                If objStatusAbgleich.AccLetzteKatalogAktualisierung > objStatusAbgleich.MobLetzteKatalogAktualisierung Then
                    lbl_Versionskontrolle_Alarm("Bitte Kataloge aktualisieren !")
                    bVersionskontrolleAlarmActive = True
                End If
            End If
        End If

        If bVersionskontrolleAlarmActive = False Then

            ' If no version is released for this account, the local version is compared with the
            ' general official version. Otherwise it is compared with the released version, and
            ' the alarm text differs for each case.
            If objStatusAbgleich.AccFreigegebeneVersion = "" Then
                If lbl_Versionskontrolle_VersionsvergleichServerIstNeuer(objSettings.MobMonteurVersion, objStatusAbgleich.AllgOffizielleVersion) = True Then
                    lbl_Versionskontrolle_Alarm("Neuere Programmversion verfügbar !")
                    bVersionskontrolleAlarmActive = True
                Else
                    lbl_Versionskontrolle_Neutral()
                End If
            Else
                If lbl_Versionskontrolle_VersionsvergleichServerIstNeuer(objSettings.MobMonteurVersion, objStatusAbgleich.AccFreigegebeneVersion) = True Then
                    lbl_Versionskontrolle_Alarm("Neuere Programmversion freigegeben !")
                    bVersionskontrolleAlarmActive = True
                Else
                    lbl_Versionskontrolle_Neutral()
                End If
            End If

        End If

        ' Sets the neutral text when no check raised an alarm, including the case where the
        ' version branch has already set it.
        If bVersionskontrolleAlarmActive = False Then
            lbl_Versionskontrolle_Neutral()
        End If

    End Sub

    Private Sub lbl_Versionskontrolle_Neutral()

        lbl_Versionskontrolle.Text = "Version aktuell / Einstellungen aktuell"
        lbl_Versionskontrolle.ForeColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_Versionskontrolle.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Red text and a hand cursor mark the label as clickable, and a click opens the version
    ''' dialog.
    ''' </summary>
    Private Sub lbl_Versionskontrolle_Alarm(ByVal sNachricht As String)

        lbl_Versionskontrolle.Text = sNachricht
        lbl_Versionskontrolle.ForeColor = Color.Red
        Me.lbl_Versionskontrolle.Cursor = Cursors.Hand

    End Sub

    Private Function lbl_Versionskontrolle_VersionsvergleichServerIstNeuer(ByVal sAktuell As String, ByVal sServer As String) As Boolean

        Dim ret As Boolean = False

        Dim sAktuellSplitted() As String = sAktuell.Split(".")
        Dim sServerSplitted() As String = sServer.Split(".")

        ' Both versions must have exactly four dot-separated parts. Any other shape counts as "not
        ' newer", so no alarm is raised.
        If sAktuellSplitted.Length <> 4 Or sAktuellSplitted.Length <> sServerSplitted.Length Then
            ret = False
            Exit Function
        End If

        Dim iYearAktuell As Integer = 0
        Dim iYearServer As Integer = 0
        Integer.TryParse(sAktuellSplitted(0), iYearAktuell)
        Integer.TryParse(sServerSplitted(0), iYearServer)
        If iYearServer > iYearAktuell Then
            ret = True
        ElseIf iYearServer = iYearAktuell Then

            Dim iMajorAktuell As Integer = 0
            Dim iMajorServer As Integer = 0
            Integer.TryParse(sAktuellSplitted(1), iMajorAktuell)
            Integer.TryParse(sServerSplitted(1), iMajorServer)
            If iMajorServer > iMajorAktuell Then
                ret = True
            ElseIf iMajorServer = iMajorAktuell Then

                Dim iMinorAktuell As Integer = 0
                Dim iMinorServer As Integer = 0
                Integer.TryParse(sAktuellSplitted(2), iMinorAktuell)
                Integer.TryParse(sServerSplitted(2), iMinorServer)
                If iMinorServer > iMinorAktuell Then
                    ret = True
                ElseIf iMinorServer = iMinorAktuell Then

                    Dim iBuildAktuell As Integer = 0
                    Dim iBuildServer As Integer = 0
                    Integer.TryParse(sAktuellSplitted(3), iBuildAktuell)
                    Integer.TryParse(sServerSplitted(3), iBuildServer)
                    If iBuildServer > iBuildAktuell Then
                        ret = True
                    Else
                        ret = False
                    End If
                Else
                    ret = False
                End If
            Else
                ret = False
            End If
        Else
            ret = False
        End If

        Return ret

    End Function

    ''' <summary>
    ''' The Using block disposes the dialog when it closes. The status label is only checked again
    ''' when the started refresh completes, because aktualisiereVersionskontrolle runs in that
    ''' completion handler.
    ''' </summary>
    Private Sub lbl_Versionskontrolle_Click(sender As Object, e As EventArgs) Handles lbl_Versionskontrolle.Click

        Using objForm As New frmVersionskontrolle(objSettings)

            ' The dialog can remove the message or change the state, so the tiles are reloaded
            ' afterwards, unless a refresh is still running.
            objForm.ShowDialog()

            'Anzeige aktualiseren fallls farbliche sichtbare Veränderung oder Nachricht gelöscht oder Anzahl Fotos am Auftrag verändert
            If Not Me.bgw_frmUebersicht_AktAnzeige.IsBusy Then
                Me.bgw_frmUebersicht_AktAnzeige.RunWorkerAsync()
            End If

        End Using

    End Sub

#End Region

#Region "Event-Interface"

    ''' <summary>
    ''' These events are raised synchronously from the click handlers, so the tile stays disabled
    ''' until the subscriber returns.
    ''' </summary>
    Friend Event DatenzugriffInitialisiert()
    Friend Event OpenUebersichtMontageaufträge()
    Friend Event OpenUebersichtBedarfsmeldungen()
    Friend Event OpenUebersichtZeitmeldungPersoenlich()
    Friend Event OpenUebersichtZeitmeldungBaustelle()
    Friend Event OpenProjektdetails(ByVal sProjNr As String)
    Friend Event OpenProjektübersicht()
    Friend Event OpenPinübersicht()

#End Region

End Class
