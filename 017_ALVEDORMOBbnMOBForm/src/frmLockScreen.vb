''' <summary>
''' Sperrbild, das bnMOBForm während eines Fortschritts über seinen Inhalt legt: ein randloses
''' Formular ohne eigene Steuerelemente, das als Kind-Steuerelement (TopLevel = False) das
''' eingefrorene Bildschirmfoto des Formulars als Hintergrundbild zeigt und Eingaben abfängt.
''' </summary>
Friend Class frmLockScreen
    Inherits Form

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.BackgroundImageLayout = ImageLayout.None
        Me.DoubleBuffered = True
    End Sub
End Class
