Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

''' <summary>
''' Gerätesuche der GUMV (aus frmGumv): sucht online über alle Geräte (GetGumvGeräteBySuche, freie
''' Suche, exakte Gerätenummer, nur lagernde), zeigt die Treffer der Gruppen, auf die der Benutzer ein
''' Recht hat, und öffnet ein Gerät in frmGumvGerät (Übergabe / Übernahme).
''' bAktionErfolgreichDurchgeführt meldet frmGumv, dass eine Aktion gesendet wurde.
''' </summary>
Public Class frmGumvSuche
    Inherits bnMOBForm.bnMOBForm

    Private objSettings As clsSettings
    Private objConnector As clsConnector

    ''' <summary>
    ''' Groups keyed by group number. The search results are filtered against them, and the matching
    ''' group is handed to frmGumvGerät.
    ''' </summary>
    Private _lGruppenAlle As SortedDictionary(Of Integer, cls_GumvGeraetegruppen) = Nothing
    Private iAufrufArt As Integer = 0
    Private sAufrufVorgang As String = ""
    Private _lUserMemberIn As List(Of Integer) = Nothing

    ''' <summary>Treffer der letzten Suche, nach Gerätenummer.</summary>
    Private _lTreffer As New Dictionary(Of String, cls_GumvStammdaten)

    ''' <summary>
    ''' Set only when frmGumvGerät reports a sent action. The caller reads it after this form
    ''' closes.
    ''' </summary>
    Friend bAktionErfolgreichDurchgeführt As Boolean = False

    Friend WithEvents tb_Suche As TextBox
    Friend WithEvents tb_Nummer As TextBox
    Friend WithEvents cb_NurLagernd As CheckBox
    Friend WithEvents but_Suchen As Button
    Friend WithEvents Grid_Treffer As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Details As Button
    Friend WithEvents but_Schliessen As Button
    Friend WithEvents lbl_Treffer As Label

    ''' <summary>
    ''' setValues must be called before a search. Without groups, zeigeTreffer skips every device
    ''' and shows 0 hits.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        InitializeComponent()
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub

    Private Sub InitializeComponent()
        Dim lbl_Suche As New Label With {.Text = "Suchbegriff", .Location = New Point(10, 12), .AutoSize = True}
        tb_Suche = New TextBox With {.Location = New Point(120, 9), .Width = 250}
        Dim lbl_Nummer As New Label With {.Text = "Gerätenummer", .Location = New Point(10, 42), .AutoSize = True}
        tb_Nummer = New TextBox With {.Location = New Point(120, 39), .Width = 150}
        cb_NurLagernd = New CheckBox With {.Text = "nur lagernde Geräte", .Location = New Point(290, 40), .AutoSize = True}
        but_Suchen = New Button With {.Text = "Suchen", .Location = New Point(390, 8), .Size = New Size(100, 30)}
        lbl_Treffer = New Label With {.Location = New Point(10, 70), .AutoSize = True}

        Grid_Treffer = New C1.Win.C1FlexGrid.C1FlexGrid
        Grid_Treffer.Location = New Point(10, 90)
        Grid_Treffer.Size = New Size(660, 300)
        Grid_Treffer.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Grid_Treffer.AllowEditing = False
        Grid_Treffer.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Grid_Treffer.Rows.Count = 1
        Grid_Treffer.Rows.Fixed = 1
        Grid_Treffer.Cols.Count = 6
        Grid_Treffer.Cols.Fixed = 0
        Dim sCols() As String = {"Geraetenummer", "Bezeichnung", "Typ", "Seriennummer", "Status", "Lagerort"}
        Dim sCaptions() As String = {"Gerätenummer", "Bezeichnung", "Gruppe", "Seriennummer", "Status", "Lagerort / Vorgang"}
        For i As Integer = 0 To sCols.Length - 1
            Grid_Treffer.Cols(i).Name = sCols(i)
            Grid_Treffer.Cols(i).Caption = sCaptions(i)
        Next

        but_Details = New Button With {.Text = "Gerät öffnen", .Location = New Point(10, 400), .Size = New Size(120, 34), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        but_Schliessen = New Button With {.Text = "Schliessen", .Location = New Point(550, 400), .Size = New Size(120, 34), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

        Controls.AddRange(New Control() {lbl_Suche, tb_Suche, lbl_Nummer, tb_Nummer, cb_NurLagernd, but_Suchen, lbl_Treffer, Grid_Treffer, but_Details, but_Schliessen})
        AcceptButton = but_Suchen
        ClientSize = New Size(680, 445)
        StartPosition = FormStartPosition.CenterParent
        Text = "Gerätesuche"
        Name = "frmGumvSuche"
    End Sub

    ''' <summary>
    ''' Groups with their effective right (RechtEffektiv, from the member ids in frmGumv), the call
    ''' mode and Vorgang handed on to frmGumvGerät.
    ''' </summary>
    Public Sub setValues(ByVal lGruppenAlle As SortedDictionary(Of Integer, cls_GumvGeraetegruppen), ByVal iAufrufArtÜbergabe As Integer, ByVal sAufrufVorgangÜbergabe As String, ByVal lUserMemberIn As List(Of Integer))
        _lGruppenAlle = lGruppenAlle
        iAufrufArt = iAufrufArtÜbergabe
        sAufrufVorgang = sAufrufVorgangÜbergabe
        _lUserMemberIn = lUserMemberIn
    End Sub

    Private Sub but_Suchen_Click(sender As Object, e As EventArgs) Handles but_Suchen.Click
        ' Both fields are trimmed, and either one alone is enough to start a search.
        If tb_Suche.Text.Trim = "" And tb_Nummer.Text.Trim = "" Then
            MessageBox.Show("Bitte einen Suchbegriff oder eine Gerätenummer eingeben.", "Suche", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The state starts as True, and the service can set it to False and put its reason in
        ' Message.
        Dim myState As New MobStateInfo : myState.state = True
        Dim myGeräte As cls_GumvStammdaten() = Nothing
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The trimmed search text, the device number and the stock-only flag are passed with
            ' the fixed remaining arguments.
            myGeräte = objConnector.objService.GetGumvGeräteBySuche(objConnector.objAuth, myState, 99, tb_Suche.Text.Trim, tb_Nummer.Text.Trim, cb_NurLagernd.Checked, "", "")
        Catch ex As Exception
            ' The cursor is reset before the message. The grid keeps the hits of the previous
            ' search.
            Me.Cursor = Cursors.Arrow
            MessageBox.Show("Fehler beim Online-Zugriff auf die Gerätedaten: " & ex.Message, "Fehler Online-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        Me.Cursor = Cursors.Arrow
        ' A call that returns but reports failure is shown with the service message and leaves the
        ' old hits in place.
        If Not myState.state Then
            MessageBox.Show("Die Suche war nicht erfolgreich." & vbCrLf & vbCrLf & "Systemmeldung: " & myState.Message, "Suche", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        zeigeTreffer(myGeräte)
    End Sub

    ''' <summary>
    ''' Only devices of known groups the user has a right on (RechtEffektiv not 0) are listed, as in
    ''' frmGumv.
    ''' </summary>
    Private Sub zeigeTreffer(ByVal myGeräte As cls_GumvStammdaten())
        ' The dictionary and the grid are cleared together, so every grid row has a dictionary
        ' entry for its device number.
        _lTreffer.Clear()
        Grid_Treffer.Rows.Count = 1
        ' iRow starts below the header and advances only when a row is added, so it always equals
        ' the index of the row just added.
        Dim iRow As Integer = 1
        If myGeräte IsNot Nothing Then
            For Each myGerät As cls_GumvStammdaten In myGeräte
                ' Devices with no groups loaded, or with an unknown group, are not listed.
                If _lGruppenAlle Is Nothing OrElse Not _lGruppenAlle.ContainsKey(myGerät.Geraetegruppe) Then Continue For
                If _lGruppenAlle(myGerät.Geraetegruppe).RechtEffektiv = 0 Then Continue For
                ' For a device number returned twice, only the first device is kept.
                If _lTreffer.ContainsKey(myGerät.Geraetenummer) Then Continue For
                _lTreffer.Add(myGerät.Geraetenummer, myGerät)

                Grid_Treffer.Rows.Add()
                Grid_Treffer.SetData(iRow, "Geraetenummer", myGerät.Geraetenummer)
                Grid_Treffer.SetData(iRow, "Bezeichnung", myGerät.Geraetename & If(myGerät.Kurztext2 <> "", " " & myGerät.Kurztext2, ""))
                Grid_Treffer.SetData(iRow, "Typ", _lGruppenAlle(myGerät.Geraetegruppe).Geraetegruppe)
                Grid_Treffer.SetData(iRow, "Seriennummer", myGerät.Seriennummer)
                ' In repair takes precedence over issued and leaves Lagerort empty. AusgOrt 1
                ' means issued, and any other value is shown as lagernd.
                If myGerät.inReparatur Then
                    Grid_Treffer.SetData(iRow, "Status", "in Reparatur")
                ElseIf myGerät.AusgOrt = 1 Then
                    Grid_Treffer.SetData(iRow, "Status", "ausgegeben an " & myGerät.AusgMitarbeiter)
                    Grid_Treffer.SetData(iRow, "Lagerort", myGerät.AusgLagerort)
                Else
                    Grid_Treffer.SetData(iRow, "Status", "lagernd")
                    Grid_Treffer.SetData(iRow, "Lagerort", myGerät.Lagerort)
                End If
                iRow += 1
            Next
        End If
        Grid_Treffer.AutoSizeCols()
        ' The count equals the number of data rows, because each entry added a row.
        lbl_Treffer.Text = _lTreffer.Count.ToString & " Geräte gefunden"
    End Sub

    Private Sub but_Details_Click(sender As Object, e As EventArgs) Handles but_Details.Click
        ' RowSel below 1 means the header or no row is selected.
        If Grid_Treffer.RowSel < 1 Then Exit Sub
        Dim sGeräteNummer As String = Grid_Treffer.GetData(Grid_Treffer.RowSel, "Geraetenummer").ToString
        Dim myGerät As cls_GumvStammdaten = _lTreffer(sGeräteNummer)
        ' Using disposes the detail form once its dialog returns.
        Using myForm As New frmGumvGerät(objSettings, objConnector)
            myForm.setValues(myGerät, _lGruppenAlle(myGerät.Geraetegruppe), iAufrufArt, sAufrufVorgang)
            myForm.ShowDialog(Me)
            ' After a successful action the search closes too. Otherwise it stays open for further
            ' lookups.
            If myForm.bAktionErfolgreichDurchgeführt Then
                bAktionErfolgreichDurchgeführt = True
                Me.Close()
            End If
        End Using
    End Sub

    Private Sub Grid_Treffer_DoubleClick(sender As Object, e As EventArgs) Handles Grid_Treffer.DoubleClick
        ' The button handler ignores its arguments, so a double-click opens the selected device
        ' the same way.
        but_Details_Click(Nothing, Nothing)
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub
End Class
