' Holds one order status entry with a label, number, sort index and child statuses stored in a
' sorted list keyed by sort index. CompareTo orders entries by number, using the original number
' for user-defined entries, and breaks ties by sort index. AddSubStatus raises a child's sort
' index until it finds a free key, so SubStatus returns children in ascending sort-index order
' with no two sharing an index.
Namespace bnNETVorgangsstatus
Friend Class Auftragsstatus : Implements IComparable(Of Auftragsstatus)

    Private _benutzerdefiniert As Boolean
    Private _selektiert As Boolean
    Private _statusOriginal As Integer
    Private _sortIndex As Integer
    Private _nummer As Integer
    Private _nummerOriginal As Integer
    Private _bezeichnung As String
    ''' <summary>
    ''' Child statuses keyed by their SortIndex, which keeps them sorted and makes each index unique
    ''' within one parent.
    ''' </summary>
    Private _subStatus As New SortedList(Of Int32, Auftragsstatus)

    Public Property Selektiert() As Boolean
        Get
            Return Me._selektiert
        End Get
        Set(ByVal value As Boolean)
            Me._selektiert = value
        End Set
    End Property
    Public Property Benutzerdefiniert() As Boolean
        Get
            Return Me._benutzerdefiniert
        End Get
        Set(ByVal value As Boolean)
            Me._benutzerdefiniert = value
        End Set
    End Property
    Public Property Bezeichnung() As String
        Get
            Return Me._bezeichnung
        End Get
        Set(ByVal value As String)
            ' Labels longer than 255 characters are cut to their first 255, so a 300-character
            ' value keeps 255; null or empty values are stored unchanged.
            If Not String.IsNullOrEmpty(value) AndAlso value.Length > 255 Then value = value.Substring(0, 255)
            Me._bezeichnung = value
        End Set
    End Property
    Public Property SortIndex() As Integer
        Get
            Return Me._sortIndex
        End Get
        Set(ByVal value As Integer)
            Me._sortIndex = value
        End Set
    End Property
    Public Property Nummer() As Integer
        Get
            Return Me._nummer
        End Get
        Set(ByVal value As Integer)
            Me._nummer = value
        End Set
    End Property
    Public Property NummerOriginal() As Integer
        Get
            Return Me._nummerOriginal
        End Get
        Set(ByVal value As Integer)
            Me._nummerOriginal = value
        End Set
    End Property
    Public Property StatusOriginal() As Integer
        Get
            Return Me._statusOriginal
        End Get
        Set(ByVal value As Integer)
            Me._statusOriginal = value
        End Set
    End Property

    Public Function CompareTo(ByVal other As Auftragsstatus) As Integer Implements System.IComparable(Of Auftragsstatus).CompareTo
        ' User-defined entries are ranked by NummerOriginal, all others by Nummer; IIf returns
        ' Object, which is converted back to Integer here.
        Dim lNummer1 As Integer = IIf(Me.Benutzerdefiniert, Me.NummerOriginal, Me.Nummer)
        Dim lNummer2 As Integer = IIf(other.Benutzerdefiniert, other.NummerOriginal, other.Nummer)
        ' Example: a user-defined entry with NummerOriginal 5 and a plain entry with Nummer 5 tie
        ' here, so their SortIndex values decide the order.
        Dim lDifference As Integer = lNummer1.CompareTo(lNummer2)

        If lDifference = 0 Then
            lDifference = Me.SortIndex.CompareTo(other.SortIndex)
        End If
        Return lDifference
    End Function

    Public ReadOnly Property SubStatus() As List(Of Auftragsstatus)
        Get
            Dim result As New List(Of Auftragsstatus)
            ' Returns a new list on each call, so adding to or removing from the result does not
            ' change the stored children.
            result.AddRange(Me._subStatus.Values)
            Return result
        End Get
    End Property

    Friend Sub AddSubStatus(ByVal subStatus As Auftragsstatus)
        ' Changes the caller's object: with keys 3 and 4 taken, a child arriving with SortIndex 3
        ' is retried at 4 and then stored under 5.
        If Me._subStatus.ContainsKey(subStatus.SortIndex) Then
            subStatus.SortIndex += 1
            Me.AddSubStatus(subStatus)
        Else
            Me._subStatus.Add(subStatus.SortIndex, subStatus)
        End If
    End Sub

End Class
End Namespace
