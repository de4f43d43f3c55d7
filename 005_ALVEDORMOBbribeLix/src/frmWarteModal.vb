''' <summary>
''' The constructor only builds the designer layout.
''' </summary>
Public Class frmWarteModal
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub
End Class
