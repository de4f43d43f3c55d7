''' <summary>
''' Splits one fixed-width record line into its fields by character position and exposes the
''' eight-character quantity as a decimal.
''' </summary>
Class clsUGSArtikelsatz
    Public sSatzkennzeichen As String = "A"

    Public sEANKennung As String = " "
    Public sHaendlerkennzeichnung As String = "    "
    Public sArtikelnummer As String = "                 "
    Public sMenge As String = "        "
    Public sSatzendekennzeichen As String = "  "

    ReadOnly Property dMenge As Decimal
        Get
            Dim d As Decimal = 0

            ' A quantity made only of spaces or dashes counts as zero.
            If sMenge.Replace(" ", "").Replace("-", "") = "" Then
                d = 0
            Else
                ' The first five characters are the whole part and the last three the fractional
                ' part, so "00012500" becomes "00012,5", which is 12.5.
                If sMenge.Substring(5, 3) = "000" Then
                    d = Decimal.Parse(sMenge.Substring(0, 5))
                Else
                    d = Decimal.Parse(sMenge.Substring(0, 5) + "," + sMenge.Substring(5, 3).TrimEnd("0"c))
                End If
            End If

            Return d
        End Get
    End Property

    Sub New(sUGSArtikelsatz As String)
        sSatzkennzeichen = sUGSArtikelsatz.Substring(0, 1)
        sEANKennung = sUGSArtikelsatz.Substring(1, 1)
        sHaendlerkennzeichnung = sUGSArtikelsatz.Substring(2, 4)

        sArtikelnummer = sUGSArtikelsatz.Substring(6, 17)
        sArtikelnummer = sArtikelnummer.TrimEnd(" "c)

        sMenge = sUGSArtikelsatz.Substring(23, 8)

        ' The two-character end marker is optional and is read only when the line has at least 33
        ' characters; otherwise it stays two spaces.
        If sUGSArtikelsatz.Length >= 32 + 1 Then
            sSatzendekennzeichen = sUGSArtikelsatz.Substring(31, 2)
        End If
    End Sub
End Class
