' Stand-in for Microsoft.Ink (Tablet PC ink, vendor assembly that can't be had here): the ink
' data. Strokes are point lists in the pixel space of the control the collector sits on. Save
' gives a GIF rendering of the strokes or the strokes serialized as Base64 text (the stand-in's
' own serialization, not ISF); Load reads back what Save wrote.
Imports System.Drawing.Imaging
Imports System.IO

Public Class Ink

    Public ReadOnly Property Strokes As New Strokes

    ''' <summary>True after strokes were added or deleted since the ink was created, loaded or saved.</summary>
    Public Property Dirty As Boolean

    Public Sub DeleteStrokes()
        Strokes.Clear()
        Dirty = True
    End Sub

    Public Function Save(ByVal format As PersistenceFormat) As Byte()
        Dirty = False
        Select Case format
            Case PersistenceFormat.Gif
                Return SaveGif()
            Case PersistenceFormat.Base64InkSerializedFormat
                Return System.Text.Encoding.ASCII.GetBytes(Convert.ToBase64String(Serialize()))
            Case Else
                Throw New ArgumentException("Unbekanntes Format", NameOf(format))
        End Select
    End Function

    ''' <summary>Loads strokes saved with Base64InkSerializedFormat, replacing the current ones.</summary>
    Public Sub Load(ByVal inkdata As Byte())
        Dim daten As Byte() = Convert.FromBase64String(System.Text.Encoding.ASCII.GetString(inkdata))
        Dim geladen As New List(Of Stroke)
        Using r As New BinaryReader(New MemoryStream(daten))
            ' Empty data is an ink without strokes.
            Dim anzahl As Integer = If(daten.Length = 0, 0, r.ReadInt32())
            For i As Integer = 1 To anzahl
                Dim s As New Stroke(Color.FromArgb(r.ReadInt32()), r.ReadSingle())
                Dim punkte As Integer = r.ReadInt32()
                For j As Integer = 1 To punkte
                    s.Points.Add(New PointF(r.ReadSingle(), r.ReadSingle()))
                Next
                geladen.Add(s)
            Next
        End Using
        Strokes.Clear()
        Strokes.AddRange(geladen)
        Dirty = False
    End Sub

    Private Function Serialize() As Byte()
        Dim ms As New MemoryStream
        Using w As New BinaryWriter(ms)
            w.Write(Strokes.Count)
            For Each s As Stroke In Strokes
                w.Write(s.Color.ToArgb())
                w.Write(s.Width)
                w.Write(s.Points.Count)
                For Each p As PointF In s.Points
                    w.Write(p.X)
                    w.Write(p.Y)
                Next
            Next
        End Using
        Return ms.ToArray()
    End Function

    ''' <summary>Renders the strokes' bounding box (plus a margin) on white.</summary>
    Private Function SaveGif() As Byte()
        Const rand As Integer = 4
        Dim punkte As List(Of PointF) = Strokes.SelectMany(Function(s) s.Points).ToList()
        Dim links As Single = If(punkte.Count > 0, punkte.Min(Function(p) p.X), 0)
        Dim oben As Single = If(punkte.Count > 0, punkte.Min(Function(p) p.Y), 0)
        Dim breite As Integer = CInt(Math.Ceiling(If(punkte.Count > 0, punkte.Max(Function(p) p.X), 0) - links)) + 2 * rand
        Dim hoehe As Integer = CInt(Math.Ceiling(If(punkte.Count > 0, punkte.Max(Function(p) p.Y), 0) - oben)) + 2 * rand
        Using bmp As New Bitmap(breite, hoehe)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.TranslateTransform(rand - links, rand - oben)
                Zeichne(g)
            End Using
            Dim ms As New MemoryStream
            bmp.Save(ms, ImageFormat.Gif)
            Return ms.ToArray()
        End Using
    End Function

    Friend Sub Zeichne(ByVal g As Graphics)
        For Each s As Stroke In Strokes
            s.Zeichne(g)
        Next
    End Sub

End Class

''' <summary>The strokes of an ink.</summary>
Public Class Strokes
    Inherits List(Of Stroke)
End Class

''' <summary>One pen stroke: its points, colour and width.</summary>
Public Class Stroke
    Public Sub New(ByVal color As Color, ByVal width As Single)
        Me.Color = color
        Me.Width = width
    End Sub

    Public ReadOnly Property Points As New List(Of PointF)
    Public ReadOnly Property Color As Color
    Public ReadOnly Property Width As Single

    Friend Sub Zeichne(ByVal g As Graphics)
        Using stift As New Pen(Color, Width)
            stift.StartCap = Drawing2D.LineCap.Round
            stift.EndCap = Drawing2D.LineCap.Round
            stift.LineJoin = Drawing2D.LineJoin.Round
            If Points.Count = 1 Then
                g.FillEllipse(stift.Brush, Points(0).X - Width / 2, Points(0).Y - Width / 2, Width, Width)
            ElseIf Points.Count > 1 Then
                g.DrawLines(stift, Points.ToArray())
            End If
        End Using
    End Sub
End Class

Public Enum PersistenceFormat
    Base64InkSerializedFormat = 1
    Gif = 2
End Enum
