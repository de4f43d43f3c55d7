Partial Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

End Class
