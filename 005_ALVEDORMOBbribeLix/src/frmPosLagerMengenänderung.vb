' Shows a dialog for correcting stock bookings after a position's quantity has changed.
' AktualisierePosInfo adds up the position's existing stock bookings and stores the position
' quantity minus that sum in dDifferenz. It also relabels the location options depending on
' whether the difference is a return or a withdrawal. Load runs it first and only then picks the
' default option, because one default setting depends on the sign of dDifferenz. Übernehmen writes
' a single correction booking for that difference. bUebernahme and bAbbruch record which button
' closed the form; closing it any other way leaves both False.
Imports ALVEDOR.MOB.melriTix
Public Class frmPosLagerMengenänderung
#Region "Eigenschaften"
    Friend objSettings As clsSettings
    Friend objConnector As clsConnector
    Friend myAuftragID As Integer = -1
    Friend myObjAuftrag As cls_Auftrag
    Friend myObjPosition As cls_Position
    ''' <summary>
    ''' Passed unchanged to both the read and the insert of stock bookings, so both work on the same
    ''' data set.
    ''' </summary>
    Friend iHistoryDaten As Integer = 0
    Private GridComplete As Boolean = True
    Friend bAbbruch As Boolean = False
    Friend bUebernahme As Boolean = False
    ''' <summary>
    ''' Position quantity minus the sum of booked quantities. It stays 0.0 when no booking list
    ''' comes back.
    ''' </summary>
    Friend dDifferenz As Double = 0.0
#End Region

#Region "New"
    Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal iMyAuftragID As Integer, ByVal oMyMontageauftrag As cls_Auftrag, ByVal oMyPosition As cls_Position, ByVal iHistoryDaten As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
        Me.myAuftragID = iMyAuftragID
        Me.myObjAuftrag = oMyMontageauftrag
        Me.myObjPosition = oMyPosition
        Me.iHistoryDaten = iHistoryDaten
    End Sub

#End Region

#Region "Form Load und Closing"
    Private Sub frmPosLagerinfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        AktualisierePosInfo()


        ' Setting 3 chooses by sign. For example, PosMenge 5 with bookings totalling 7 gives -2,
        ' which selects KFZ. A difference of 0 or more selects Extern.
        Select Case objSettings.AllgLagerbuchungDefaultRueckgabe
            Case 0
                rb_30_KFZ.Checked = True
            Case 1
                rb_40_Hauptlager.Checked = True
            Case 2
                rb_10_Baustellenlager.Checked = True
            Case 3
                If dDifferenz < 0 Then
                    rb_30_KFZ.Checked = True
                Else
                    rb_20_Extern.Checked = True
                End If
            Case Else
                rb_30_KFZ.Checked = True
        End Select

    End Sub

    Private Sub frmPosLagerinfo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
#End Region

#Region "Click Techniker Buttons"
    Private Sub but_Übernehmen_Click(sender As Object, e As EventArgs) Handles but_Übernehmen.Click
        ' Without a position the button does nothing and the dialog stays open.
        If IsNothing(myObjPosition) = False Then
            ' Positions with PosKoArt 19 get no booking but are still reported as taken over.
            If myObjPosition.PosKoArt <> 19 Then
                Dim neuePositionLagerBuchung As New cls_PositionLager
                neuePositionLagerBuchung.fk_PosKey = myObjPosition.PosKey
                neuePositionLagerBuchung.PosProj = myObjPosition.PosProj

                ' The booking quantity comes from dDifferenz, not from tb_Menge, and keeps its
                ' sign. For example, PosMenge 10 with bookings of 4 and 3 books +3.
                neuePositionLagerBuchung.BuchungsMenge = CDec(dDifferenz)
                ' The location suffix is appended below. If no option is checked, BuchungsArt
                ' keeps its default and the remark ends after "auf ".
                neuePositionLagerBuchung.Bemerkung = neuePositionLagerBuchung.BuchungsMenge.ToString & " " & myObjPosition.PosEinh & " Korrekturbuchung aufgrund Mengenänderung auf "
                If rb_10_Baustellenlager.Checked = True Then
                    neuePositionLagerBuchung.BuchungsArt = 10
                    neuePositionLagerBuchung.Bemerkung &= "Bst.Lager"
                ElseIf rb_30_KFZ.Checked = True Then
                    neuePositionLagerBuchung.BuchungsArt = 30
                    neuePositionLagerBuchung.Bemerkung &= "KFZ"
                ElseIf rb_40_Hauptlager.Checked = True Then
                    neuePositionLagerBuchung.BuchungsArt = 40
                    neuePositionLagerBuchung.Bemerkung &= "Hauptlager"
                ElseIf rb_20_Extern.Checked = True Then
                    neuePositionLagerBuchung.BuchungsArt = 20
                    neuePositionLagerBuchung.Bemerkung &= "Extern"
                End If

                neuePositionLagerBuchung.BstLagerBuchungUebertragen = 0

                clsFunctions.insertAuftragPositionLagerinfo(neuePositionLagerBuchung, myObjAuftrag.MontageauftragsART, Me.iHistoryDaten)
            End If

            ' Set before Close so the flag is already true while the form closes.
            bUebernahme = True
            Me.Close()
        End If
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        bAbbruch = True
        Me.Close()
    End Sub
