''' <summary>
''' Holds one detail row with its own IDDetails and the parent key fkIDVz. BezugsKatalog stores any
''' string but reads back at most its first four characters.
''' </summary>
Public Class cls_ArtVzDetails
    Public IDDetails As Integer = -1
    Public fkIDVz As Integer = -1
    Public Bezugsnummer As String = ""
    Public BezugsArt As Integer = -1
    Private _BezugsKatalog As String = ""
    Public Beschreibung As String = ""

    Public Property BezugsKatalog() As String
        Get
            Dim sret As String = ""
            ' Example: a stored "ABCDEF" reads back as "ABCD", while "AB" comes back unchanged.
            If _BezugsKatalog.Length > 4 Then
                sret = _BezugsKatalog.Substring(0, 4)
            Else
                sret = _BezugsKatalog
            End If
            Return sret
        End Get
        Set(ByVal value As String)
            _BezugsKatalog = value
        End Set
    End Property
End Class
