' Lets the user search addresses through a web service, browse the hits in a grid with a detail
' panel, and take one address over into local storage. A search first tests access, then fetches
' the matching addresses into a field that the grid fill, the detail lookup and the take-over all
' read. Rebuilding the grid clears the detail panel and refills it for the selected row. A flag
' makes selection events fired during the rebuild skip the lookup. Taking over an address stores
' it locally, closes the form and raises an event carrying its AdrNrGes and AbteilungsNr. The
' window extent is restored from the registry on load and saved back on close.
Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Instances are created with shared settings and connector objects; callers subscribe to
''' OnAdresseUebernommen to learn which address was taken over.
''' </summary>
Friend Class frmAdressAuswahl
#Region "Deklarationen"
    ''' <summary>
    ''' Settings supply the grid font size and the auto-size switches; the connector supplies the
    ''' access test, the service proxy and the authentication object used for each search.
    ''' </summary>
    Private objSettings As bnMOBBasis.clsSettings
    Private objConnector As bnMOBBasis.clsConnector
    ''' <summary>
    ''' Result of the last successful search; it stays Nothing until a search returns, and every
    ''' later lookup by AdrNrGes scans its ItemsContainer.
    ''' </summary>
    Private objMobAdressen As de.velvoro.mob.MobAdressen
    ''' <summary>
    ''' False while AktualisiereGrid removes and adds rows, so the AfterSelChange handler only
    ''' clears the detail panel instead of reading a half-built grid; True otherwise.
    ''' </summary>
    Private GridComplete As Boolean = True
