''' <summary>
''' Holds one posting line of a project document as plain fields, carrying the same ProjektBeleg,
''' ProjNr and BelegNr fields as cls_ProjektBstLagerBeleg. It records position keys, catalogue and
''' article number, texts, cost type, quantity and unit, net material and raw-material values per
''' price unit and in total, net and gross prices, and stamps for creation and change. KoArt starts
''' at 90 and PreisEH at 1.
''' </summary>
Public Class cls_ProjektBstLagerBelegBuchung

    Public ID As Integer = -1
    Public ProjektBeleg As String = ""
    Public ProjNr As String = ""

    Public BelegNr As String = ""
    Public Titel As String = ""

    Public PosNr As String = ""
    Public UPosNr As String = ""
    Public PosKey As String = ""
    Public BemerkungIntern As String = ""

    Public Katalog As String = ""
    Public ArtNr As String = ""
    Public Kurztext1 As String = ""
    Public Kurztext2 As String = ""
    Public KoArt As Integer = 90

    Public MengenEinh As String = ""
    Public Menge As Double = 0
    Public PreisEH As Integer = 1

    Public NettoMatpEH As Decimal = 0
    Public NettoRohstpEH As Decimal = 0
    Public NettoMat As Decimal = 0
    Public NettoRohst As Decimal = 0

    Public NettoPreis As Decimal = 0
    Public BruttoPrs As Decimal = 0


    Public CheckDate As DateTime

    Public DatumErfasst As DateTime
    Public UserErfasst As String = ""

    Public DatumAenderung As DateTime
    Public UserAenderung As String = ""

    Public LagerNr As String = ""
    Public PosBebuchLagerOrt As String = ""
    Public FremdbelegBstlg As String = ""
    Public Herkunft As String = ""
    Public HerkunftPosKey As String = ""
    Public SerienNrGUID As String = ""

End Class
