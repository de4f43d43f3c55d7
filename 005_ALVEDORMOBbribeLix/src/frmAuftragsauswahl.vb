' Shows the locally stored orders in a FlexGrid so the user can pick one, and hands the choice
' back through the public fields myObjAuftrag and myAuftragWurdeÜbernommen, which the caller reads
' after the form closes. The constructor stores the ID of the row to preselect, and
' SetVorgangsEinschränkung may narrow the query before the form loads. On Load,
' AktualisiereLokaleAufträge fetches the orders, then fetches in one batch the addresses and
' appointments they reference, fills the grid and selects the marked row. GridComplete is shared
' state: it blocks picking and status-driven reloads while the grid is being rebuilt. The form
' hands itself to clsRegistry under one key both on construction and on closing.
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

Public Class frmAuftragsauswahl
#Region "Declarations"
    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private objListAufträge As List(Of cls_Auftrag)
    Private objListTermine As List(Of cls_Termin)
    Private objListAdressen As List(Of cls_Adresse)
    Public myObjAuftrag As cls_Auftrag
    ''' <summary>
    ''' Stays False on cancel, and also when the selected row's ID matches no order in
    ''' objListAufträge, even though the form still closes.
    ''' </summary>
    Public myAuftragWurdeÜbernommen As Boolean = False

    ''' <summary>
    ''' The defaults -1 and "" are passed unchanged to clsFunctions.getAuftraege as the restriction;
    ''' only SetVorgangsEinschränkung changes them.
    ''' </summary>
    Public NurVorgangsArt As Integer = -1
    Public NurVorgangsNr As String = ""

    ''' <summary>
    ''' False while AktualisiereLokaleAufträge rebuilds the grid; but_Übernahme_Click and
    ''' cb_Status_SelectedIndexChanged both check it before acting.
    ''' </summary>
    Dim GridComplete As Boolean = False
#End Region

#Region "Init"
    ''' <summary>
    ''' After each grid fill, the row whose ID equals this value is selected; if no order matches,
    ''' no row is selected.
    ''' </summary>
    Private iIDAuftragMarkierung As Integer = -1

    Sub New(ByVal myObjSettings As clsSettings, ByVal myObjConnector As clsConnector, ByVal iIDMarkierung As Integer, ByVal sParam1 As String)
        InitializeComponent()
        objSettings = myObjSettings
        objConnector = myObjConnector

        iIDAuftragMarkierung = iIDMarkierung

        myObjAuftrag = Nothing
        ' Setting the index raises SelectedIndexChanged, but GridComplete is still False here, so
        ' no load happens before the Load event.
        cb_Status.SelectedIndex = 0

        clsRegistry.FormFromRegistry(Me, "bribeLix_frmAuftragsauswahl", True)
    End Sub

    ''' <summary>
    ''' Must run before the form loads to affect the first fill, because AktualisiereLokaleAufträge
    ''' reads both fields. Values other than 0 or 1 are stored but leave the checkbox untouched.
    ''' </summary>
    Public Sub SetVorgangsEinschränkung(ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String)
        NurVorgangsArt = iVorgangsArt
        NurVorgangsNr = sVorgangsNr
        Select Case iVorgangsArt
            Case 0
                cb_Einschränkung.Checked = True
                cb_Einschränkung.Text = "Nur Regie: " & sVorgangsNr

            Case 1
                cb_Einschränkung.Checked = True
                cb_Einschränkung.Text = "Nur Projekt: " & sVorgangsNr
        End Select
    End Sub
#End Region

#Region "Form"
    Private Sub frmAuftragsauswahl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor

        AktualisiereLokaleAufträge()

        Cursor = Cursors.Default
    End Sub

    Private Sub frmAuftragsauswahl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmAuftragsauswahl", True)
    End Sub
#End Region

