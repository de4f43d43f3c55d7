' Shows how many text-module directories and text modules are stored locally. It also refreshes
' the counts from the main system, replaces the local copies with server data, or deletes them.
' Each network button handler first asks the host whether a background sync is busy and resets the
' auto-sync countdown. It then calls UebertrageTextbausteinVerzeichnisse and then
' UebertrageTextbausteine, which share a ByRef state flag. Both transfer methods pick the LAN data
' service or the web service from the radio button, test access, query a count, then page through
' rows in batches of up to 100 and insert each batch locally.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.Constants
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports System.Windows.Forms

Public Class frmTextbausteinpflege

#Region "Variablen-Deklarationen (global)"

    ''' <summary>
    ''' Supplies the LAN data-service address, checked when the form is built, and the folder
    ''' restriction shown by AktualisiereLokaleAnzeige.
    ''' </summary>
    Private objSettings As ALVEDOR.MOB.melriTix.clsSettings
    ''' <summary>
    ''' Provides the web-service proxy objService with its objAuth, the LAN proxy
    ''' objServiceLocalData and both access tests used before any transfer.
    ''' </summary>
    Private objConnector As ALVEDOR.MOB.melriTix.clsConnector

#End Region

#Region "Sub New() & Windows-Standard-Events"

    ''' <summary>
    ''' Settings must not be Nothing, because LANDataserviceURI is read right away and
    ''' AktualisiereLokaleAnzeige runs before the constructor returns.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings,
                   ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector)

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector

        ' With no LAN address the LAN option is disabled, so a transfer can only take the
        ' web-service path in the transfer methods.
        If Me.objSettings.LANDataserviceURI = "" Then
            rb_UebertragungLAN.Text = "LAN-Verbindug nicht möglich - keine LAN-Adresse in alvedor-ixviLin.net eingestellt !"
            rb_UebertragungLAN.Enabled = False
        Else
            Dim shortVerbingsURI As String = Me.objSettings.LANDataserviceURI
            ' Keeps the radio-button caption short: a 40-character address becomes its first 25
            ' characters plus "...", 28 characters in the caption.
            If shortVerbingsURI.Length > 25 Then
                shortVerbingsURI = shortVerbingsURI.Substring(0, 25) + "..."
            End If
            rb_UebertragungLAN.Text = "LAN-Verbindung (" + shortVerbingsURI + ")"
        End If

        'fülle die Anzeige der lokalen Verzeichnisse und Textbausteine auf
        Me.AktualisiereLokaleAnzeige()

    End Sub

    Private Sub frmTextbausteinpflege_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Restores the saved window layout under the same key that FormClosing writes, so both
        ' keys must stay identical.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmTextbausteinpflege", False)

    End Sub

    Private Sub frmTextbausteinpflege_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Saves the layout on every close, including the close triggered by the Schliessen button.
        clsRegistry.FormToRegistry(Me, "bribeLix_frmTextbausteinpflege", False)

    End Sub

#End Region

    ''' <summary>
    ''' Public so the counts can be refreshed from outside after local data changes; the counts are
    ''' those of the collections clsFunctions returns at call time.
    ''' </summary>
    Public Sub AktualisiereLokaleAnzeige()

        ' Verzeichnise
        lbl_AnzLokalVerz.Text = clsFunctions.getTextbausteinVerzeichnisse.Count.ToString + " Textbaustein-Verzeichnisse"

        ' Textbausteine
        lbl_AnzLokalTxtBst.Text = clsFunctions.getTextbausteine.Count.ToString + " Textbausteine"

        ' An empty restriction hides the label, so a stale folder name from an earlier call is
        ' never left visible.
        If Me.objSettings.TxtZugriffsbeschraenkung <> "" Then
            lbl_TxtBeschränkung.Text = "Zugriff auf Ordner '" + Me.objSettings.TxtZugriffsbeschraenkung + "' beschränkt."
            lbl_TxtBeschränkung.Visible = True
        Else
            lbl_TxtBeschränkung.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' aktualisieren
    ''' </summary>
    Private Sub but_TxtLokalAktualisieren_Click(sender As Object, e As EventArgs) Handles but_TxtLokalAktualisieren.Click

        ' Only re-reads local data; no network access happens here.
        Me.AktualisiereLokaleAnzeige()

    End Sub

    ''' <summary>
    ''' aktualisieren im Hauptsystem
    ''' </summary>
    Private Sub but_TxtAktualisieren_Click(sender As Object, e As EventArgs) Handles but_TxtAktualisieren.Click

        ' prüfe ob ein Hintegrundprozess läuft
        Dim isBusy As Boolean = False
        ' The host fills isBusy by reference; while it is True no second online access is started,
        ' avoiding overlap with the background sync.
        Me.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", isBusy)
        If isBusy Then

            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. " _
                            & "Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." _
                            & vbCrLf & vbCrLf _
                          & "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.", "Datenabglich läuft im Hintergrund",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1)

        Else

            ' Damit der Hintergrunddienst derzeit nicht anspringt, wird hier ein Reset durchgeführt
            Me.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

            ' Count-only mode (True): the main-system labels are updated and local data stays
            ' unchanged. The directory method still fetches one batch, which it discards, while
            ' the text method fetches none.
            Dim state As Boolean = True
            Me.UebertrageTextbausteinVerzeichnisse(state, True)
            ' Runs whatever state the directory call left, unlike the transfer button, which stops
            ' after a failed directory step.
            Me.UebertrageTextbausteine(state, True)

        End If


    End Sub

    ''' <summary>
    ''' von Hauptsystem nach lokal
    ''' </summary>
    Private Sub but_UebertrageTextbausteine_Click(sender As Object, e As EventArgs) Handles but_UebertrageTextbausteine.Click

        ' prüfe ob ein Hintegrundprozess läuft
        Dim isBusy As Boolean = False
        ' Same busy check as the refresh button; a running background sync blocks the transfer
        ' before anything is deleted.
        Me.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", isBusy)
        If isBusy Then

            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. " _
                            & "Daher kann derzeit keine Übertragung von Textbausteinen über einen weiteren Online-Zugriff durchgeführt werden." _
                            & vbCrLf & vbCrLf _
                          & "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten die Übernahme dann erneut.", "Datenabglich läuft im Hintergrund",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1)
        Else

            ' Damit der Hintergrunddienst derzeit nicht anspringt, wird hier ein Reset durchgeführt
            Me.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

            Dim state As Boolean = True
            ' The connection is tested before anything local is deleted.
            Dim bZugriff As Boolean = False
            ' Only the web-service test fills this message, so after a failed LAN test the dialog
            ' shows just the generic text.
            Dim testZugriffMsg As String = ""
            If Me.rb_UebertragungLAN.Checked Then
                ' Uses the address from the settings, the same one shown in the LAN caption.
                bZugriff = Me.objConnector.testZugriffLocalDataservice(Me.objSettings.LANDataserviceURI)
            Else
                bZugriff = Me.objConnector.testZugriff(testZugriffMsg)
            End If
            ' On failure the dialog is shown and the condition below skips every deletion and
            ' transfer.
            If bZugriff = False Then
                MessageBox.Show("Der Zugriff auf den Datendienst war nicht erfolgreich." + vbCrLf + vbCrLf + testZugriffMsg, "Kein Datendienst-Zugriff",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)
            End If
            ' AndAlso makes deletion depend on a successful access test. Texts are deleted before
            ' directories, and if deleteTextbausteine returns False the directories stay and
            ' nothing is transferred.
            If bZugriff AndAlso clsFunctions.deleteTextbausteine Then
                ' Directories are only reloaded after the local directories were removed, so the
                ' server rows are not inserted on top of old ones.
                If clsFunctions.deleteTextbausteinVerzeichnise Then
                    ' The texts transfer only runs when the directory transfer left state True.
                    Me.UebertrageTextbausteinVerzeichnisse(state, False)
                    If state Then
                        Me.UebertrageTextbausteine(state, False)
                    End If
                    ' Refreshes the local counts even when the text transfer was skipped or
                    ' failed, so the user sees what is actually stored.
                    Me.AktualisiereLokaleAnzeige()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' lösche die lokalen Verzeichnis und Txtbausteine
    ''' </summary>
    Private Sub but_LokaleTxtLoeschen_Click(sender As Object, e As EventArgs) Handles but_LokaleTxtLoeschen.Click

        ' The default button is Yes, so pressing Enter confirms the deletion.
        If MessageBox.Show("Möchten Sie die lokal verfügbaren Textbausteine und Verzeichnisse wirklich löschen ?", "Textbausteine löschen",
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Question,
                            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

            ' Return values are ignored here, unlike in the transfer path, and the display is
            ' refreshed regardless.
            clsFunctions.deleteTextbausteine()
            clsFunctions.deleteTextbausteinVerzeichnise()
            Me.AktualisiereLokaleAnzeige()

        End If

    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click

        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' überträgt die Textbaustein-Verzeichnisse
    ''' </summary>
    ''' <param name="state">gibt den Verlauf des Gesamtimports zurück</param>
    Private Sub UebertrageTextbausteinVerzeichnisse(ByRef state As Boolean, ByVal bNurAnzahlAktualisieren As Boolean)

        ' Each exit path resets the cursor and the progress bar. Connection failures and
        ' exceptions in the count or batch part set state to False.
        Me.Cursor = Cursors.WaitCursor

        ' A fresh status object per call; the web-service query receives it to report its state
        ' and message.
        Dim objInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objInfo.Message = ""
        objInfo.state = True

        ' Marquee progress signals a wait of unknown length while the connection is built.
        bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.marquee
        ' Lets the status bar repaint during this synchronous UI-thread work; pending clicks and
        ' the form closing are also processed at each DoEvents.
        Application.DoEvents()

        ' check Online-Verbindung via LAN nutzen ?
        Dim Uebertragung_LAN As Boolean = False
        Dim VerbindungsURI As String = ""

        ' The LAN choice is read at call time, so both transfer methods pick their service
        ' independently from the current radio button.
        If Me.rb_UebertragungLAN.Checked Then
            Uebertragung_LAN = True

            Try

                ' versuche die Verbindung zum Datenservice aufzubauen
                VerbindungsURI = Me.objSettings.LANDataserviceURI
                ' The LAN proxy must point to the configured address before the access test and
                ' the queries use it.
                Me.objConnector.objServiceLocalData.Url = VerbindungsURI

                If objInfo.state = False Then
                    Me.Cursor = Cursors.Arrow
                    bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
                    Application.DoEvents()

                    MessageBox.Show("Meldung vom Webservice: " + objInfo.Message _
                                    + vbCrLf + vbCrLf _
                                    + "Die Katalogsübertragung kann nicht durchgeführt werden.",
                                    "Abbruch des Webservices",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation,
                                    MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Test Zugriff
                If Me.objConnector.testZugriffLocalDataservice(VerbindungsURI) = False Then
                    ' Cursor and progress are reset before the modal dialog, so the dialog is not
                    ' shown under a wait cursor.
                    Me.Cursor = Cursors.Arrow
                    bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
                    Application.DoEvents()

                    MessageBox.Show("Der Zugriff auf den lokalen Datendienst (via LAN) war nicht erfolgreich.", "Kein Datendienst-Zugriff",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error,
                                    MessageBoxDefaultButton.Button1)
                    ' State False makes the transfer button skip the text transfer.
                    state = False
                    Exit Sub
                End If

                Me.objConnector.objServiceLocalData.Url = VerbindungsURI

            Catch ex As Exception
                ' Any exception while setting the address or testing access ends the method with
                ' state False and the message shown.
                Me.Cursor = Cursors.Arrow
                bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
                Application.DoEvents()

                MessageBox.Show("Zugriffsfehler - Prüfen und Zugriff auf lokalen Datendienst (LAN): " + ex.Message)
                state = False
                Exit Sub
            End Try

        Else
            ' teste den Zugriff auf den Webservice
            Dim testZugriffMsg As String = ""
            ' Web-service path; the test's message is appended to the error dialog to show the
            ' cause.
            If Me.objConnector.testZugriff(testZugriffMsg) = False Then
                Me.Cursor = Cursors.Arrow
                bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
                Application.DoEvents()

                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." + vbCrLf + vbCrLf + testZugriffMsg, "Kein Webservice-Zugriff",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)
                state = False
                Exit Sub
            End If

        End If


        ' ermittle Anzahl Verzeichnisse---------------------------------------------------------------------------------------------------------------------------
        Try

            ' The count comes first so the labels, progress text and batch sizing have a target.
            bnStatusProgressText = "Bestimme Anzahl zu ladender Verzeichnisse"
            Application.DoEvents()
            ' Counts only rows with an empty or null BenutzerID, the same filter as the batch
            ' query, so the count and the paged rows agree.
            Dim sqlStr As String = "SELECT COUNT(IDVz) AS Anzahl " _
                                 + "FROM dbo.KategorienVerzeichnisStrukturTextbausteine " _
                                 + "WHERE dbo.KategorienVerzeichnisStrukturTextbausteine.BenutzerID IS NULL Or dbo.KategorienVerzeichnisStrukturTextbausteine.BenutzerID = ''"

            ' Stays 0 when the result has no table, no row or a null count, and then no batch is
            ' fetched.
            Dim iAnzVz As Integer = 0

            ' The count goes through the same service as the batch queries. The label
            ' changes only when a non-null count comes back.
            Dim objDataserviceResultVz As System.Data.DataSet
            ' The web service takes auth and status objects first; the LAN service takes the SQL
            ' first plus auth flag, error text and key by reference.
            If Uebertragung_LAN = False Then
                objDataserviceResultVz = Me.objConnector.objService.QuerySelectForDataSet(Me.objConnector.objAuth, objInfo, sqlStr, "")
            Else
                Dim objAuth As Boolean = True
                Dim objAuthErrMsg As String = ""
                objDataserviceResultVz = Me.objConnector.objServiceLocalData.QuerySelectForDataSet(sqlStr, objAuth, objAuthErrMsg, "<LOCAL_DATASERVICE_KEY>")
            End If
            If objDataserviceResultVz.Tables.Count > 0 Then
                If objDataserviceResultVz.Tables(0).Rows.Count > 0 Then
                    Dim row As DataRow = objDataserviceResultVz.Tables(0).Rows(0)
                    If Not row("Anzahl") Is DBNull.Value Then
                        ' The count is parsed from its text form, so any numeric column type the
                        ' service returns works.
                        iAnzVz = Integer.Parse(row("Anzahl").ToString)
                        lbl_AnzHauptVerz.Text = iAnzVz.ToString + " Textbaustein-Verzeichnisse"
                    End If
                End If
            End If

            ' With zero directories the batch part is skipped, and the method only resets cursor
            ' and progress.
            If iAnzVz > 0 Then

                ' ermittle die Verzeichnissdaten--------------------------------------------------------------------------------------------------------------------
                bnStatusProgressText = iAnzVz.ToString + " Verzeichnisse zu laden"
                Application.DoEvents()

                ' Keyset paging starts below every ID. The value goes into the SQL unquoted, as a
                ' number, so IDVz must be numeric.
                Dim lastVzID As String = "-1"
                Dim sizeVorVz As Integer = 0
                ' At most 100 rows per request, which keeps each response small.
                Dim sizeVz As Integer = 100
                sqlStr = ""

                Dim isdone_Vz As Boolean = False
                While isdone_Vz = False

                    ' TOP n with IDVz above the last seen ID, in ascending order: each batch
                    ' continues right after the previous one, with no row fetched twice as long as
                    ' IDs are unique.
                    sqlStr = "SELECT TOP " + sizeVz.ToString + " dbo.KategorienVerzeichnisStrukturTextbausteine.* " _
                                           + "FROM dbo.KategorienVerzeichnisStrukturTextbausteine " _
                                           + "WHERE (dbo.KategorienVerzeichnisStrukturTextbausteine.IDVz > " + lastVzID + ") AND (dbo.KategorienVerzeichnisStrukturTextbausteine.BenutzerID = '' Or dbo.KategorienVerzeichnisStrukturTextbausteine.BenutzerID IS NULL) " _
                                           + "ORDER BY dbo.KategorienVerzeichnisStrukturTextbausteine.IDVz ASC"

                    Dim objDataserviceResultVzData As New DataSet

                    ' 1,200,000 ms is 20 minutes. It is set on the web-service proxy only, also
                    ' when the LAN proxy does the query.
                    Me.objConnector.objService.Timeout = 1200000 '  setze auf 20 min
                    If Uebertragung_LAN = False Then
                        objDataserviceResultVzData = Me.objConnector.objService.QuerySelectForDataSet(Me.objConnector.objAuth, objInfo, sqlStr, "")
                    Else
                        Dim objAuth As Boolean = True
                        Dim objAuthErrMsg As String = ""
                        objDataserviceResultVzData = Me.objConnector.objServiceLocalData.QuerySelectForDataSet(sqlStr, objAuth, objAuthErrMsg, "<LOCAL_DATASERVICE_KEY>")
                    End If

                    ' In count-only mode this condition fails after the first fetch, so nothing is
                    ' inserted and the loop ends.
                    If objDataserviceResultVzData.Tables.Count > 0 And bNurAnzahlAktualisieren = False Then
                        If objDataserviceResultVzData.Tables(0).Rows.Count > 0 Then

                            Dim rows As DataRowCollection = objDataserviceResultVzData.Tables(0).Rows
                            ' The whole batch is inserted before the rows are counted, so progress
                            ' reflects rows already written locally.
                            clsFunctions.insertTextbausteinVerzeichnis(rows)

                            ' zähle die importierten Datensätze ---------------------------------------------------------------------------------------------
                            For Each row As DataRow In objDataserviceResultVzData.Tables(0).Rows
                                ' Because of the ascending order, the last non-null ID in the
                                ' batch is the highest and becomes the start of the next page.
                                If Not row("IDVz") Is DBNull.Value Then
                                    lastVzID = row("IDVz").ToString
                                End If
                                ' Counts every row, including any with a null ID, toward the
                                ' total.
                                sizeVorVz = sizeVorVz + 1
                            Next
                            bnStatusProgressText = sizeVorVz.ToString + " von " + iAnzVz.ToString + " Verzeichnissen übertragen."
                            Application.DoEvents()

                            ' ermittle die Größe des nächsten Datenabrufs-------------------------------------------------------------------------------------------
                            If (iAnzVz - sizeVorVz) <= sizeVz Then
                                ' Example with 250 directories: after two batches, 200 are done
                                ' and 50 remain (50 ≤ 100), so the third request is TOP 50 and
                                ' ends at 250.
                                sizeVz = iAnzVz - sizeVorVz
                            End If

                            ' Closing the form (Visible False) stops the loop after the current
                            ' batch; reaching the count stops it normally.
                            If sizeVorVz >= iAnzVz Or Not Me.Visible Then
                                isdone_Vz = True
                                bnStatusProgressText = "Es wurden " + sizeVorVz.ToString() + " Verzeichnisse geladen."
                                Application.DoEvents()
                            End If

                        Else
                            ' An empty batch ends the loop, for example when server rows were
                            ' removed after the count was taken.
                            isdone_Vz = True
                        End If
                    Else
                        ' No table in the result also ends the loop, as does count-only mode.
                        isdone_Vz = True
                    End If
                End While
            Else

            End If


        Catch ex As Exception
            state = False

            Me.Cursor = Cursors.Arrow
            bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
            Application.DoEvents()

            MessageBox.Show(ex.Message)
        End Try

        ' Normal exit; cursor and progress return to idle after the loop or after a caught
        ' exception.
        Me.Cursor = Cursors.Arrow
        bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' überträgt die Textbausteine
    ''' </summary>
    ''' <param name="state">gibt den Verlauf des Gesamtimports zurück</param>
    Private Sub UebertrageTextbausteine(ByRef state As Boolean, ByVal bNurAnzahlAktualisieren As Boolean)

        ' Same flow as the directory transfer, but over dbo.Textbausteine with the string key
        ' TextKey.
        Me.Cursor = Cursors.WaitCursor

        Dim objInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objInfo.Message = ""
        objInfo.state = True

        bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        ' Marquee progress while the connection is tested, reset on every exit below.
        bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.marquee
        Application.DoEvents()

        ' check Online-Verbindung via LAN nutzen ?
        Dim Uebertragung_LAN As Boolean = False
        Dim VerbindungsURI As String = ""

        ' Read separately from the directory transfer, so both follow the radio button's state at
        ' their own call time.
        If Me.rb_UebertragungLAN.Checked Then
            Uebertragung_LAN = True

            Try

                ' versuche die Verbindung zum Datenservice aufzubauen
                VerbindungsURI = Me.objSettings.LANDataserviceURI
                ' The LAN proxy must point to the configured address before testing and querying.
                Me.objConnector.objServiceLocalData.Url = VerbindungsURI

                If objInfo.state = False Then
                    Me.Cursor = Cursors.Arrow
                    bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
                    Application.DoEvents()

                    MessageBox.Show("Meldung vom Webservice: " + objInfo.Message _
                                    + vbCrLf + vbCrLf _
                                    + "Die Katalogsübertragung kann nicht durchgeführt werden.",
                                    "Abbruch des Webservices",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation,
                                    MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Test Zugriff
                If Me.objConnector.testZugriffLocalDataservice(VerbindungsURI) = False Then
                    ' Resets cursor and progress before the modal error dialog.
                    Me.Cursor = Cursors.Arrow
                    bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
                    Application.DoEvents()

                    MessageBox.Show("Der Zugriff auf den lokalen Datendienst (via LAN) war nicht erfolgreich.",
                                    "Kein Datendienst-Zugriff",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error,
                                    MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                Me.objConnector.objServiceLocalData.Url = VerbindungsURI

            Catch ex As Exception
                ' Exceptions from setting the address or testing access end the method with a
                ' message.
                Me.Cursor = Cursors.Arrow
                bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
                Application.DoEvents()

                MessageBox.Show("Zugriffsfehler - Prüfen und Zugriff auf lokalen Datendienst (LAN): " + ex.Message)
                Exit Sub
            End Try

        Else
            ' teste den Zugriff auf den Webservice
            Dim testZugriffMsg As String = ""
            ' Web-service path; the test's message is appended to the dialog.
            If Me.objConnector.testZugriff(testZugriffMsg) = False Then
                Me.Cursor = Cursors.Arrow
                bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
                Application.DoEvents()

                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." + vbCrLf + vbCrLf + testZugriffMsg,
                                "Kein Webservice-Zugriff",
                                 MessageBoxButtons.OK,
                                 MessageBoxIcon.Error,
                                 MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

        End If


        ' ermittle Anzahl der Textbasusteine----------------------------------------------------------------------------------------------------------------------
        Try

            bnStatusProgressText = "Bestimme Anzahl zu ladender Textbausteine"
            Application.DoEvents()
            ' Counts shared text modules only (empty or null BenutzerID), the same filter as the
            ' paging query.
            Dim sqlStr As String = "SELECT COUNT(TextKey) AS Anzahl " _
                                 + "FROM dbo.Textbausteine " _
                                 + "WHERE dbo.Textbausteine.BenutzerID IS NULL Or dbo.Textbausteine.BenutzerID = ''"

            ' Stays 0 on an empty or null result, which skips the batch part.
            Dim iAnzHz As Integer = 0

            Dim objDataserviceResultVz As System.Data.DataSet
            If Uebertragung_LAN = False Then
                objDataserviceResultVz = Me.objConnector.objService.QuerySelectForDataSet(Me.objConnector.objAuth, objInfo, sqlStr, "")
            Else
                Dim objAuth As Boolean = True
                Dim objAuthErrMsg As String = ""
                objDataserviceResultVz = Me.objConnector.objServiceLocalData.QuerySelectForDataSet(sqlStr, objAuth, objAuthErrMsg, "<LOCAL_DATASERVICE_KEY>")
            End If
            If objDataserviceResultVz.Tables.Count > 0 Then
                If objDataserviceResultVz.Tables(0).Rows.Count > 0 Then
                    Dim row As DataRow = objDataserviceResultVz.Tables(0).Rows(0)
                    If Not row("Anzahl") Is DBNull.Value Then
                        iAnzHz = Integer.Parse(row("Anzahl").ToString)
                        ' This label changes only when the server returns a non-null count.
                        lbl_AnzHauptTxtBst.Text = iAnzHz.ToString + " Textbausteine"
                    End If
                End If
            End If

            ' Count-only mode ends here with no batch fetched, so the refresh button only updates
            ' the main-system label.
            If iAnzHz > 0 And bNurAnzahlAktualisieren = False Then

                ' ermittle die Textbasistexte-----------------------------------------------------------------------------------------------------------------------
                bnStatusProgressText = iAnzHz.ToString + " Textbausteine zu laden"
                Application.DoEvents()

                ' Starts paging at the empty string; the first query takes all keys greater than
                ' it.
                Dim lastTextKey As String = ""
                Dim sizeVorHz As Integer = 0
                Dim sizeHz As Integer = 100
                sqlStr = ""

                Dim isdone_Hz As Boolean = False

                While isdone_Hz = False

                    ' String keyset paging: apostrophes in the last key are doubled so it stays
                    ' one SQL literal, and the order follows the server's string comparison for
                    ' TextKey.
                    sqlStr = "SELECT TOP " + sizeHz.ToString + " dbo.Textbausteine.* " _
                                           + "FROM dbo.Textbausteine " _
                                           + "WHERE (dbo.Textbausteine.TextKey > '" + lastTextKey.Replace("'", "''") + "') AND (dbo.Textbausteine.BenutzerID = '' Or dbo.Textbausteine.BenutzerID IS NULL) " _
                                           + "ORDER BY dbo.Textbausteine.TextKey ASC"

                    Dim objDataserviceResultHzData As New DataSet
                    ' 20 minutes on the web-service proxy, set before every batch.
                    Me.objConnector.objService.Timeout = 1200000 '  setze auf 20 min
                    If Uebertragung_LAN = False Then
                        objDataserviceResultHzData = Me.objConnector.objService.QuerySelectForDataSet(Me.objConnector.objAuth, objInfo, sqlStr, "")
                    Else
                        Dim objAuth As Boolean = True
                        Dim objAuthErrMsg As String = ""
                        objDataserviceResultHzData = Me.objConnector.objServiceLocalData.QuerySelectForDataSet(sqlStr, objAuth, objAuthErrMsg, "<LOCAL_DATASERVICE_KEY>")
                    End If

                    If objDataserviceResultHzData.Tables.Count > 0 Then
                        If objDataserviceResultHzData.Tables(0).Rows.Count > 0 Then


                            ' The whole batch is written locally before the loop counts it and
                            ' advances the key.
                            clsFunctions.insertTextbausteine(objDataserviceResultHzData.Tables(0).Rows)

                            ' zähle die importierten Datensätze ---------------------------------------------------------------------------------------------
                            For Each row As DataRow In objDataserviceResultHzData.Tables(0).Rows
                                ' The last row holds the highest key in sort order, so the next
                                ' query continues after it.
                                If Not row("TextKey") Is DBNull.Value Then
                                    lastTextKey = row("TextKey").ToString
                                End If
                                sizeVorHz = sizeVorHz + 1
                            Next
                            bnStatusProgressText = sizeVorHz.ToString + " von " + iAnzHz.ToString + " Textbausteinen übertragen."
                            Application.DoEvents()

                            ' ermittle die Größe des nächsten Datenabrufs-------------------------------------------------------------------------------------------
                            If (iAnzHz - sizeVorHz) <= sizeHz Then
                                ' Example with 230 texts: after 200, 30 remain (30 ≤ 100), so the
                                ' last request is TOP 30.
                                sizeHz = iAnzHz - sizeVorHz
                            End If

                            ' Stops when the count is reached or the form has been closed; the
                            ' current batch is already inserted.
                            If sizeVorHz >= iAnzHz Or Not Me.Visible Then
                                isdone_Hz = True
                                bnStatusProgressText = "Es wurden " + sizeVorHz.ToString() + " Textbausteine geladen."
                                Application.DoEvents()
                            End If

                        Else
                            ' An empty batch ends the loop even when fewer rows than counted came
                            ' back.
                            isdone_Hz = True
                        End If
                    Else
                        isdone_Hz = True
                    End If
                End While
            Else

            End If

        Catch ex As Exception
            ' An exception in the count or batch part marks the overall transfer as failed.
            state = False

            Me.Cursor = Cursors.Arrow
            bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
            Application.DoEvents()

            MessageBox.Show(ex.Message)
        End Try


        ' Normal exit resets the cursor and progress to idle.
        Me.Cursor = Cursors.Arrow
        bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
        Application.DoEvents()

    End Sub

End Class