#End Region
#Region "Init und Load"
    ''' <summary>
    ''' Keeps the given settings and connector for the form's lifetime and applies the configured
    ''' font size to the grid while keeping its font family.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector

        Grid_Adressauswahl.Font = New System.Drawing.Font(Grid_Adressauswahl.Font.FontFamily, objSettings.GridUebFontSize)

        tb_Suche.Focus()
    End Sub

    ''' <summary>
    ''' Restores the window extent saved under the same key that FormClosing writes, so both calls
    ''' must use matching keys.
    ''' </summary>
    Private Sub frmAdressAuswahl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Fensterausdehnung aus Registry
        clsRegistry.FormFromRegistry(Me, "bnMOBAdressOnline", True)
    End Sub

#End Region

#Region "Adresssuche"
    ''' <summary>
    ''' Runs the whole search: rejects an empty term, shows a wait cursor and progress status, tests
    ''' web service access, fetches matches and rebuilds the grid. DoEvents after each status change
    ''' lets the status text repaint before the blocking calls that follow.
    ''' </summary>
    Private Sub but_Suche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Suche.Click
        If tb_Suche.Text = "" Then
            MessageBox.Show("Bitte geben Sie einen Suchbegriff ein", "Suchbegriff ungültig", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            'Set the Wait cursor
            Me.Cursor = Cursors.WaitCursor
            bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            bnStatusProgress = enuStatusProgress.Start
            System.Windows.Forms.Application.DoEvents()

            Dim strText As String = ""
            ' testZugriff reports failure through its return value and fills strText with the text
            ' that is appended to the error message below.
            If objConnector.testZugriff(strText) = False Then
                ' Cursor and progress are reset before the message box in both failure paths, so
                ' the form does not stay in its busy state while the dialog waits.
                Me.Cursor = Cursors.Arrow
                bnStatusProgress = enuStatusProgress.Inaktiv
                System.Windows.Forms.Application.DoEvents()

                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & strText, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                ' The state object is passed to the service along with the authentication object;
                ' it starts as a successful state with no message.
                Dim objState As New de.velvoro.mob.MobStateInfo
                objState.Message = ""
                objState.state = True

                bnStatusProgressText = "Suche nach Adressen"
                System.Windows.Forms.Application.DoEvents()

                Try
                    ' Timeout is in milliseconds, so the service call may run up to 60 seconds
                    ' before failing into the Catch block.
                    objConnector.objService.Timeout = 60000
                    ' On success the previous result set is replaced; on an exception the
                    ' assignment never happens, objMobAdressen keeps its old value and the grid is
                    ' not rebuilt.
                    objMobAdressen = objConnector.objService.GetAdressen(objConnector.objAuth, objState, 30, tb_Suche.Text)

                    bnStatusProgressText = "Aktualisiere Anzeige"
                    System.Windows.Forms.Application.DoEvents()

                    AktualisiereGrid()

                    Me.Cursor = Cursors.Arrow
                    bnStatusProgress = enuStatusProgress.Inaktiv
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                    Me.Cursor = Cursors.Arrow
                    bnStatusProgress = enuStatusProgress.Inaktiv
                    System.Windows.Forms.Application.DoEvents()

                    MessageBox.Show("Fehler beim Suchen nach Adressen: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the search box starts the same search as the button; the handler ignores its
    ''' arguments, so Nothing is passed.
    ''' </summary>
    Private Sub tb_Suche_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb_Suche.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
            but_Suche_Click(Nothing, Nothing)
        End If
    End Sub
#End Region

#Region "Daten eintragen"
    ''' <summary>
    ''' Rebuilds the grid from objMobAdressen, one row per address, then refreshes the detail panel
    ''' for the current selection. If no search has returned yet, the rows are left as they are and
    ''' only auto-sizing and the detail refresh run.
    ''' </summary>
    Private Sub AktualisiereGrid()
        GridComplete = False

        If Not objMobAdressen Is Nothing Then
            'Loeschen der Rows
            For i As Integer = Grid_Adressauswahl.Rows.Count - 1 To 1 Step -1
                ' Rows are removed from the last index down to 1 so a removal never shifts an
                ' index still to be visited; row 0 is kept and never filled, so data starts at row
                ' 1.
                Grid_Adressauswahl.Rows.Remove(i)
            Next

            'Adressen eintragen
            Dim rowCount As Integer = 1
            ' rowCount starts at 1 and follows the rows added after row 0, so the n-th address
            ' lands in row n; with three addresses rows 1 to 3 are filled.
            For Each objMobAdresse As de.velvoro.mob.MobAdresse In objMobAdressen.ItemsContainer
                Dim objRow As C1.Win.C1FlexGrid.Row = Grid_Adressauswahl.Rows.Add()
                ' Each row is 1.8 times the default row height, rounded by CInt; a default of 15
                ' gives 27.
                objRow.Height = CInt(1.8 * Grid_Adressauswahl.Rows.DefaultSize)

                ' The row background encodes the address type with the same colours the detail
                ' panel uses for its type field; any other type value leaves the row's default
                ' style.
                Select Case objMobAdresse.AdressArt
                    Case bnMOBBasis.enuAdressart.Kunde
                        objRow.StyleNew.BackColor = System.Drawing.Color.LightGreen

                    Case bnMOBBasis.enuAdressart.Lieferant
                        objRow.StyleNew.BackColor = System.Drawing.Color.LightYellow

                    Case bnMOBBasis.enuAdressart.Interessent
                        objRow.StyleNew.BackColor = System.Drawing.Color.LightBlue

                    Case bnMOBBasis.enuAdressart.Sonstige
                        objRow.StyleNew.BackColor = System.Drawing.Color.LightSlateGray
                End Select

                ' Values go into columns by name, so the grid's columns must carry these names;
                ' AdrNrGes is the key the selection handlers read back to find the address again.
                Grid_Adressauswahl.SetData(rowCount, "AdrNrGes", objMobAdresse.AdrNrGes, False)
                Grid_Adressauswahl.SetData(rowCount, "Anrede", objMobAdresse.Anrede, False)
                Grid_Adressauswahl.SetData(rowCount, "Vorname", objMobAdresse.Vorname, False)
                Grid_Adressauswahl.SetData(rowCount, "Name", objMobAdresse.Name, False)
                Grid_Adressauswahl.SetData(rowCount, "Zusatz", objMobAdresse.Zusatz, False)
                Grid_Adressauswahl.SetData(rowCount, "StrassePstf", objMobAdresse.Strasse, False)
                Grid_Adressauswahl.SetData(rowCount, "Land", objMobAdresse.Land, False)
                Grid_Adressauswahl.SetData(rowCount, "PLZ", objMobAdresse.PLZ, False)
                Grid_Adressauswahl.SetData(rowCount, "Ort", objMobAdresse.Ort, False)
                Grid_Adressauswahl.SetData(rowCount, "DebitKredit", objMobAdresse.DebitKreditNr, False)
                Grid_Adressauswahl.SetData(rowCount, "Sperrvermerk", objMobAdresse.SperrVermerk, False)

                Grid_Adressauswahl.SetData(rowCount, "Benutzerfeld1", objMobAdresse.Benutzerfeld1, False)
                Grid_Adressauswahl.SetData(rowCount, "Benutzerfeld2", objMobAdresse.Benutzerfeld2, False)
                Grid_Adressauswahl.SetData(rowCount, "Benutzerfeld3", objMobAdresse.Benutzerfeld3, False)
                Grid_Adressauswahl.SetData(rowCount, "Benutzerfeld4", objMobAdresse.Benutzerfeld4, False)
                Grid_Adressauswahl.SetData(rowCount, "Benutzerfeld5", objMobAdresse.Benutzerfeld5, False)

                rowCount = rowCount + 1
            Next
        End If

        ' Each auto-size switch counts as on only when set to 1; any other value keeps the current
        ' sizes.
        If objSettings.GridUebAutoSizeCol = 1 Then
            Grid_Adressauswahl.AutoSizeCols()
        End If
        If objSettings.GridUebAutoSizeRow = 1 Then
            Grid_Adressauswahl.AutoSizeRows()
        End If

        ' The flag is set back before the explicit AfterSelChange call below, so that call fills
        ' the detail panel for the row selected after the rebuild.
        GridComplete = True


        Grid_Adressauswahl_AfterSelChange(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Blanks every field of the detail panel, including the three contact slots and their labels,
    ''' and resets the two coloured fields; it runs before each detail refresh so nothing from the
    ''' previous address remains.
    ''' </summary>
    Private Sub ClearDetailanzeige()
        tb_Adressart.Text = ""
        tb_Adressart.BackColor = Nothing
        tb_Anrede.Text = ""
        lbl_Kontakt1.Text = ""
        tb_Kontakt1.Text = ""
        lbl_Kontakt2.Text = ""
        tb_Kontakt2.Text = ""
        lbl_Kontakt3.Text = ""
        tb_Kontakt3.Text = ""
        tb_Name.Text = ""
        tb_Ort.Text = ""
        tb_PLZ.Text = ""
        tb_Sperrvermerk.Text = ""
        tb_Sperrvermerk.BackColor = Color.White
        tb_Strasse.Text = ""
        tb_StrasseLabel.Text = ""
        tb_Vorname.Text = ""
        tb_Zusatz.Text = ""
    End Sub

    ''' <summary>
    ''' Finds the address with the given AdrNrGes by a linear scan of the last search result,
    ''' stopping at the first match, and uses a new instance when none matches. Fields are filled
    ''' only when the chosen entry has a non-empty AdrNrGes; otherwise the panel stays as
    ''' ClearDetailanzeige left it.
    ''' </summary>
    Private Sub AktualisiereDetailanzeige(ByVal sAdrNrGes As String)
        Dim objCurrentAdresse As New de.velvoro.mob.MobAdresse
        For Each objMobAdresse As de.velvoro.mob.MobAdresse In objMobAdressen.ItemsContainer
            If objMobAdresse.AdrNrGes = sAdrNrGes Then
                objCurrentAdresse = objMobAdresse
                Exit For
            End If
        Next

        If objCurrentAdresse.AdrNrGes <> "" Then
            tb_Anrede.Text = objCurrentAdresse.Anrede
            tb_Vorname.Text = objCurrentAdresse.Vorname
            tb_Name.Text = objCurrentAdresse.Name
            tb_Zusatz.Text = objCurrentAdresse.Zusatz
            tb_Sperrvermerk.Text = objCurrentAdresse.SperrVermerkText
            ' The take-over button is enabled for each shown address except one whose SperrVermerk
            ' is Liefersperre, which the case below turns off again; the grid's double-click
            ' checks this button too, so both routes are blocked.
            but_Uebernahme.Enabled = True
            Select Case objCurrentAdresse.SperrVermerk
                Case bnMOBBasis.enuSperrvermerk.Keine
                    tb_Sperrvermerk.BackColor = Color.LightGray
                Case bnMOBBasis.enuSperrvermerk.Werbesperre
                    tb_Sperrvermerk.BackColor = Color.Yellow
                Case bnMOBBasis.enuSperrvermerk.Liefersperre
                    tb_Sperrvermerk.BackColor = Color.Pink
                    but_Uebernahme.Enabled = False
            End Select

            Select Case objCurrentAdresse.AdressArt
                Case bnMOBBasis.enuAdressart.Kunde
                    tb_Adressart.BackColor = Color.LightGreen
                    tb_Adressart.Text = "Kunde"

                Case bnMOBBasis.enuAdressart.Lieferant
                    tb_Adressart.BackColor = Color.LightYellow
                    tb_Adressart.Text = "Lieferant"

                Case bnMOBBasis.enuAdressart.Interessent
                    tb_Adressart.BackColor = Color.LightBlue
                    tb_Adressart.Text = "Interessent"

                Case bnMOBBasis.enuAdressart.Sonstige
                    tb_Adressart.BackColor = Color.LightSlateGray
                    tb_Adressart.Text = "Sonstige"
            End Select

            ' The street address is preferred; the Postfach with its own PLZ and Ort is shown only
            ' when the street is empty, and the label switches to match. With both empty, the
            ' empty street fields are shown.
            If objCurrentAdresse.Strasse <> "" Then
                tb_StrasseLabel.Text = "Strasse"
                tb_Strasse.Text = objCurrentAdresse.Strasse
                tb_PLZ.Text = objCurrentAdresse.PLZ
                tb_Ort.Text = objCurrentAdresse.Ort
            ElseIf objCurrentAdresse.StrassePstf <> "" Then
                tb_StrasseLabel.Text = "Postfach"
                tb_Strasse.Text = objCurrentAdresse.StrassePstf
                tb_PLZ.Text = objCurrentAdresse.PLZPstf
                tb_Ort.Text = objCurrentAdresse.OrtPstf
            Else
                tb_StrasseLabel.Text = "Strasse"
                tb_Strasse.Text = objCurrentAdresse.Strasse
                tb_PLZ.Text = objCurrentAdresse.PLZ
                tb_Ort.Text = objCurrentAdresse.Ort
            End If

            ' Up to three contacts are shown; each slot with an id above zero takes the first
            ' contact in the list with that id, and a slot with no match or an id of zero or less
            ' stays blank.
            If Not objCurrentAdresse.KontakteItemsContainer Is Nothing Then
                If objCurrentAdresse.Kontakt1Id > 0 Then
                    For Each objKontakt As de.velvoro.mob.MobKontakt In objCurrentAdresse.KontakteItemsContainer
                        If objKontakt.KontaktId = objCurrentAdresse.Kontakt1Id Then
                            lbl_Kontakt1.Text = objKontakt.KontaktName
                            tb_Kontakt1.Text = objKontakt.Kontakt
                            Exit For
                        End If
                    Next
                End If
                If objCurrentAdresse.Kontakt2Id > 0 Then
                    For Each objKontakt As de.velvoro.mob.MobKontakt In objCurrentAdresse.KontakteItemsContainer
                        If objKontakt.KontaktId = objCurrentAdresse.Kontakt2Id Then
                            lbl_Kontakt2.Text = objKontakt.KontaktName
                            tb_Kontakt2.Text = objKontakt.Kontakt
                            Exit For
                        End If
                    Next
                End If
                If objCurrentAdresse.Kontakt3Id > 0 Then
                    For Each objKontakt As de.velvoro.mob.MobKontakt In objCurrentAdresse.KontakteItemsContainer
                        If objKontakt.KontaktId = objCurrentAdresse.Kontakt3Id Then
                            lbl_Kontakt3.Text = objKontakt.KontaktName
                            tb_Kontakt3.Text = objKontakt.Kontakt
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub
#End Region

#Region "Grid und Detailanzeige"
    ''' <summary>
    ''' Fires on every selection change, including those caused by the rebuild and the explicit call
    ''' from AktualisiereGrid with Nothing arguments; the detail lookup runs only once the grid is
    ''' complete.
    ''' </summary>
    Private Sub Grid_Adressauswahl_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Adressauswahl.AfterSelChange
        ClearDetailanzeige()
        If GridComplete = True And Grid_Adressauswahl.RowSel >= 0 Then
            AktualisiereDetailanzeige(Grid_Adressauswahl.GetData(Grid_Adressauswahl.RowSel, "AdrNrGes").ToString)
        End If
    End Sub
#End Region

#Region "Drop-Aktionen"
    ''' <summary>
    ''' Closing first runs FormClosing, which saves the window extent, before the form is disposed.
    ''' </summary>
    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub but_Uebernahme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Uebernahme.Click
        AdresseUebernehmenEinzeln()
    End Sub
    ''' <summary>
    ''' Double-click takes over only when the button is enabled, so an address blocked in
    ''' AktualisiereDetailanzeige cannot be taken over this way either.
    ''' </summary>
    Private Sub Grid_Adressauswahl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid_Adressauswahl.DoubleClick
        If but_Uebernahme.Enabled = True Then
            AdresseUebernehmenEinzeln()
        End If
    End Sub
#End Region

#Region "Übernahme-Funktionen"
    ''' <summary>
    ''' Takes over the selected address: row 0 is excluded, the address is found again in the search
    ''' result by its AdrNrGes, converted to the local address type and inserted locally.
    ''' </summary>
    Private Sub AdresseUebernehmenEinzeln()
        If Grid_Adressauswahl.RowSel >= 1 Then
            Dim sAdrNrGes As String = Grid_Adressauswahl.GetData(Grid_Adressauswahl.RowSel, "AdrNrGes").ToString

            Dim objMobAdresse As New de.velvoro.mob.MobAdresse
            For Each objCurrentMobAdresse As de.velvoro.mob.MobAdresse In objMobAdressen.ItemsContainer
                If objCurrentMobAdresse.AdrNrGes = sAdrNrGes Then
                    objMobAdresse = objCurrentMobAdresse
                    Exit For
                End If
            Next

            Dim objAdresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.CastMOBAdresse(objMobAdresse)
            ' On a failed insert the form stays open so the user can pick another address. On
            ' success the form is closed before the event is raised, so handlers run after
            ' FormClosing has saved the window extent; the event carries AdrNrGes and the
            ' converted address's AbteilungsNr as an Integer.
            If Not bnMOBBasis.clsFunctions.insertAdresse(objAdresse) Then
                MessageBox.Show("Die Adresse konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Übernahme der Adresse daher nicht möglich.", "Fehler beim speichern der Adresse", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                'Fenster schließen
                Me.Close()

                'Event ausloesen wenn Uebernahme ohne Fehler
                RaiseEvent OnAdresseUebernommen(New AdressAuswahlOnlineEventArgs(sAdrNrGes, CInt(objAdresse.AbteilungsNr)))
            End If
        End If
    End Sub
#End Region

#Region "Form Close"
    ''' <summary>
    ''' Writes the window extent under the same key Load reads, on every close path, whether cancel
    ''' or take-over.
    ''' </summary>
    Private Sub frmAdressAuswahl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Fensterausdehnung in Registry
        clsRegistry.FormToRegistry(Me, "bnMOBAdressOnline", True)
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Subscribers receive the AdrNrGes and AbteilungsNr of the taken-over address through the
    ''' event arguments.
    ''' </summary>
    Public Delegate Sub OnAdresseUebernommenEventHandler(ByVal e As AdressAuswahlOnlineEventArgs)
    Public Event OnAdresseUebernommen As OnAdresseUebernommenEventHandler
#End Region
End Class
