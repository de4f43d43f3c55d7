''' <summary>
''' Declares a form class with no members or behavior of its own here.
''' </summary>
Public Class frmTxTextControlLicensing

End Class
