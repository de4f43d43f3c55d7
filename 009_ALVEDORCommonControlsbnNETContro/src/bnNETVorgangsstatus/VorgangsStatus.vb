' Holds a selection of status codes for one AnzeigeArt and turns it into an SQL condition starting
' with AND, to be appended to an existing WHERE clause. Projekt and Regie combine AStatus and
' BStatus into an OR of two IN lists. Wartung uses only AStatus, with quoted values, against
' WartAuftraege.Status.
Namespace bnNETVorgangsstatus
Public Class Vorgangsstatus

    Public Sub New(art As AnzeigeArt)
        _art = art
    End Sub

    ''' <summary>
    ''' A byte value outside the three members reaches Case Else and throws; empty selections give
    ''' an empty string rather than a condition.
    ''' </summary>
    Public ReadOnly Property SqlCommand As String
        Get
            Select Case _art
                Case AnzeigeArt.Regie
                    Return getSqlRegieUndProjekt()
                Case AnzeigeArt.Projekt
                    Return getSqlRegieUndProjekt()
                Case AnzeigeArt.Wartung
                    Return getWartungSql()
                Case Else
                    Throw New ArgumentException("Art wurde nicht gesetzt")
            End Select
        End Get
    End Property

    ''' <summary>
    ''' AStatus {1, 2} with BStatus {3} yields AND (AAuftragStatus IN (1, 2) OR BAuftragStatus IN
    ''' (3)), spacing aside; BStatus {3} alone yields AND (BAuftragStatus IN (3)).
    ''' </summary>
    Private Function getSqlRegieUndProjekt() As String
        Dim sqlA As String = [String].Empty
        Dim sqlB As String = [String].Empty
        Dim res As String = [String].Empty
        For Each istA In _astatus
            If [String].IsNullOrEmpty(sqlA) Then
                sqlA = [String].Format("( {0} ", istA)
            Else
                sqlA = [String].Format("{0}, {1}", sqlA, istA)
            End If
        Next
        If Not [String].IsNullOrEmpty(sqlA) Then
            sqlA += ")"
        End If

        For Each ist In _bstatus
            If [String].IsNullOrEmpty(sqlB) Then
                sqlB = [String].Format("( {0} ", ist)
            Else
                sqlB = [String].Format("{0}, {1}", sqlB, ist)
            End If
        Next
        If Not [String].IsNullOrEmpty(sqlB) Then
            sqlB += ")"
        End If

        If Not [String].IsNullOrEmpty(sqlA) Then
            res = [String].Format(" AND (AAuftragStatus IN {0} ", sqlA)
        End If
        If Not [String].IsNullOrEmpty(sqlB) Then
            If [String].IsNullOrEmpty(res) Then
                res = " AND ("
            Else
                res += " OR "
            End If
            res += [String].Format("BAuftragStatus IN {0}", sqlB)
        End If
        If Not [String].IsNullOrEmpty(res) Then
            res += ") "
        End If
        Return res
    End Function

    ''' <summary>
    ''' AStatus {1, 4} yields AND (WartAuftraege.Status IN ('1', '4')); BStatus plays no part here.
    ''' </summary>
    Private Function getWartungSql() As String
        Dim sql As String = [String].Empty
        Dim pre As String = " AND (WartAuftraege.Status IN "

        If AStatus.Count = 0 Then
            Return [String].Empty
        End If

        For Each ist In AStatus
            If [String].IsNullOrEmpty(sql) Then
                sql = [String].Format("( '{0}' ", ist)
            Else
                sql = [String].Format("{0}, '{1}'", sql, ist)
            End If
        Next
        Return pre + sql + "))"
    End Function

    Public Overrides Function ToString() As String
        Return Bezeichnungen
    End Function

    ''' <summary>
    ''' Only code in this assembly can set it; ToString returns it, so it is Nothing until set.
    ''' </summary>
    Public Property Bezeichnungen As String
        Get
            Return _bezeichnungen
        End Get
        Friend Set(value As String)
            _bezeichnungen = value
        End Set
    End Property

    ''' <summary>
    ''' Both lists start empty and can be replaced whole; SqlCommand reads whichever lists are
    ''' current when it is called.
    ''' </summary>
    Public Property AStatus As List(Of Integer)
        Get
            Return _astatus
        End Get
        Set(value As List(Of Integer))
            _astatus = value
        End Set
    End Property

    Public Property BStatus As List(Of Integer)
        Get
            Return _bstatus
        End Get
        Set(value As List(Of Integer))
            _bstatus = value
        End Set
    End Property

    Private _bezeichnungen As String
    Private _astatus As New List(Of Integer)
    Private _bstatus As New List(Of Integer)
    Private _art As AnzeigeArt
End Class
End Namespace
