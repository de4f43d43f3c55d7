''' <summary>
''' Holds one project document record as plain fields: number, description and date, a supplier
''' address with six description lines, origin, reference and external document data, a transfer
''' flag, and who created and last changed it.
''' </summary>
Public Class cls_ProjektBstLagerBeleg
    Public ProjektBeleg As String = ""

    Public ProjNr As String = ""

    Public BelegNr As String = ""
    Public BelegBez As String = ""
    Public BelegDatum As DateTime

    Public LieferantAdr As String = ""
    Public Bezeichnung1 As String = ""
    Public Bezeichnung2 As String = ""
    Public Bezeichnung3 As String = ""
    Public Bezeichnung4 As String = ""
    Public Bezeichnung5 As String = ""
    Public Bezeichnung6 As String = ""

    Public Herkunft As String = ""
    Public BezugsNr As String = ""
    Public Fremdbeleg As String = ""
    Public RegieUebergeben As Boolean = False

    Public DatumErfasst As DateTime
    Public UserErfasst As String = ""

    Public DatumAenderung As DateTime
    Public UserAenderung As String = ""
End Class
