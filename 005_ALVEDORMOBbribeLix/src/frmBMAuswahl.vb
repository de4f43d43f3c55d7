' Shows a pick list of Bedarfsmeldungen in a grid and lets the user take one back to the caller.
' The constructor stores the injected objects and the ID to preselect, Load fills the grid through
' AktualisiereLokaleAufträge, and changing the status combo refills it. The GridComplete flag is
' shared between the fill routine and the handlers, so nothing acts on a half-built grid. After
' the form closes, the caller reads myObjBedarfsMeldung and myBedarfsMeldungWurdeÜbernommen;
' FormClosing saves the window state that the constructor restored.
Imports ALVEDOR.MOB.melriTix

Public Class frmBMAuswahl

#Region "Klassenvariablen und Deklarationen"
    Dim objSettings As clsSettings
    Dim objConnector As clsConnector
    ''' <summary>
    ''' Holds the list currently shown in the grid, so a selected grid row can be mapped back to its
    ''' object by ID.
    ''' </summary>
    Dim objListBM As List(Of cls_BedarfsMeldung)
    Public myObjBedarfsMeldung As cls_BedarfsMeldung
    Public myBedarfsMeldungWurdeÜbernommen As Boolean = False
    Dim GridComplete As Boolean = False
    ''' <summary>
    ''' A value of -1 means that no row is preselected, unless some entry actually has the ID -1.
    ''' </summary>
    Dim iIDBMMarkierung As Integer = -1
#End Region
#Region "Init Form, Grid Aufbau"

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal iIDMarkierung As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        objSettings = myObjSettings
        objConnector = myObjConnector
        iIDBMMarkierung = iIDMarkierung
        ' GridComplete is still False here, so if this fires SelectedIndexChanged, no load starts
        ' before the form exists; Load does the first fill.
        Me.cb_Status.SelectedIndex = 0 'Default nur offene
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmBMAuswahl", False)
    End Sub

    Public Sub AktualisiereLokaleAufträge()

        'Lokale Aufträge holen
        Me.GridComplete = False
        ' Any combo index other than 0 or 1 leaves objListBM unchanged, so the previous list is
        ' shown again.
        Select Case Me.cb_Status.SelectedIndex
            Case 0 'Nur Offene
                Me.objListBM = clsFunctions.getBedarfsMeldungen(1, " < 500")
            Case 1 'PDA ready
                Me.objListBM = clsFunctions.getBedarfsMeldungen(1, " = 500")
        End Select


        Me.Grid_LokalBM.Redraw = False

        'Grid leeren
        For cnt As Integer = Me.Grid_LokalBM.Rows.Count - 1 To 1 Step -1
            Me.Grid_LokalBM.Rows.Remove(cnt)
        Next

        Dim iIndexRowsel As Integer = -1
        ' Starts at 1 because the first data row that Add appends sits right below the header, so
        ' idx always equals the row just added.
        Dim idx As Integer = 1

        'Grid füllen
        For Each myBedarfsMeldung As cls_BedarfsMeldung In Me.objListBM
            Dim row As C1.Win.C1FlexGrid.Row = Me.Grid_LokalBM.Rows.Add
            ' The extra height fits the two-line ZuVorgang text, which is built with vbNewLine.
            row.Height = CInt(2.1 * Me.Grid_LokalBM.Rows.DefaultSize)
            ' Any other status gets no icon in column 0.
            Select Case myBedarfsMeldung.MOBStatus
                Case MOBStatusBM.Neu
                    Me.Grid_LokalBM.SetCellImage(idx, 0, My.Resources.box)
                Case MOBStatusBM.Kommissioniert
                    Me.Grid_LokalBM.SetCellImage(idx, 0, My.Resources.box_closed)
            End Select

            Me.Grid_LokalBM.SetData(idx, "ID", myBedarfsMeldung.ID, False)
            If myBedarfsMeldung.ID = Me.iIDBMMarkierung Then
                iIndexRowsel = idx
            End If
            Me.Grid_LokalBM.SetData(idx, "Nummer", myBedarfsMeldung.Nummer, False)
            Me.Grid_LokalBM.SetData(idx, "Text", myBedarfsMeldung.Text, False)
            ' Any other Vorgangsart leaves the ZuVorgang cell empty.
            Select Case myBedarfsMeldung.VorgangsArt
                Case MOBVorgangsart.Regie
                    Me.Grid_LokalBM.SetData(idx, "ZuVorgang", "Regie" & vbNewLine & myBedarfsMeldung.VorgangsNr, False)
                Case MOBVorgangsart.Projekt
                    Me.Grid_LokalBM.SetData(idx, "ZuVorgang", "Projekt" & vbNewLine & myBedarfsMeldung.VorgangsNr, False)
                Case MOBVorgangsart.Wartung
                    Me.Grid_LokalBM.SetData(idx, "ZuVorgang", "Wartung" & vbNewLine & myBedarfsMeldung.VorgangsNr, False)
                Case MOBVorgangsart.Lager
                    Me.Grid_LokalBM.SetData(idx, "ZuVorgang", "Lager" & vbNewLine & myBedarfsMeldung.VorgangsNr, False)
                Case MOBVorgangsart.Sonstiges
                    Me.Grid_LokalBM.SetData(idx, "ZuVorgang", "Sonstiges" & vbNewLine & myBedarfsMeldung.VorgangsNr, False)
            End Select
            ' Dates up to 1.1.1900 count as unset and show as an empty cell instead of a
            ' placeholder date.
            If myBedarfsMeldung.Bedarfszeitpunkt <= New Date(1900, 1, 1) Then
                Me.Grid_LokalBM.SetData(idx, "Bedarfszeitpunkt", Nothing, False)
            Else
                Me.Grid_LokalBM.SetData(idx, "Bedarfszeitpunkt", myBedarfsMeldung.Bedarfszeitpunkt, False)
            End If
            Me.Grid_LokalBM.SetData(idx, "Direktlieferung", myBedarfsMeldung.Direktlieferung, False)
            Me.Grid_LokalBM.SetData(idx, "Status", myBedarfsMeldung.Status, False)
            Me.Grid_LokalBM.SetData(idx, "Sachbearbeiter", myBedarfsMeldung.Sachbearbeiter, False)
            Me.Grid_LokalBM.SetData(idx, "ErstelltVon", myBedarfsMeldung.ErstelltVon, False)
            Me.Grid_LokalBM.SetData(idx, "ErstelltAm", myBedarfsMeldung.ErstelltAm, False)
            Me.Grid_LokalBM.SetData(idx, "GeändertVon", myBedarfsMeldung.GeändertVon, False)
            Me.Grid_LokalBM.SetData(idx, "GeändertAm", myBedarfsMeldung.GeändertAm, False)
            Me.Grid_LokalBM.SetData(idx, "Hinweis", myBedarfsMeldung.Hinweis, False)
            idx += 1
        Next
        Me.Grid_LokalBM.Redraw = True
        Me.GridComplete = True
        ' The row is found only if the marked ID occurs in the list, and 0 is the header, so only
        ' real data rows are selected. If selecting fails, the header row is selected instead.
        If iIndexRowsel > 0 Then
            Try
                Me.Grid_LokalBM.Select(iIndexRowsel, 1)
            Catch
                Me.Grid_LokalBM.Select(0, 1)
            End Try

        End If
    End Sub

    Private Sub frmAuftragsuebersicht_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        AktualisiereLokaleAufträge()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmAuftragsuebersicht_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmBMAuswahl", False)
    End Sub

#End Region


#Region "Grid Events"
    Private Sub Grid_LokalBM_DoubleClick(sender As Object, e As EventArgs) Handles Grid_LokalBM.DoubleClick

        ' Passes Nothing because the Übernahme handler reads neither sender nor e.
        but_Übernahme_Click(Nothing, Nothing)

    End Sub


#End Region

#Region "Buttons"
    Private Sub but_Übernahme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Übernahme.Click
        If Me.GridComplete Then
            If Me.Grid_LokalBM.RowSel > 0 Then
                Dim iID As Integer
                ' Reads the ID from the grid cell instead of using the row position, so the
                ' mapping stays correct if the grid order differs from objListBM.
                iID = Integer.Parse(Me.Grid_LokalBM.GetData(Me.Grid_LokalBM.RowSel, "ID").ToString)
                'objAuftrag suchen
                For Each myBedarfsMeldung As cls_BedarfsMeldung In Me.objListBM
                    If myBedarfsMeldung.ID = iID Then
                        Me.myObjBedarfsMeldung = myBedarfsMeldung
                        Me.myBedarfsMeldungWurdeÜbernommen = True
                        Exit For
                    End If
                Next
                ' The form closes even if no ID matched; then the result field and the flag keep
                ' their earlier values.
                Me.Close()
            Else
                MessageBox.Show("Bitte markieren Sie eine vorhandene Bedarfsmeldung.", "Keine Bedarfsmeldung markiert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Else
            MessageBox.Show("Bitte warten Sie bis die Aktualisierung abgeschlossen ist.", "Keine Bedarfsmeldung markiert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        ' Resets the flag explicitly, so the caller sees a cancel even if an earlier pick had set
        ' it.
        Me.myBedarfsMeldungWurdeÜbernommen = False
        Me.Close()
    End Sub


#End Region

    Private Sub cb_Status_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Status.SelectedIndexChanged
        ' Ignores changes made while a fill is still running, including the one from the
        ' constructor.
        If Me.GridComplete Then
            Me.AktualisiereLokaleAufträge()
        End If
    End Sub
End Class