#End Region

#Region "Position Info Platzhalter"

    Private Sub AktualisierePosInfo()
        If IsNothing(myObjPosition) = False Then
            Me.lbl_PosNr.Text = myObjPosition.PosNr
            Me.lbl_PosMenge.Text = myObjPosition.PosMenge.ToString & " " & myObjPosition.PosEinh
            Me.lbl_PosKText1.Text = myObjPosition.PosText1
            Me.lbl_PosKText2.Text = myObjPosition.PosText2

            Dim lstLagerDaten As List(Of cls_PositionLager) = Nothing
            If IsNothing(myObjPosition) = False Then
                ' myObjAuftrag must be set here, since its MontageauftragsART selects the
                ' bookings.
                lstLagerDaten = clsFunctions.getAuftragPositionLagerinfos(myObjPosition.PosKey, myObjAuftrag.MontageauftragsART, Me.iHistoryDaten)
            End If

            If IsNothing(lstLagerDaten) = False Then
                Dim dLagerBew As Decimal = 0
                For Each clsLagerBew As cls_PositionLager In lstLagerDaten
                    dLagerBew += CDec(clsLagerBew.BuchungsMenge)
                Next

                Me.lbl_PosLagerMengeAktuell.Text = dLagerBew.ToString & " " & myObjPosition.PosEinh
                ' The sum is taken in Decimal and only then converted to Double. For example, 2.5
                ' minus 1.2 gives 1.3.
                dDifferenz = CDbl(CDec(myObjPosition.PosMenge) - dLagerBew)
                Me.lbl_PosDifferenzAktuell.Text = dDifferenz.ToString & " " & myObjPosition.PosEinh

                Me.tb_Menge.Text = dDifferenz.ToString
                ' A difference of exactly zero leaves the designer texts and the visibility of
                ' Extern unchanged.
                If dDifferenz < 0 Then
                    Me.rb_30_KFZ.Text = "verbleibt im KFZ"
                    Me.rb_10_Baustellenlager.Text = "verbleibt am Baustellenlager"
                    Me.rb_40_Hauptlager.Text = "wird im Hauptlager zurückgegeben"
                    Me.rb_20_Extern.Text = "wurde extern zurückgegeben"

                    ' Hidden for returns; default setting 3 never selects it in that case either.
                    Me.rb_20_Extern.Visible = False
                ElseIf dDifferenz > 0 Then
                    Me.rb_30_KFZ.Text = "wurde aus KFZ entnommen"
                    Me.rb_40_Hauptlager.Text = "wurde zusätzlich aus Hauptlager mitgenommen"
                    Me.rb_10_Baustellenlager.Text = "wurde aus Baustellenlager entnommen"
                    Me.rb_20_Extern.Text = "wurde extern besorgt (GH/Baumarkt etc.)"

                    Me.rb_20_Extern.Visible = True
                End If
            End If
        End If
    End Sub

#End Region

End Class
