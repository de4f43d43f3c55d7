Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Positions-Sammler des Aufmasses: eine Auswahl von LV-Positionen (PosKey -> Text) zusammenstellen,
''' unter einem Namen je Projekt speichern (Grunddatenfeld "AS-" + Projektnummer), gespeicherte
''' Sammlungen laden oder löschen und die Auswahl in die Erfassung übernehmen (dPosKeysSammler,
''' bÜbernahmeDurchgeführt).
''' </summary>
Public Class frmAufmassPositionsSpeicher
    Inherits Form

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oAufmass As cls_Auftrag
    Private iHistory As Integer
    ''' <summary>
    ''' GrdNummer reads ProjNr from this, so InitAufmass must run before any collection is saved or
    ''' loaded.
    ''' </summary>
    Private oProjekt As cls_Projekt
    Private oPositionen As cls_Positionen
    ''' <summary>
    ''' lb_Vorlagen gets one item per entry in this order, so a list-box index is also the index
    ''' here. Loading and deleting rely on that.
    ''' </summary>
    Private lVorlagen As List(Of cls_ProjektAufmassSammlung)

    ''' <summary>
    ''' Set only by but_Übernahme_Click just before Close. Cancelling or closing otherwise leaves it
    ''' False.
    ''' </summary>
    Public bÜbernahmeDurchgeführt As Boolean = False
    ''' <summary>
    ''' Maps PosKey to "Position Kurztext" for the rows marked at takeover.
    ''' </summary>
    Public dPosKeysSammler As SortedDictionary(Of String, String) = Nothing

    Friend WithEvents lb_Vorlagen As ListBox
    Friend tb_Name As TextBox
    Friend Grid_Positionen As C1FlexGrid
    Friend WithEvents but_Laden As Button
    Friend WithEvents but_Speichern As Button
    Friend WithEvents but_Loeschen As Button
    Friend WithEvents but_Übernahme As Button
    Friend WithEvents but_Abbrechen As Button

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        objSettings = myObjSettings
        objConnector = myObjConnector
        Text = "Positions-Sammler"
        Size = New Size(900, 600)
        StartPosition = FormStartPosition.CenterParent
        lb_Vorlagen = New ListBox With {.Location = New Point(8, 8), .Size = New Size(250, 400)}
        but_Laden = New Button With {.Text = "Sammlung laden", .Location = New Point(8, 414), .Width = 250}
        but_Loeschen = New Button With {.Text = "Sammlung löschen", .Location = New Point(8, 446), .Width = 250}
        tb_Name = New TextBox With {.Location = New Point(270, 418), .Width = 300}
        but_Speichern = New Button With {.Text = "Markierte als Sammlung speichern", .Location = New Point(580, 414), .Width = 290}
        ' ListBox mode allows several marked rows. Markiere and Markierte work through
        ' Rows(r).Selected.
        Grid_Positionen = New C1FlexGrid With {.Location = New Point(270, 8), .Size = New Size(600, 400), .AllowEditing = False, .SelectionMode = SelectionModeEnum.ListBox}
        Dim sSpalten() As String = {"PosKey", "Position", "Kurztext", "Menge", "Einheit"}
        Grid_Positionen.Cols.Count = sSpalten.Length
        Grid_Positionen.Cols.Fixed = 0
        Grid_Positionen.Rows.Count = 1
        For i As Integer = 0 To sSpalten.Length - 1
            Grid_Positionen.Cols(i).Name = sSpalten(i)
            Grid_Positionen.SetData(0, i, sSpalten(i))
        Next
        ' Hidden, but it is still the key that Markiere and Markierte read.
        Grid_Positionen.Cols("PosKey").Visible = False
        but_Übernahme = New Button With {.Text = "Markierte übernehmen", .Location = New Point(580, 510), .Width = 160}
        but_Abbrechen = New Button With {.Text = "Abbrechen", .Location = New Point(750, 510), .Width = 120}
        Controls.AddRange(New Control() {lb_Vorlagen, but_Laden, but_Loeschen, tb_Name, but_Speichern, Grid_Positionen, but_Übernahme, but_Abbrechen})
        ' Esc triggers Abbrechen.
        CancelButton = but_Abbrechen
    End Sub

    ''' <summary>
    ''' Project-specific field key, e.g. ProjNr "P100" gives "AS-P100". It needs oProjekt set.
    ''' </summary>
    Private ReadOnly Property GrdNummer As String
        Get
            Return "AS-" & oProjekt.ProjNr
        End Get
    End Property

    ''' <summary>Zeigt die aufmessbaren Positionen und markiert die der aktuellen Sammlung.</summary>
    Public Sub InitAufmass(ByVal objAufmass As cls_Auftrag, ByVal iHistoryDaten As Integer, ByVal objProjekt As cls_Projekt,
                           ByVal objPositionen As cls_Positionen, ByVal dAktuell As SortedDictionary(Of String, String))
        oAufmass = objAufmass
        iHistory = iHistoryDaten
        oProjekt = objProjekt
        oPositionen = objPositionen

        Grid_Positionen.Redraw = False
        Grid_Positionen.Rows.Count = 1
        For Each p As cls_Position In oPositionen.oPositionen
            ' Rows are listed only for PosSaKZ "P" with an empty PosUNr; all other positions are
            ' skipped.
            If p.PosSaKZ <> "P" OrElse p.PosUNr <> "" Then Continue For
            Dim r As Integer = Grid_Positionen.Rows.Add().Index
            Grid_Positionen.SetData(r, "PosKey", p.PosKey)
            ' Titel "01" and PosNr "0010" show as "01.0010"; without a title only PosNr.
            Grid_Positionen.SetData(r, "Position", If(p.PosTitel <> "", p.PosTitel & ".", "") & p.PosNr)
            Grid_Positionen.SetData(r, "Kurztext", p.PosText1)
            Grid_Positionen.SetData(r, "Menge", p.PosMenge)
            Grid_Positionen.SetData(r, "Einheit", p.PosEinh)
        Next
        Grid_Positionen.AutoSizeCols()
        Grid_Positionen.Redraw = True
        ' Marking scans existing rows, so it must follow the fill.
        Markiere(dAktuell)

        Dim oGrd As cls_GrdFeld = clsFunctions.getGrdFeld(GrdNummer)
        lVorlagen = Nothing
        ' A missing or empty field leaves lVorlagen Nothing, as does a Nothing result from
        ' deserializing.
        If oGrd IsNot Nothing AndAlso oGrd.GrdInhalt <> "" Then lVorlagen = New clsSettingsManager().DeSerializeAufmassSpeicherVorlagen(oGrd.GrdInhalt)
        ' From here on lVorlagen is never Nothing, which the button handlers rely on.
        If lVorlagen Is Nothing Then lVorlagen = New List(Of cls_ProjektAufmassSammlung)
        AktualisiereVorlagen()
    End Sub

    ''' <summary>
    ''' Sets every row: selected exactly when its PosKey is in d. Earlier marks are cleared, and
    ''' Nothing clears all of them.
    ''' </summary>
    Private Sub Markiere(ByVal d As SortedDictionary(Of String, String))
        For r As Integer = 1 To Grid_Positionen.Rows.Count - 1
            Grid_Positionen.Rows(r).Selected = d IsNot Nothing AndAlso d.ContainsKey(CStr(Grid_Positionen.GetData(r, "PosKey")))
        Next
    End Sub

    ''' <summary>
    ''' Collects the marked rows, keyed and sorted by PosKey, with a value such as "01.0010
    ''' Mauerwerk".
    ''' </summary>
    Private Function Markierte() As SortedDictionary(Of String, String)
        Dim d As New SortedDictionary(Of String, String)
        For r As Integer = 1 To Grid_Positionen.Rows.Count - 1
            If Grid_Positionen.Rows(r).Selected Then d(CStr(Grid_Positionen.GetData(r, "PosKey"))) = CStr(Grid_Positionen.GetData(r, "Position")) & " " & CStr(Grid_Positionen.GetData(r, "Kurztext"))
        Next
        Return d
    End Function

    ''' <summary>
    ''' Rebuilds the list box in lVorlagen order, keeping indices aligned.
    ''' </summary>
    Private Sub AktualisiereVorlagen()
        lb_Vorlagen.Items.Clear()
        For Each v As cls_ProjektAufmassSammlung In lVorlagen
            lb_Vorlagen.Items.Add(v.Name)
        Next
    End Sub

    ''' <summary>
    ''' Writes the whole list each time. The handlers ignore the result.
    ''' </summary>
    Private Function SpeichereVorlagen() As Boolean
        Return clsFunctions.setGrdFeld(GrdNummer, New clsSettingsManager().SerializeAufmassSpeicherVorlagen(lVorlagen))
    End Function

    Private Sub but_Speichern_Click(sender As Object, e As EventArgs) Handles but_Speichern.Click
        Dim sName As String = tb_Name.Text.Trim
        Dim d As SortedDictionary(Of String, String) = Markierte()
        If sName = "" OrElse d.Count = 0 Then
            MessageBox.Show("Bitte markieren Sie Positionen und geben Sie einen Namen für die Sammlung ein.", "Sammlung speichern", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Eine Sammlung gleichen Namens wird ersetzt.
        lVorlagen.RemoveAll(Function(v) v.Name.ToUpper = sName.ToUpper)
        lVorlagen.Add(New cls_ProjektAufmassSammlung(sName, d))
        SpeichereVorlagen()
        AktualisiereVorlagen()
        ' Reselects the entry just saved.
        lb_Vorlagen.SelectedItem = sName
    End Sub

    ''' <summary>
    ''' A double-click also loads. Loading changes only the marks and the name box; nothing is
    ''' saved.
    ''' </summary>
    Private Sub but_Laden_Click(sender As Object, e As EventArgs) Handles but_Laden.Click, lb_Vorlagen.DoubleClick
        If lb_Vorlagen.SelectedIndex < 0 Then Exit Sub
        Dim v As cls_ProjektAufmassSammlung = lVorlagen(lb_Vorlagen.SelectedIndex)
        tb_Name.Text = v.Name
        ' Keys without a matching grid row are ignored.
        Markiere(v.getDic())
    End Sub

    Private Sub but_Loeschen_Click(sender As Object, e As EventArgs) Handles but_Loeschen.Click
        If lb_Vorlagen.SelectedIndex < 0 Then Exit Sub
        ' Removed and written back at once, with no confirmation.
        lVorlagen.RemoveAt(lb_Vorlagen.SelectedIndex)
        SpeichereVorlagen()
        AktualisiereVorlagen()
    End Sub

    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click
        ' Assigned before the check, so an empty dictionary stays in the field even when nothing
        ' is taken over.
        dPosKeysSammler = Markierte()
        If dPosKeysSammler.Count = 0 Then
            MessageBox.Show("Es sind keine Positionen markiert.", "Keine Auswahl", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        bÜbernahmeDurchgeführt = True
        Close()
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Close()
    End Sub

End Class