#Region "Aufträge laden"
    ''' <summary>
    ''' Rebuilds the grid from scratch each time. It clears GridComplete first and sets it again
    ''' only after every row is written.
    ''' </summary>
    Public Sub AktualisiereLokaleAufträge()
        GridComplete = False
        ' The status combo's index is passed as a filter, so each status choice yields a different
        ' order list.
        objListAufträge = clsFunctions.getAuftraege(0, 0, Me.NurVorgangsArt, Me.NurVorgangsNr, cb_Status.SelectedIndex)

        Dim objListAdrNrGes As New List(Of String)
        Dim objListTerminIDs As New List(Of Integer)
        For Each objAuftrag As cls_Auftrag In objListAufträge
            If objAuftrag.AdrNrGes <> "" Then
                objListAdrNrGes.Add(objAuftrag.AdrNrGes)
            End If
            If objAuftrag.TerminId > 0 Then
                objListTerminIDs.Add(objAuftrag.TerminId)
            End If
        Next objAuftrag

        ' Addresses are fetched only when some order references one; otherwise the earlier list is
        ' kept, but no lookup happens then, because lookups run only for orders that have a
        ' number.
        If objListAdrNrGes.Count > 0 Then
            objListAdressen = clsFunctions.getAdressen(objListAdrNrGes)
        End If

        If objListTerminIDs.Count > 0 Then
            objListTermine = clsFunctions.getTermine(objListTerminIDs)
        End If

        Dim i As Integer
        ' Deletes the data rows from the bottom up, so the remaining indexes stay valid, and stops
        ' at 1 to keep the header row 0.
        For i = Grid_LokalAufträge.Rows.Count - 1 To 1 Step -1
            Grid_LokalAufträge.Rows.Remove(i)
        Next

        Dim row_Markierung As Integer = -1
        Dim iColIndexMarker As Integer = Grid_LokalAufträge.Cols.IndexOf("Bemerkung")

        ' i is the grid row index of the row just added; it starts at 1 because only the header
        ' remains after clearing.
        i = 1
        For Each objAuftrag As cls_Auftrag In objListAufträge
            Dim newRow As C1.Win.C1FlexGrid.Row = Grid_LokalAufträge.Rows.Add
            ' Double height, so the two-line texts joined with vbNewLine below fit in a cell.
            newRow.Height = Grid_LokalAufträge.Rows.DefaultSize * 2.1

            Dim noTermin As Boolean = False

            ' Status icon in column 0; a MOBStatus outside 0, 100, 200, 300 and 400 leaves the
            ' cell without an image.
            Select Case objAuftrag.MOBStatus
                Case 0
                    Grid_LokalAufträge.SetCellImage(i, 0, My.Resources.clock_1)

                Case 100
                    Grid_LokalAufträge.SetCellImage(i, 0, My.Resources.clock_run)

                Case 200
                    Grid_LokalAufträge.SetCellImage(i, 0, My.Resources.clock_pause)

                Case 300
                    Grid_LokalAufträge.SetCellImage(i, 0, My.Resources.clock_stop)

                Case 400
                    Grid_LokalAufträge.SetCellImage(i, 0, My.Resources.lock_time)

            End Select

            Grid_LokalAufträge.SetData(i, "ID", objAuftrag.ID)
            If objAuftrag.ID = iIDAuftragMarkierung Then
                row_Markierung = i
            End If

            Grid_LokalAufträge.SetData(i, "AuftrNr", objAuftrag.Montageauftragsnummer)
            Grid_LokalAufträge.SetData(i, "Betreff", objAuftrag.Betreff)
            ' VorgangsArt 0–3 become a type label above the process number; any other value leaves
            ' the cell empty.
            Select Case objAuftrag.VorgangsArt
                Case 0
                    Grid_LokalAufträge.SetData(i, "ZuVorgang", "Regie" & vbNewLine & objAuftrag.VorgangsNr)
                Case 1
                    Grid_LokalAufträge.SetData(i, "ZuVorgang", "Projekt" & vbNewLine & objAuftrag.VorgangsNr)
                Case 2
                    Grid_LokalAufträge.SetData(i, "ZuVorgang", "Wartung" & vbNewLine & objAuftrag.VorgangsNr)
                Case 3
                    Grid_LokalAufträge.SetData(i, "ZuVorgang", "Sonstiges" & vbNewLine & objAuftrag.VorgangsNr)
            End Select

            Grid_LokalAufträge.SetData(i, "Status", objAuftrag.Status)

            ' With an address number, the cells come from the fetched address; without one, they
            ' come from the order's own fields.
            If objAuftrag.AdrNrGes <> "" Then
                Dim obj As cls_Adresse = getAdresseFromList(objAuftrag.AdrNrGes)
                If obj IsNot Nothing Then
                    If obj.Strasse <> "" Then
                        Grid_LokalAufträge.SetData(i, "Adresse", obj.PLZ & " " & obj.Ort & vbNewLine & obj.Strasse)
                    Else
                        ' If the street is empty, the PO box fields are shown when the box street
                        ' or box city is set. Otherwise the normal fields are shown, giving "PLZ
                        ' Ort" with an empty second line.
                        If obj.StrassePstf <> "" Or obj.OrtPstf <> "" Then
                            Grid_LokalAufträge.SetData(i, "Adresse", "PF: " & obj.PLZPstf & " " & obj.OrtPstf & vbNewLine & "PF: " & obj.StrassePstf)
                        Else
                            Grid_LokalAufträge.SetData(i, "Adresse", obj.PLZ & " " & obj.Ort & vbNewLine & obj.Strasse)
                        End If
                    End If

                    If objAuftrag.AuftrGeber <> "" Then
                        Grid_LokalAufträge.SetData(i, "AuftrGeber", obj.Name & " " & obj.Vorname & vbNewLine & objAuftrag.AuftrGeber)
                    Else
                        Grid_LokalAufträge.SetData(i, "AuftrGeber", obj.Name & " " & obj.Vorname & vbNewLine & obj.Zusatz)
                    End If
                Else
                    ' The number was not found among the fetched addresses, so the raw number is
                    ' shown instead.
                    Grid_LokalAufträge.SetData(i, "Adresse", objAuftrag.AdrNrGes)
                    Grid_LokalAufträge.SetData(i, "AuftrGeber", objAuftrag.AuftrGeber)
                End If
            Else
                Grid_LokalAufträge.SetData(i, "Adresse", objAuftrag.PLZ & " " & objAuftrag.Ort & vbNewLine & objAuftrag.Strasse)
                Grid_LokalAufträge.SetData(i, "AuftrGeber", objAuftrag.Name & vbNewLine & objAuftrag.AuftrGeber)
            End If

            ' A linked appointment wins over the order's own Termin. A TerminVon before 1960 shows
            ' blank, and an appointment that was not found shows "k.A.".
            If objAuftrag.TerminId > 0 Then
                noTermin = True
                Dim objTermin As cls_Termin = getTerminFromList(objAuftrag.TerminId)
                If objTermin IsNot Nothing Then
                    If objTermin.TerminVon >= #1/1/1960# Then
                        Grid_LokalAufträge.SetData(i, "Termin", objTermin.TerminVon)
                    Else
                        Grid_LokalAufträge.SetData(i, "Termin", "")
                    End If
                Else
                    Grid_LokalAufträge.SetData(i, "Termin", "k.A.")
                End If
            Else
                ' A VB date literal with only a time has the date 1/1/0001, so this compares
                ' against the default Date value, meaning no date was set.
                If objAuftrag.Termin = #12:00:00 AM# Then
                    noTermin = False
                    Grid_LokalAufträge.SetData(i, "Termin", "")
                Else
                    noTermin = True
                    Grid_LokalAufträge.SetData(i, "Termin", objAuftrag.Termin)
                End If
            End If

            Grid_LokalAufträge.SetData(i, "Kategorie", objAuftrag.Kategorie)
            Grid_LokalAufträge.SetData(i, "RegieZuProj", objAuftrag.RegieZuProjekt)
            Grid_LokalAufträge.SetData(i, "Abteilung", objAuftrag.AbtNr)
            Grid_LokalAufträge.SetData(i, "User", objAuftrag.CreateUser)
            Grid_LokalAufträge.SetData(i, "Datum", objAuftrag.CreateDate)
            If objAuftrag.Bemerkung <> "" Then
                Grid_LokalAufträge.SetCellImage(i, iColIndexMarker, My.Resources.message)
            End If

            i += 1
        Next objAuftrag

        GridComplete = True

        ' Data rows start at 1, so 0 or -1 means no order matched. If Select throws, the selection
        ' falls back to the header row.
        If row_Markierung > 0 Then
            Try
                Grid_LokalAufträge.Select(row_Markierung, 1)
            Catch
                Grid_LokalAufträge.Select(0, 1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Linear search returning the first address with that number; it returns Nothing if the list
    ''' was never loaded or nothing matches.
    ''' </summary>
    Private Function getAdresseFromList(ByVal sAdrNrGes As String) As cls_Adresse
        Dim objReturn As cls_Adresse = Nothing
        If objListAdressen IsNot Nothing Then
            For Each objAdresse As cls_Adresse In objListAdressen
                If objAdresse.AdrNrGes = sAdrNrGes Then
                    objReturn = objAdresse
                    Exit For
                End If
            Next objAdresse
        End If
        Return objReturn
    End Function

    ''' <summary>
    ''' Same first-match linear search over the fetched appointments, returning Nothing when there
    ''' is no list or no match.
    ''' </summary>
    Private Function getTerminFromList(ByVal iTerminId As Integer) As cls_Termin
        Dim objReturn As cls_Termin = Nothing
        If objListTermine IsNot Nothing Then
            For Each objTermin As cls_Termin In objListTermine
                If objTermin.TerminID = iTerminId Then
                    objReturn = objTermin
                    Exit For
                End If
            Next objTermin
        End If
        Return objReturn
    End Function
#End Region

#Region "Click-Events"
    ''' <summary>
    ''' Double-clicking uses the same checks and result handling as the accept button.
    ''' </summary>
    Private Sub Grid_LokalAufträge_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid_LokalAufträge.DoubleClick
        but_Übernahme_Click(Nothing, Nothing)
    End Sub

    Private Sub but_Übernahme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Übernahme.Click
        If GridComplete Then
            If Grid_LokalAufträge.RowSel > 0 Then
                ' The ID is read back from the selected row's hidden-able "ID" cell and then
                ' matched against objListAufträge, so the returned object is the fetched instance,
                ' not grid data.
                Dim iIDAuftrag As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)

                For Each objAuftrag As cls_Auftrag In objListAufträge
                    If objAuftrag.ID = iIDAuftrag Then
                        myObjAuftrag = objAuftrag
                        myAuftragWurdeÜbernommen = True
                        Exit For
                    End If
                Next objAuftrag
                Me.Close()
            Else
                MessageBox.Show("Bitte markieren Sie einen vorhandenen Auftrag.", "Kein Auftrag markiert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Else
            ' Shown when a click arrives while GridComplete is False.
            MessageBox.Show("Bitte warten Sie bis die Aktualisierung abgeschlossen ist.", "Kein Auftrag markiert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        myAuftragWurdeÜbernommen = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads only once a fill has finished, which skips the change made in the constructor and
    ''' any change during a running fill.
    ''' </summary>
    Private Sub cb_Status_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Status.SelectedIndexChanged
        If GridComplete Then
            AktualisiereLokaleAufträge()
        End If
    End Sub
#End Region

End Class
