Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

''' <summary>
''' Geplante Lieferungen eines Projekts (online): die Lieferavise der Bestellungen zum Projekt, wie sie
''' der Webservice (GetBestellLieferavisProjekt) liefert, eine Zeile je bestellter Artikelposition.
''' </summary>
Friend Class ctrlProjektLieferuebersicht
    Inherits UserControl

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oProjekt As cls_Projekt = Nothing

    Friend WithEvents grid_Lieferungen As C1FlexGrid
    Friend WithEvents but_Aktualisieren As Button
    Friend lbl_Status As Label

    Private Shared ReadOnly Spalten As String() = {"LieferTermin", "BestellNr", "Bezeichnung", "LieferArt", "LieferAdr", "ArtNr", "ArtText", "Menge", "Einheit", "Position", "Status", "Hinweis"}

    Public Sub New()
        grid_Lieferungen = New C1FlexGrid With {.Dock = DockStyle.Fill, .AllowEditing = False, .SelectionMode = SelectionModeEnum.Row}
        grid_Lieferungen.Cols.Count = Spalten.Length
        grid_Lieferungen.Cols.Fixed = 0
        grid_Lieferungen.Rows.Count = 1
        For i As Integer = 0 To Spalten.Length - 1
            grid_Lieferungen.Cols(i).Name = Spalten(i)
            grid_Lieferungen.SetData(0, i, Spalten(i))
        Next
        ' The top panel is added after the Fill grid so it docks first; inside it the button is
        ' added after the label for the same reason, leaving the label the width right of the
        ' button.
        Dim pnl As New Panel With {.Dock = DockStyle.Top, .Height = 34}
        but_Aktualisieren = New Button With {.Text = "Online aktualisieren", .Width = 170, .Dock = DockStyle.Left}
        lbl_Status = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
        pnl.Controls.Add(lbl_Status)
        pnl.Controls.Add(but_Aktualisieren)
        Controls.Add(grid_Lieferungen)
        Controls.Add(pnl)
    End Sub

    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub

    ''' <summary>
    ''' objConnector and oProjekt must be set before AktualisiereAnzeige; a missing connector fails
    ''' at testZugriff outside the Try, while a missing project fails inside it and ends as a status
    ''' message.
    ''' </summary>
    Public Sub InitProjekt(ByVal objProjekt As cls_Projekt)
        oProjekt = objProjekt
    End Sub

    Public Sub DisposeItems()
        grid_Lieferungen.Rows.Count = 1
        oProjekt = Nothing
    End Sub

    Private Sub but_Aktualisieren_Click(sender As Object, e As EventArgs) Handles but_Aktualisieren.Click
        ' The returned row count or -1 is discarded here; the status line carries the result.
        AktualisiereAnzeige()
    End Sub

    ''' <summary>
    ''' Ruft die Lieferavise online ab und füllt die Tabelle. Gibt die Zahl der Zeilen zurück, -1 bei
    ''' einem Fehler (die Meldung steht dann in der Statuszeile).
    ''' </summary>
    Friend Function AktualisiereAnzeige() As Integer
        Dim sCheckMsg As String = ""
        ' The access test runs first; on failure the grid keeps its previous rows and only the
        ' status text changes, as on every -1 path.
        If Not objConnector.testZugriff(sCheckMsg) Then
            lbl_Status.Text = "Kein Webservice-Zugriff: " & sCheckMsg
            Return -1
        End If
        ' The status object starts with state True and is handed to the service, whose Message is
        ' shown when the call returns False.
        Dim objStatus As New de.velvoro.mob.MobStateInfo With {.state = True}
        Dim aLieferavise() As de.velvoro.mob.MobLieferavis = Nothing
        ' The Finally block restores the default cursor on every path, including the Returns
        ' inside the Try.
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The avis array is filled through aLieferavise; the grid is cleared only after the
            ' call has succeeded.
            If Not objConnector.objService.GetBestellLieferavisProjekt(objConnector.objAuth, objStatus, oProjekt.ProjNr, "", "", aLieferavise) Then
                lbl_Status.Text = "Abruf nicht möglich: " & objStatus.Message
                Return -1
            End If
        Catch ex As Exception
            lbl_Status.Text = "Fehler beim Abruf der Lieferungen: " & ex.Message
            Return -1
        Finally
            Me.Cursor = Cursors.Default
        End Try

        grid_Lieferungen.Redraw = False
        grid_Lieferungen.Rows.Count = 1
        ' A Nothing array leaves just the header, so the method returns 0 and the status reports 0
        ' Lieferpositionen.
        If aLieferavise IsNot Nothing Then
            For Each a As de.velvoro.mob.MobLieferavis In aLieferavise
                Dim r As Integer = grid_Lieferungen.Rows.Add().Index
                ' A LieferTermin equal to Nothing, the type's default value, leaves the date cell
                ' empty.
                If a.LieferTermin <> Nothing Then grid_Lieferungen.SetData(r, "LieferTermin", a.LieferTermin.ToString("dd.MM.yyyy"))
                grid_Lieferungen.SetData(r, "BestellNr", a.BestellNr)
                grid_Lieferungen.SetData(r, "Bezeichnung", a.Bezeichnung)
                grid_Lieferungen.SetData(r, "LieferArt", a.LieferArt)
                grid_Lieferungen.SetData(r, "LieferAdr", a.LieferAdr)
                grid_Lieferungen.SetData(r, "ArtNr", a.ArtNr)
                grid_Lieferungen.SetData(r, "ArtText", a.ArtText1)
                grid_Lieferungen.SetData(r, "Menge", a.BestMenge)
                grid_Lieferungen.SetData(r, "Einheit", a.Einheit)
                ' PosTitel "02" and PosNr "0030" give "02.0030"; with an empty PosTitel only the
                ' number shows.
                grid_Lieferungen.SetData(r, "Position", If(a.PosTitel <> "", a.PosTitel & ".", "") & a.PosNr)
                grid_Lieferungen.SetData(r, "Status", a.Status)
                grid_Lieferungen.SetData(r, "Hinweis", a.LieferHinweis)
            Next
        End If
        grid_Lieferungen.AutoSizeCols()
        grid_Lieferungen.Redraw = True
        ' Rows.Count includes the header row, hence the minus one; the time is the moment of this
        ' refresh.
        lbl_Status.Text = (grid_Lieferungen.Rows.Count - 1).ToString & " Lieferpositionen, Stand " & Now.ToString("dd.MM.yyyy HH:mm")
        Return grid_Lieferungen.Rows.Count - 1
    End Function

End Class
