''' <summary>
''' Holds one article record as public fields: identifying and text fields, a second set of fields
''' prefixed IX, and price, time, validity and deletion fields. Numeric fields default to 0 except
''' VerpMenge, which is 1, and Kostenart, which is 90. Date fields default to Date's minimum value
''' until set. Clone returns a shallow copy, so a caller can change prices or texts on the copy
''' without changing the original.
''' </summary>
Public Class cls_Artikel
    Implements ICloneable

    'Basisfelder
    Public Schluessel As String = ""
    Public Bereich As String = ""
    Public Artikelnummer As String = ""
    Public Kurztext1 As String = ""
    Public Kurztext2 As String = ""
    Public Mengeneinheit As String = ""
    Public Hauptwarengruppe As String = ""
    Public Warengruppe As String = ""
    Public Matchcode As String = ""
    Public AltNrKurzel As String = ""
    Public AlternativNr As String = ""
    Public EANNr As String = ""
    Public Katalogseite As String = ""

    Public HerstKurzel As String = ""
    Public HerstNummer As String = ""
    Public HerstType As String = ""

    ''' <summary>
    ''' Starts at 1 rather than 0, so a record whose packing quantity is never set still holds a
    ''' non-zero value.
    ''' </summary>
    Public VerpMenge As Integer = 1
    Public RevKurzel As String = ""
    Public RevNummer As String = ""
    Public AnbindNr As String = ""
    Public LangtextNr As String = ""
    Public TextKz As String = ""
    Public KalkUmrFakt As String = ""
    Public KalkEinheit As String = ""
    Public Dimensionstext As String = ""

    'IndxFelder
    Public IXHerstNummer As String = ""
    Public IXHerstType As String = ""
    Public IXMatchcode As String = ""
    Public IXEAN_Nr As String = ""
    Public IXAlternativNr As String = ""
    Public IXHauptwarengruppe As String = ""
    Public IXKatalogseite As String = ""

    'Preisfelder
    Public Rabatt As Double = 0.0
    Public Preiskennzeichen As Integer = 0
    Public Preiseinheit As Integer = 0
    Public Kostenart As Integer = 90
    Public Mwst As Integer = 0
    Public NettoPreis As Double = 0.0
    Public BruttoPreis As Double = 0.0
    Public SonderPreis As Double = 0.0
    Public ZubehorPreis As Double = 0.0
    Public Rabattgruppe As String = ""
    Public ZuschlagSatz As String = ""

    Public MontageZt As Double = 0.0
    Public WerkstattZt As Double = 0.0
    Public DemontZt As Double = 0.0
    Public ZeitKz As Integer = 0

    Public AendDatum As Date

    Public VkPreis1 As Double = 0.0
    Public VkPreis2 As Double = 0.0
    Public VkPreis3 As Double = 0.0
    Public VkZubehor As Double = 0.0
    Public VkPreisMontage As Double = 0.0
    Public VkPreisWerkstatt As Double = 0.0
    Public VkPreisDemontage As Double = 0.0

    Public GueltigDatum As Date

    Public GueltigBrutto As Double = 0.0
    Public GueltigNetto As Double = 0.0

    Public VAufruf As String = ""
    Public StreckenPr As Double = 0.0
    Public RichtPr As Double = 0.0
    Public LagerMk As Integer = 0
    Public LoeschMk As Integer = 0
    Public LoeschDat As Date

    Public LadenVK As Double = 0.0

    Public Langtext As String = ""

    Public Pruffeld As String = ""
    Public AbhNr As String = ""
    Public AbhDat As Date

    ''' <summary>
    ''' MemberwiseClone copies all fields. All fields are numbers, dates or immutable strings, so
    ''' the copy is independent once fields are reassigned.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function
End Class
