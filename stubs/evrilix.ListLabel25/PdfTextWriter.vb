' Part of the stand-ins for the report engine evrilix.ListLabel25 and the TX Text Control PDF
' export (vendor assemblies that can't be had): a minimal PDF writer that puts text lines on A4
' pages in Helvetica (WinAnsi). Compiled into both stand-in assemblies as a Friend module.
Imports System.IO
Imports System.Text

Friend Module PdfTextWriter

    Private Const ZeilenProSeite As Integer = 64
    Private Const MaxZeichen As Integer = 100

    ''' <summary>Writes the lines as a valid PDF file.</summary>
    Friend Sub SchreibePdf(ByVal dateiname As String, ByVal zeilen As IEnumerable(Of String))
        File.WriteAllBytes(dateiname, ErzeugePdf(zeilen))
    End Sub

    Friend Function ErzeugePdf(ByVal zeilen As IEnumerable(Of String)) As Byte()
        ' Long lines are wrapped, so every line fits the page width.
        Dim alle As New List(Of String)
        For Each z As String In zeilen
            For Each teil As String In If(z, "").Replace(vbCr, "").Split(ChrW(10))
                Do
                    alle.Add(Left(teil, MaxZeichen))
                    teil = Mid(teil, MaxZeichen + 1)
                Loop While teil.Length > 0
            Next
        Next
        Dim seiten As New List(Of List(Of String))
        For i As Integer = 0 To Math.Max(alle.Count - 1, 0) Step ZeilenProSeite
            seiten.Add(alle.Skip(i).Take(ZeilenProSeite).ToList())
        Next

        Dim enc As Encoding = Encoding.GetEncoding(1252)
        Dim ms As New MemoryStream
        Dim offsets As New List(Of Long)
        Dim schreibe = Sub(s As String)
                           Dim b As Byte() = enc.GetBytes(s)
                           ms.Write(b, 0, b.Length)
                       End Sub
        Dim objekt = Sub(inhalt As String)
                         offsets.Add(ms.Position)
                         schreibe(offsets.Count & " 0 obj" & vbLf & inhalt & vbLf & "endobj" & vbLf)
                     End Sub

        schreibe("%PDF-1.4" & vbLf)
        ' 1 catalog, 2 pages, 3 font, then one page and one content object per page.
        objekt("<< /Type /Catalog /Pages 2 0 R >>")
        Dim kids As New StringBuilder
        For i As Integer = 0 To seiten.Count - 1
            kids.Append(4 + i * 2 & " 0 R ")
        Next
        objekt("<< /Type /Pages /Kids [" & kids.ToString() & "] /Count " & seiten.Count & " >>")
        objekt("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
        For i As Integer = 0 To seiten.Count - 1
            objekt("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + i * 2) & " 0 R >>")
            Dim inhalt As New StringBuilder
            inhalt.Append("BT /F1 9 Tf 12 TL 40 800 Td" & vbLf)
            For Each z As String In seiten(i)
                inhalt.Append("(" & z.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
            Next
            inhalt.Append("ET")
            Dim laenge As Integer = enc.GetByteCount(inhalt.ToString())
            objekt("<< /Length " & laenge & " >>" & vbLf & "stream" & vbLf & inhalt.ToString() & vbLf & "endstream")
        Next

        Dim xref As Long = ms.Position
        schreibe("xref" & vbLf & "0 " & (offsets.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o As Long In offsets
            schreibe(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        schreibe("trailer" & vbLf & "<< /Size " & (offsets.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return ms.ToArray()
    End Function

End Module
