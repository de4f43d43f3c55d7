' Lets the user book the gap between a position's quantity and the sum of its stock bookings,
' either onto one existing booking or as a new booking. On load, AktualisierePosInfo computes that
' gap into dDifferenz and labels the choices, then AktualisiereGrid lists the bookings with one OK
' checkbox preselected. The accept handler reads dDifferenz and the grid's OK column, then writes
' through the update or insert helpers with the order's MontageauftragsART and iHistoryDaten, and
' sets bUebernahme before closing; cancel sets bAbbruch instead. GridComplete keeps the BeforeEdit
' handler quiet while the grid is being filled or reset.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports C1.Win.C1FlexGrid

Public Class frmPosLagerMengenänderungGemischt
    'Variables
    Friend objSettings As bnMOBBasis.clsSettings
    Friend objConnector As bnMOBBasis.clsConnector

    Friend myAuftragID As Integer = -1
    Friend myObjAuftrag As bnMOBBasis.cls_Auftrag
    Friend myObjPosition As bnMOBBasis.cls_Position
    ''' <summary>
    ''' Passed unchanged to every booking read, update and insert call in this form.
    ''' </summary>
    Friend iHistoryDaten As Integer = 0

    ''' <summary>
    ''' False while the grid is filled or its OK column is reset, so BeforeEdit ignores those
    ''' changes.
    ''' </summary>
    Private GridComplete As Boolean = True

    ''' <summary>
    ''' bAbbruch is set only by the cancel button and bUebernahme only by the accept button; neither
    ''' is read inside this form.
    ''' </summary>
    Friend bAbbruch As Boolean = False
    Friend bUebernahme As Boolean = False
    ''' <summary>
    ''' Position quantity minus the sum of its bookings, set in AktualisierePosInfo and booked in
    ''' but_Übernehmen_Click; it stays 0 if no bookings are returned.
    ''' </summary>
    Friend dDifferenz As Double = 0.0

    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, ByVal iMyAuftragID As Integer, ByVal oMyMontageauftrag As bnMOBBasis.cls_Auftrag, ByVal oMyPosition As bnMOBBasis.cls_Position, ByVal iHistoryDaten As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector

        myAuftragID = iMyAuftragID
        myObjAuftrag = oMyMontageauftrag
        myObjPosition = oMyPosition
        Me.iHistoryDaten = iHistoryDaten

    End Sub

    Private Sub frmPosLagerinfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Order matters: AktualisierePosInfo sets dDifferenz and the radio captions before the
        ' grid is built.
        Me.AktualisierePosInfo()
        Me.AktualisiereGrid()
    End Sub

    Private Sub frmPosLagerinfo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Const PROCNAME As String = "frmPosLagerinfo_FormClosing"
    End Sub

    Private Sub but_Übernehmen_Click(sender As Object, e As EventArgs) Handles but_Übernehmen.Click
        Const PROCNAME As String = "but_Übernehmen_Click"

        ' With no position nothing happens and the form stays open.
        If Not myObjPosition Is Nothing Then
            ' Positions with PosKoArt 19 skip all booking but are still accepted and closed below.
            If myObjPosition.PosKoArt <> 19 Then
                If Me.rb_00_Bestehende.Checked Then
                    Dim blnSelected As Boolean = False

                    ' eine als Übernahme markierte Zeile verarbeiten...
                    For iCount As Integer = 1 To Me.Grid_PosLager.Rows.Count - 1
                        If Not Me.Grid_PosLager.GetData(iCount, "OK") Is Nothing Then
                            If Boolean.Parse(Me.Grid_PosLager.GetData(iCount, "OK").ToString()) Then
                                blnSelected = True
                                ' Update-Objekt vorbereiten und updaten...
                                Dim myLagerinfos As List(Of bnMOBBasis.cls_PositionLager) = getAuftragPositionLagerinfos(myObjPosition.PosKey, myObjAuftrag.MontageauftragsART, iHistoryDaten)
                                If Not myLagerinfos Is Nothing Then
                                    For Each myLagerinfo As bnMOBBasis.cls_PositionLager In myLagerinfos
                                        If myLagerinfo.ID = Integer.Parse(Me.Grid_PosLager.GetData(iCount, "ID")) Then
                                            ' E.g. a booking of 6 with dDifferenz -2 becomes 4,
                                            ' and its remark gets a new line starting with "-2"
                                            ' and the unit.
                                            myLagerinfo.BuchungsMenge = myLagerinfo.BuchungsMenge + dDifferenz
                                            If myLagerinfo.Bemerkung <> "" Then myLagerinfo.Bemerkung &= vbNewLine
                                            myLagerinfo.Bemerkung &= dDifferenz.ToString() & " " & myObjPosition.PosEinh & " Korrekturbuchung aufgrund Mengenänderung auf best. Buchung"
                                            ' The remark is cut to its first 250 characters, so
                                            ' with a long existing remark the new text can be
                                            ' lost.
                                            If myLagerinfo.Bemerkung.Length > 250 Then myLagerinfo.Bemerkung = myLagerinfo.Bemerkung.Substring(0, 250)
                                            ' update
                                            updateAuftragPositionLagerinfo(myLagerinfo, myObjAuftrag.MontageauftragsART, iHistoryDaten)

                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next

                    ' Returns without closing, so the user can mark a row and accept again.
                    If Not blnSelected Then
                        MessageBox.Show("Um eine bestehende Buchung abzuändern, müssen Sie diese markieren !", "Keine Zeile markiert", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Else
                    ' gleich newLagerinfo kreieren und mit abgefragten Daten ausfüllen...
                    Dim myNewLagerinfo As New bnMOBBasis.cls_PositionLager

                    myNewLagerinfo.fk_PosKey = myObjPosition.PosKey
                    myNewLagerinfo.PosProj = myObjPosition.PosProj
                    myNewLagerinfo.BuchungsMenge = dDifferenz
                    myNewLagerinfo.Bemerkung = myNewLagerinfo.BuchungsMenge.ToString() & " " & myObjPosition.PosEinh & " Korrekturbuchung aufgrund Mengenänderung auf "
                    If Me.rb_10_Baustellenlager.Checked Then
                        myNewLagerinfo.BuchungsArt = 10
                        myNewLagerinfo.Bemerkung &= "Bst.Lager"
                    ElseIf Me.rb_30_KFZ.Checked Then
                        myNewLagerinfo.BuchungsArt = 30
                        myNewLagerinfo.Bemerkung &= "KFZ"
                    ElseIf Me.rb_40_Hauptlager.Checked Then
                        myNewLagerinfo.BuchungsArt = 40
                        myNewLagerinfo.Bemerkung &= "Hauptlager"
                    End If
                    ' New bookings start as not yet transferred.
                    myNewLagerinfo.BstLagerBuchungUebertragen = 0

                    ' insert
                    insertAuftragPositionLagerinfo(myNewLagerinfo, myObjAuftrag.MontageauftragsART, iHistoryDaten)
                End If
            End If

            ' Reached for PosKoArt 19 and after either booking path.
            Me.bUebernahme = True
            Me.Close()
        End If
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Const PROCNAME As String = "but_Abbrechen_Click"

        bAbbruch = True
        Me.Close()
    End Sub

    Private Sub Grid_PosLager_BeforeEdit(sender As Object, e As RowColEventArgs) Handles Grid_PosLager.BeforeEdit
        Const PROCNAME As String = "Grid_PosLager_BeforeEdit"

        ' Clicking into a row whose OK box is unchecked first clears every OK box, so at most one
        ' row stays marked after the edit; editing an already marked row leaves the others alone.
        If Me.GridComplete Then
            Dim iOKColIndex As Integer = Me.Grid_PosLager.Cols("OK").Index

            If Not Boolean.Parse(Me.Grid_PosLager.GetData(e.Row, "OK").ToString()) Then
                ' Guard stays false while the OK column is cleared, so this handler does not react
                ' to its own changes.
                Me.GridComplete = False

                For iCount As Integer = 1 To Me.Grid_PosLager.Rows.Count - 1
                    Me.Grid_PosLager.SetData(iCount, "OK", False, False)
                Next

                Me.GridComplete = True
            End If
        End If
    End Sub

    Private Sub Grid_PosLager_AfterEdit(sender As Object, e As RowColEventArgs) Handles Grid_PosLager.AfterEdit
        Const PROCNAME As String = "Grid_PosLager_AfterEdit"

    End Sub

    Private Sub AktualisierePosInfo()
        Const PROCNAME As String = "AktualisierePosInfo"

        ' The labels and dDifferenz stay unchanged when there is no position or no bookings are
        ' returned.
        If Not myObjPosition Is Nothing Then
            Me.lbl_PosNr.Text = myObjPosition.PosNr
            Me.lbl_PosMenge.Text = myObjPosition.PosMenge.ToString() & " " & myObjPosition.PosEinh
            Me.lbl_PosKText1.Text = myObjPosition.PosText1
            Me.lbl_PosKText2.Text = myObjPosition.PosText2
            Dim myLagerinfos As List(Of bnMOBBasis.cls_PositionLager) = Nothing
            If Not myObjPosition Is Nothing Then myLagerinfos = getAuftragPositionLagerinfos(myObjPosition.PosKey, myObjAuftrag.MontageauftragsART, iHistoryDaten)
            If Not myLagerinfos Is Nothing Then
                Dim dGesamtMenge As Decimal = 0
                For Each myLagerinfo As bnMOBBasis.cls_PositionLager In myLagerinfos
                    dGesamtMenge += myLagerinfo.BuchungsMenge
                Next
                Me.lbl_PosLagerMengeAktuell.Text = dGesamtMenge.ToString() & " " & myObjPosition.PosEinh
                ' E.g. PosMenge 10 with bookings 6 and 2 gives 10 - 8 = 2, which selects the
                ' additional-demand captions below; a value of -2 would select the return
                ' captions.
                dDifferenz = myObjPosition.PosMenge - dGesamtMenge
                Me.lbl_PosDifferenzAktuell.Text = dDifferenz.ToString() & " " & myObjPosition.PosEinh
                ' The text box only shows the gap; the accept handler books dDifferenz itself.
                Me.tb_Menge.Text = dDifferenz.ToString()

                ' At exactly 0 the radio captions keep their designer texts.
                If dDifferenz < 0 Then
                    ' es ist eine Rückgabe (Mengenreduzierung an einer Position):
                    Me.rb_30_KFZ.Text = "verbleibt im KFZ"
                    Me.rb_10_Baustellenlager.Text = "verbleibt am Baustellenlager"
                    Me.rb_40_Hauptlager.Text = "wird im Hauptlager zurückgegeben"
                ElseIf dDifferenz > 0 Then
                    ' es ist eine Nachforderung (Neue Anforderung einer zusätzlichen Position):
                    Me.rb_30_KFZ.Text = "wurde aus KFZ entnommen"
                    Me.rb_40_Hauptlager.Text = "wurde zusätzlich aus Hauptlager mitgenommen"
                    Me.rb_10_Baustellenlager.Text = "wurde aus Baustellenlager entnommen"
                End If
            End If
        End If
    End Sub

    Private Sub AktualisiereGrid()
        Const PROCNAME As String = "AktualisiereGrid"

        Dim myLagerinfos As List(Of bnMOBBasis.cls_PositionLager) = Nothing
        If Not myObjPosition Is Nothing Then myLagerinfos = getAuftragPositionLagerinfos(myObjPosition.PosKey, myObjAuftrag.MontageauftragsART, iHistoryDaten)

        If Not myLagerinfos Is Nothing Then
            Dim myRow As Row
            ' Starts at 1, the same first data row the other grid loops read, and advances with
            ' each added row.
            Dim iRows As Integer = 1
            Dim iIconCol As Integer
            Dim blnControlled As Boolean = False
            Dim sBuchungsArt As String
            Dim iControlIntValue As Integer

            ' Keeps BeforeEdit from clearing OK boxes while rows are written; redraw is also
            ' paused until all rows are in.
            Me.GridComplete = False

            Me.Grid_PosLager.Redraw = False
            ClearGrid(Me.Grid_PosLager)

            iIconCol = Me.Grid_PosLager.Cols("BuchungsIcon").Index

            ' die Einträge einfügen...
            For Each myLagerinfo As bnMOBBasis.cls_PositionLager In myLagerinfos
                myRow = Me.Grid_PosLager.Rows.Add
                ' Rows are made a little over twice the default height.
                myRow.Height = 2.05 * Me.Grid_PosLager.Rows.DefaultSize
                Me.Grid_PosLager.SetData(iRows, "ID", myLagerinfo.ID, False)
                Me.Grid_PosLager.SetData(iRows, "fk_PosKey", myLagerinfo.fk_PosKey, False)
                Me.Grid_PosLager.SetData(iRows, "PosProj", myLagerinfo.PosProj, False)
                ' Zero quantities get the minus icon, like negative ones.
                If myLagerinfo.BuchungsMenge > 0 Then
                    Me.Grid_PosLager.SetCellImage(iRows, iIconCol, My.Resources.navigate_plus)
                Else
                    Me.Grid_PosLager.SetCellImage(iRows, iIconCol, My.Resources.navigate_minus)
                End If
                Me.Grid_PosLager.SetData(iRows, "BuchungsMenge", myLagerinfo.BuchungsMenge, False)
                sBuchungsArt = ""
                ' Unknown codes leave the column empty; code 20 is displayed here but cannot be
                ' chosen for a new booking in this form.
                Select Case myLagerinfo.BuchungsArt
                    Case 10
                        sBuchungsArt = "Baustellenlager"
                    Case 20
                        sBuchungsArt = "Extern"
                    Case 30
                        sBuchungsArt = "KFZ"
                    Case 40
                        sBuchungsArt = "Hauptlager"
                End Select
                Me.Grid_PosLager.SetData(iRows, "BuchungsArt", sBuchungsArt, False)
                Me.Grid_PosLager.SetData(iRows, "BstLagerProjektBeleg", myLagerinfo.BstLagerProjektBeleg, False)
                ' BstLagerBuchungID gleichzeitig als Prüfkriterium verwenden, ob eine schon übertragene Buchung noch abgeändert werden kann oder nicht !
                iControlIntValue = 0
                ' A transfer ID above 0 locks the row, so its OK box cannot be checked by the
                ' user; IDs of 0 or less are shown as 0.
                If myLagerinfo.BstLagerBuchungID > 0 Then
                    iControlIntValue = myLagerinfo.BstLagerBuchungID
                    myRow.AllowEditing = False
                End If
                Me.Grid_PosLager.SetData(iRows, "BstLagerBuchungID", iControlIntValue, False)
                Me.Grid_PosLager.SetData(iRows, "Bemerkung", myLagerinfo.Bemerkung, False)
                ' die OK-Checkbox anhängen...
                If myLagerinfo.BstLagerBuchungID <= 0 And Not blnControlled Then
                    Me.Grid_PosLager.SetData(iRows, "OK", True, False)  ' gleich selektieren....
                    blnControlled = True
                Else
                    Me.Grid_PosLager.SetData(iRows, "OK", False, False)   ' nicht selektieren !!!!
                End If
                iRows += 1
            Next

            Me.Grid_PosLager.Redraw = True
            Me.GridComplete = True
        End If
    End Sub

End Class
