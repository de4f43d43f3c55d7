''' <summary>
''' Thumbnail of one stored item (photo or note sheet) in the preview lists of the image gallery
''' and the notepad. A click on it reports the item's ID through oImageClick.
''' This file is compiled into both parts, so each has it in its own namespace.
''' </summary>
Public Class ctrlSmallPreview
    Inherits UserControl

    Private ReadOnly myBase64ItemID As Integer
    Private WithEvents pb_Vorschau As New PictureBox

    Public Event oImageClick(sender As Object, Base64ItemID As Integer)

    Public Sub New(ByVal oImage As Image, ByVal Base64ItemID As Integer)
        myBase64ItemID = Base64ItemID
        Me.Size = New Size(110, 83)
        Me.Margin = New Padding(3)
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.Cursor = Cursors.Hand
        pb_Vorschau.Dock = DockStyle.Fill
        pb_Vorschau.SizeMode = PictureBoxSizeMode.Zoom
        pb_Vorschau.Image = oImage
        Me.Controls.Add(pb_Vorschau)
    End Sub

    Private Sub pb_Vorschau_Click(sender As Object, e As EventArgs) Handles pb_Vorschau.Click, Me.Click
        RaiseEvent oImageClick(Me, myBase64ItemID)
    End Sub

End Class
