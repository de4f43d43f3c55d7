' Stand-ins for TX Text Control's ButtonBar, RulerBar and StatusBar (vendor assembly
' TXTextControl, can't be had): plain bars docked around the TextControl; the status bar shows
' the caret position that the TextControl writes into it.

Public Class ButtonBar
    Inherits Panel
End Class

Public Class RulerBar
    Inherits Panel
End Class

Public Class StatusBar
    Inherits Label

    Public Sub New()
        TextAlign = ContentAlignment.MiddleLeft
    End Sub
End Class
