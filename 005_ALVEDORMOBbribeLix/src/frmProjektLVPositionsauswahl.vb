' Loads one project's positions into the embedded Leistungsverzeichnis control, lets the user pick
' a position and a quantity, and passes both to the caller through the On_PositionUebernommen
' event. The constructor stores settings and connector, reads the project and its positions, then
' initialises the control in order: connector, data, display. Each selection change from the
' control refreshes the current position copy and the quantity, and decides whether the transfer
' button is enabled. The window's placement is restored on load and stored on close under the same
' name.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsRegistry
''' <summary>
''' Formular zur Auswahl einer Leistungsposition aus einem bestehenden Projekt
''' </summary>
''' <remarks></remarks>
Public Class frmProjektLVPositionsauswahl
    Inherits bnMOBForm.bnMOBForm

#Region "Properties"
    ''' <summary>
    ''' Erlaubt die Auswahl aller Positionen sowohl mit Positionsnummer als auch nur mit Unterpositionsnummer.
    ''' </summary>
    ''' <remarks></remarks>
    Public AllowUnterpositionenAuswahl As Boolean = False

    Private objSettings As bnMOBBasis.clsSettings
    Private objConnector As bnMOBBasis.clsConnector
    Private Param1 As String
    Private myProjekt As bnMOBBasis.cls_Projekt
    Private myPositionen As bnMOBBasis.cls_Positionen
    ''' <summary>
    ''' Aktuell ausgewählte Projektposition.
    ''' </summary>
    ''' <remarks></remarks>
    Friend aktuellePosition As bnMOBBasis.cls_Position
    ''' <summary>
    ''' Beim direkten Übernehmen von einer Position zur Auftragsposition dürfen keine Mengenänderungen vorgenommen werden.
    ''' </summary>
    ''' <remarks></remarks>
    Public Einzelübernahme As Boolean = False
#End Region

    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, ByVal sParam1 As String, ByVal sProjektNr As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        objSettings = myObjSettings
        objConnector = myObjConnector
        Param1 = sParam1

        myProjekt = getProjekt(sProjektNr)
        myPositionen = getProjektPositionen(sProjektNr, -1)

        ' The connector is handed over before the project and positions, and the display is built
        ' last, once the control holds its data.
        Ctrl_Leistungsverzeichnis1.InitConnector(objSettings, objConnector, Me)
        Ctrl_Leistungsverzeichnis1.InitProjekt(myProjekt, myPositionen)
        Ctrl_Leistungsverzeichnis1.InitialisiereAnzeige()
        ' Always keeps the selected row highlighted even when the grid does not have focus, so the
        ' chosen position stays visible while the quantity is edited.
        Ctrl_Leistungsverzeichnis1.Grid_Positionen.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
    End Sub

    Private Sub frmProjektLVPositionsauswahl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Uses the same name as the FormClosed handler, so the placement stored on closing is the
        ' one read back here.
        FormFromRegistry(Me, "bribeLix_frmProjektLVPositionssuche", True)
    End Sub

    Private Sub frmProjektLVPositionsauswahl_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        FormToRegistry(Me, "bribeLix_frmProjektLVPositionssuche", True)
    End Sub

    Private Sub but_ArtikelMenge0_Click(sender As Object, e As EventArgs) Handles but_ArtikelMenge0.Click
        num_Menge.Value = 0
    End Sub

    Private Sub but_ArtikelMengeUp_Click(sender As Object, e As EventArgs) Handles but_ArtikelMengeUp.Click
        num_Menge.Value += 1
    End Sub

    Private Sub but_ArtikelMengeDown_Click(sender As Object, e As EventArgs) Handles but_ArtikelMengeDown.Click
        ' NumericUpDown raises ArgumentOutOfRangeException for a value outside its Minimum and
        ' Maximum, so num_Menge's bounds limit these buttons.
        num_Menge.Value -= 1
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Close()
    End Sub

    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click
        ' Only zero is rejected here; whether negative quantities are possible depends on
        ' num_Menge's Minimum.
        If num_Menge.Value = 0 Then
            MessageBox.Show("Bitte tragen Sie eine zu übernehmende Menge ein. 0 ist dabei nicht möglich.", "Menge fehlt", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            If aktuellePosition IsNot Nothing Then
                ' The form stays open after raising the event unless Einzelübernahme is set, so
                ' several positions can be transferred in one session.
                RaiseEvent On_PositionUebernommen(aktuellePosition, num_Menge.Value)
                If Einzelübernahme Then
                    Me.Close()
                End If
            Else
                MessageBox.Show("Es ist keine Position ausgewählt.", "Keine Position", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    Public Sub ctrl_LV_onPosChanged(ByRef myPos As bnMOBBasis.cls_Position) Handles Ctrl_Leistungsverzeichnis1.On_Positionsauswahl_Changed
        ' The quantity is preset to the position's own quantity, and the user may change it before
        ' transferring.
        num_Menge.Value = myPos.PosMenge

        ' The copy is stored even when the button ends up disabled.
        aktuellePosition = myPos.Clone()
        but_Übernahme.Enabled = True


        ' T, B and Z always disable transfer. P disables it only when an Unterpositionsnummer is
        ' set and AllowUnterpositionenAuswahl is False. Example: PosSaKZ "P", PosUNr "01", flag
        ' False gives disabled. Any other code keeps it enabled.
        Select Case myPos.PosSaKZ
            Case "T"

                but_Übernahme.Enabled = False
            Case "B" 'Bedarfsposition
                but_Übernahme.Enabled = False
            Case "P"
                If myPos.PosUNr <> "" Then
                    If AllowUnterpositionenAuswahl = False Then
                        but_Übernahme.Enabled = False
                    ElseIf AllowUnterpositionenAuswahl = True Then
                        but_Übernahme.Enabled = True
                    End If
                End If
            Case "Z" 'Alternativposition
                but_Übernahme.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Position zur Sonderposition übernommen.
    ''' </summary>
    ''' <param name="oPosition">Ausgewählte Projektposition.</param>
    ''' <remarks></remarks>
    Public Event On_PositionUebernommen(ByVal oPosition As bnMOBBasis.cls_Position, ByVal dMenge As Decimal)
End Class
