' Shows the stock levels of a set of preselected articles, fetched from a web service. Loading
' restores the window placement from the registry and starts a timer. Its first tick tests the
' connection and, if that succeeds, requests stock information for every selected article in one
' call, keeping the returned array in a field. The article grid then gets one row per article with
' summed quantity and entry count. Selecting an article row fills the location grid from the same
' array, once the completion flag allows it. The placement is saved again on closing.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Public Class frmArtLagerbestandsabfrage
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    Friend objSettings As clsSettings
    Friend objConnector As clsConnector

    ''' <summary>
    ''' Stays False until aktualisiereGrid has written every row, so selection changes before or
    ''' during filling don't rebuild the location grid; nothing sets it back to False.
    ''' </summary>
    Private GridComplete As Boolean = False

    Private myArtikelauswahl As ArtAuswahlEventArgs = Nothing
    ''' <summary>
    ''' Holds the result of the last service call. It is Nothing before the first call, during a
    ''' call and after a call that threw. Both grids read only from this field.
    ''' </summary>
    Private myMobLagerbestandsinfos As MOBLagerbestandsinfo() = Nothing

    ''' <summary>
    ''' Only stores the references; the selection is not used until the timer tick starts the query.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal oArtikelauswahl As ArtAuswahlEventArgs)
        MyBase.New()

        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector

        myArtikelauswahl = oArtikelauswahl
    End Sub

    Private Sub frmArtLagerbestandsabfrage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        clsRegistry.FormFromRegistry(Me, "bnMOBArtAuswahl_frmLagerbestandsabfrage", True)

        ' The connection test and the query run on the first tick, after Load has returned,
        ' instead of inside Load.
        Timer1.Start()
    End Sub

    Private Sub frmArtLagerbestandsabfrage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bnMOBArtAuswahl_frmLagerbestandsabfrage", True)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping first makes the query run once, and keeps the DoEvents calls during the
        ' blocking request from letting a further tick start it again.
        Timer1.Stop()

        If TestWebserviceConnection(False) Then
            ' When the connection test fails, no query is made and both grids stay empty.
            AktualisiereLagerbestände(False)
        End If
    End Sub


    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Close()
    End Sub

    Private Sub Grid_Artikel_AfterSelChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Artikel.AfterSelChange
        If Me.GridComplete Then
            aktualisiereGridLagerorte()
        End If
    End Sub


    Private Sub aktualisiereGrid()
        ' Clearing is only attempted when there are rows beyond the first.
        If Me.Grid_Artikel.Rows.Count > 1 Then
            clsFunctions.ClearGrid(Grid_Artikel)
        End If

        Me.Grid_Artikel.Redraw = False

        ' Spalten in Grid_Artikel: ArtikelNr, Artikeltext, Einheit, Bereich, Schluessel, Lagermenge, AnzLaeger

        Dim Index As Integer = 1
        ' Index is the grid row being written, starting at 1. It advances only for added rows, so
        ' skipped entries leave no gaps.
        For Each Artikel As cls_ArtikelAuswahl In Me.myArtikelauswahl.ArtikelAuswahl
            ' Entries without an article are skipped, as in the search-ID loop.
            If Artikel.Artikel Is Nothing Then Continue For

            With Artikel.Artikel
                Dim MyRow As C1.Win.C1FlexGrid.Row = Me.Grid_Artikel.Rows.Add() : ' An Folgezeilenposition, für Folgezeile, einfügen
                Me.Grid_Artikel.SetData(Index, "ArtikelNr", .Artikelnummer, False)
                ' Both short texts go into one cell, separated by a line break.
                Me.Grid_Artikel.SetData(Index, "Artikeltext", .Kurztext1 + vbCrLf + .Kurztext2, False)
                Me.Grid_Artikel.SetData(Index, "Einheit", .Mengeneinheit, False)
                Me.Grid_Artikel.SetData(Index, "Bereich", .Bereich, False)
                Me.Grid_Artikel.SetData(Index, "Schluessel", .Schluessel, False)

                ' LADEN DER LAGERBESTÄNDE - ANFANG
                ' ----------------------------------------------------
                Dim Menge As Double = 0
                Dim AnzLaeger As Integer = 0

                If Me.myMobLagerbestandsinfos IsNot Nothing Then
                    Dim MobLagerQualifikation() As de.velvoro.mob.cls_LagerArtikelQuantifikation = Nothing
                    For Each mlbi As MOBLagerbestandsinfo In Me.myMobLagerbestandsinfos
                        ' Keys are compared case-insensitively against Schluessel, and every
                        ' matching info adds to the totals. For example, matching entries with
                        ' LagerBestand 5 and 3 give Lagermenge 8 and AnzLaeger 2.
                        If mlbi.ArtikelnummerKey.ToUpper = .Schluessel.ToUpper Then
                            If mlbi.LagerArtikelBeständeItems IsNot Nothing Then
                                MobLagerQualifikation = mlbi.LagerArtikelBeständeItems

                                For Each bestand As de.velvoro.mob.cls_LagerArtikelQuantifikation In MobLagerQualifikation
                                    Menge += bestand.LagerBestand
                                    AnzLaeger += 1
                                Next
                            End If
                        End If
                    Next
                End If

                ' An article with no matching info or no items shows 0 and 0.
                Me.Grid_Artikel.SetData(Index, "Lagermenge", Menge)
                Me.Grid_Artikel.SetData(Index, "AnzLaeger", AnzLaeger)

                Index += 1
            End With

        Next


        Me.Grid_Artikel.Redraw = True
        Me.GridComplete = True

        If Me.Grid_Artikel.Rows.Count > 1 Then
            ' Selecting row 1 after GridComplete is True raises AfterSelChange, which fills the
            ' location grid for the first article.
            Me.Grid_Artikel.Select(1, 0)
        End If
    End Sub

    Private Sub aktualisiereGridLagerorte()
        ' RowSel 0 or less means no data row is selected, and then the location grid is left
        ' unchanged.
        If Me.Grid_Artikel.RowSel > 0 Then

            ' Spalten in Grid_Lagerorte: Lagermenge, Lagerort

            Dim ArtNr As String = ""
            With Me.Grid_Artikel
                ' The Schluessel cell of the selected row is the lookup key, the same value
                ' aktualisiereGrid matched on.
                ArtNr = .GetData(.RowSel, "Schluessel")
            End With

            If Me.Grid_Lagerorte.Rows.Count > 1 Then
                clsFunctions.ClearGrid(Grid_Lagerorte)
            End If

            Me.Grid_Lagerorte.Redraw = False

            Dim Menge As Double = 0
            Dim AnzLaeger As Integer = 0

            If Me.myMobLagerbestandsinfos IsNot Nothing Then
                Dim MobLagerQualifikation() As de.velvoro.mob.cls_LagerArtikelQuantifikation = Nothing
                For Each mlbi As MOBLagerbestandsinfo In Me.myMobLagerbestandsinfos
                    If mlbi.ArtikelnummerKey.ToUpper = ArtNr.ToUpper Then
                        MobLagerQualifikation = mlbi.LagerArtikelBeständeItems

                        ' Rows are written from 1 upward, one for each item of the matching info.
                        Dim RowIdx As Integer = 1
                        If MobLagerQualifikation IsNot Nothing Then
                            For Each MobEigenartikelbestand As de.velvoro.mob.cls_LagerArtikelQuantifikation In MobLagerQualifikation
                                Dim MyRow As C1.Win.C1FlexGrid.Row = Me.Grid_Lagerorte.Rows.Add()
                                Menge += MobEigenartikelbestand.LagerBestand
                                AnzLaeger += 1

                                Me.Grid_Lagerorte.SetData(RowIdx, "Lagermenge", MobEigenartikelbestand.LagerBestand, False)

                                ' The location ID is resolved through getLagerort, and its full
                                ' path is what the grid shows.
                                Dim mylagerort As ALVEDOR.MOB.melriTix.cls_Lagerorte = clsFunctions.getLagerort(MobEigenartikelbestand.LagerortID)
                                Dim MyLagerortsangabe As String = mylagerort.PfadKomplett
                                Me.Grid_Lagerorte.SetData(RowIdx, "Lagerort", MyLagerortsangabe, False)

                                RowIdx += 1
                            Next
                        End If
                    End If
                Next
            End If

            ' Column widths are fitted while redraw is still off, so the grid repaints once.
            Me.Grid_Lagerorte.AutoSizeCols()
            Me.Grid_Lagerorte.Redraw = True
        End If
    End Sub

    ''' <summary>
    ''' Returns False when testZugriff fails, and True otherwise. In non-silent mode a status text
    ''' is shown during the test and a failure opens an error box with the connector's message.
    ''' Silent mode only returns the result.
    ''' </summary>
    Private Function TestWebserviceConnection(ByVal SilentMode As Boolean) As Boolean
        Dim RetVal As Boolean = True

        If Not SilentMode Then
            Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Bearbeiten
            ' DoEvents lets the status bar repaint before the blocking connection test.
            Application.DoEvents()

            Dim Meldung As String = ""
            If Not objConnector.testZugriff(Meldung) Then
                RetVal = False

                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Off
                Application.DoEvents()

                System.Windows.Forms.MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & Meldung,
                                                     "Kein Webservice-Zugriff",
                                                     System.Windows.Forms.MessageBoxButtons.OK,
                                                     System.Windows.Forms.MessageBoxIcon.Error,
                                                     System.Windows.Forms.MessageBoxDefaultButton.Button1)

                Return False
            End If


            Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Off
            Application.DoEvents()

        ElseIf SilentMode Then
            Dim Meldung As String = ""
            If Not objConnector.testZugriff(Meldung) Then
                RetVal = False
                Return False
            End If
        End If

        Return RetVal
    End Function

    ''' <summary>
    ''' Returns False only when the service call throws. A reply whose state is False shows a
    ''' message but still returns True, and the grid is refilled only when the state is True and an
    ''' array came back.
    ''' </summary>
    Private Function AktualisiereLagerbestände(ByVal SilentMode As Boolean) As Boolean
        Dim RetVal As Boolean = True

        If Not SilentMode Then
            Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Bearbeiten
            Application.DoEvents()
        End If

        Dim MyState As MobStateInfo = New MobStateInfo
        MyState.Message = ""
        MyState.state = True

        If Not SilentMode Then
            Me.bnStatusProgressText = "Suche online nach Lagerbeständen"
            Application.DoEvents()
        Else
        End If

        ' IDs der Auswahl holen
        Dim Menge As Double = 0
        Dim AnzLaeger As Integer = 0
        Dim SearchIDs As New List(Of String)
        For Each Item As cls_ArtikelAuswahl In myArtikelauswahl.ArtikelAuswahl
            If Item.Artikel IsNot Nothing Then
                ' The search ID is Bereich followed directly by Artikelnummer, so Bereich "A" and
                ' Artikelnummer "100" send "A100". Entries without an article are left out.
                SearchIDs.Add(Item.Artikel.Bereich & Item.Artikel.Artikelnummer)
            End If
        Next

        ' Cleared before the call so that an exception leaves the field Nothing and neither grid
        ' works from the previous result.
        Me.myMobLagerbestandsinfos = Nothing

        Try
            ' The proxy timeout is taken from the settings before each request.
            Me.objConnector.objService.Timeout = objSettings.Timeout_MontJournDownload
            Me.myMobLagerbestandsinfos = Me.objConnector.objService.GetLagerbestandinformationen( _
                                                    Me.objConnector.objAuth, MyState,
                                                    SearchIDs.ToArray)

            ' Success is judged from MyState after the call, not from the returned array alone.
            If MyState.state = True Then
                If Me.myMobLagerbestandsinfos IsNot Nothing Then
                    aktualisiereGrid()
                End If
            Else
                System.Windows.Forms.MessageBox.Show("Laden der Lagerbestandsinformationen war nicht erfolgreich." & vbCrLf & vbCrLf & MyState.Message,
                                                     "Laden fehlgeschlagen",
                                                     System.Windows.Forms.MessageBoxButtons.OK,
                                                     System.Windows.Forms.MessageBoxIcon.Exclamation,
                                                     System.Windows.Forms.MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            RetVal = False

            If Not SilentMode Then
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Off
                Application.DoEvents()

                System.Windows.Forms.MessageBox.Show("Fehler beim Suchen/Übertragen von Lagerbestandsinfos: " & ex.Message & vbCrLf & vbCrLf & MyState.Message,
                                                     "Fehler",
                                                     System.Windows.Forms.MessageBoxButtons.OK,
                                                     System.Windows.Forms.MessageBoxIcon.Exclamation,
                                                     System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Else
            End If
        End Try

        ' Resetting the status runs after both success and failure. Its own empty Catch keeps an
        ' error here from leaving the method.
        Try
            If Not SilentMode Then
                Me.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Off
                Application.DoEvents()
            End If
        Catch
        End Try

        If Not SilentMode Then
        End If


        Return RetVal
    End Function

End Class
