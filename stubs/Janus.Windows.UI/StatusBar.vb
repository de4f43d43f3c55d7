' Stand-in for Janus.Windows.UI.StatusBar (vendor library not available): the status bar as a
' WinForms StatusStrip.

Namespace Janus.Windows.UI.StatusBar

    Public Class UIStatusBar
        Inherits StatusStrip
    End Class

End Namespace
