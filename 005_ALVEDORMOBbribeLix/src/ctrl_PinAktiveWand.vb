' A tile that shows one BuBo entry, with its kind and number in Label1 and its AdrNrGes in Label2.
' A click on the tile or any of its labels raises BuBoSelected with the stored entry and turns the
' tile light yellow.
Imports ALVEDOR.MOB.melriTix.de.velvoro.bubo

Public Class ctrl_PinAktiveWand
    Private myBubo As BuBo = Nothing
    Public Event BuBoSelected(ByRef eBubo As BuBo)
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    Public Sub New(ByVal oBubo As BuBo)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        myBubo = oBubo
        Call setEintrag(myBubo)
    End Sub

    Public Sub setEintrag(ByRef myEintrag As BuBo)
        Label1.Text = myEintrag.VorgangsNr
        Label1.Text = "für "
        ' If the kind is none of these three, the text is just "für " followed by the number.
        If myEintrag.VorgangsArt = Vorgangsart.Projekt Then
            Label1.Text += "Projekt "
        ElseIf myEintrag.VorgangsArt = Vorgangsart.Regieauftrag Then
            Label1.Text += "Regieauftrag "
        ElseIf myEintrag.VorgangsArt = Vorgangsart.Anlage Then
            Label1.Text += "Anlage "

        End If
        Label1.Text += myEintrag.VorgangsNr

        Label2.Text = "(" + myEintrag.AdrNrGes + ")"

    End Sub

    Private Sub ctrl_PinAktiveWand_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' This passes the entry given to the constructor, not one later passed to setEintrag. With
        ' the parameterless constructor it passes Nothing.
        RaiseEvent BuBoSelected(myBubo)
        ' Nothing in this class resets the color, so the tile stays highlighted.
        Me.BackColor = Color.LightYellow
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        RaiseEvent BuBoSelected(myBubo)
        Me.BackColor = Color.LightYellow
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        RaiseEvent BuBoSelected(myBubo)
        Me.BackColor = Color.LightYellow
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        RaiseEvent BuBoSelected(myBubo)
        Me.BackColor = Color.LightYellow
    End Sub
End Class
