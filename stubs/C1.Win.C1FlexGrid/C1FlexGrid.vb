' Stand-in for the C1FlexGrid control of the ComponentOne grid assembly C1.Win.C1FlexGrid; all its
' work is done in C1FlexGridBase (this class only gives the control its name, which the code checks).
Namespace C1.Win.C1FlexGrid
    Public Class C1FlexGrid
        Inherits C1FlexGridBase
    End Class
End Namespace
