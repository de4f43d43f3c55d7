' Supplies the list of cls_Monteur entries for the form. The list is built once from the
' configured extra personnel numbers plus ALVEDORMonteurPersonalNr, cached as a BindingList and
' reused for lookups by personnel number. GetMonteurFromList reads only that cache, so GetMonteure
' must run first.
Namespace _40_Zeitmeldungen.Erfassungshilfe.Manager
Public Class MonteurManager
    Private ReadOnly _settings As bnMOBBasis.clsSettings
    Private _monteure As System.ComponentModel.BindingList(Of bnMOBBasis.cls_Monteur)

    Public Sub New(settings As bnMOBBasis.clsSettings)
        _settings = settings
    End Sub

    Public Function GetMonteure() As System.ComponentModel.BindingList(Of bnMOBBasis.cls_Monteur)
        ' Loads on the first call only; later calls return the same list object.
        If IsNothing(_monteure) Then
            _monteure = GetMonteureFromDatabase()
        End If

        Return _monteure
    End Function

    Private Function GetMonteureFromDatabase() As System.ComponentModel.BindingList(Of bnMOBBasis.cls_Monteur)
        Dim lstPersNr As List(Of Integer) = _settings.PersonalZusätzlich
        ' Adds the configured number only when it is absent, so it is never queried twice.
        If Not lstPersNr.Any(Function(n) n = _settings.ALVEDORMonteurPersonalNr) Then
            lstPersNr.Add(_settings.ALVEDORMonteurPersonalNr)
        End If

        Dim result As List(Of bnMOBBasis.cls_Monteur) = bnMOBBasis.clsFunctions.getMonteure(lstPersNr)
        Return New System.ComponentModel.BindingList(Of bnMOBBasis.cls_Monteur)(result)
    End Function

    Public Function GetCheckedMonteure(list As CheckedListBox) As List(Of bnMOBBasis.cls_Monteur)
        Dim result As New List(Of bnMOBBasis.cls_Monteur)

        ' Each checked entry is cast to cls_Monteur, so the box must hold those objects, for
        ' example by being filled from GetMonteure.
        For item = 0 To list.CheckedItems.Count - 1
            result.Add(CType(list.CheckedItems(item), bnMOBBasis.cls_Monteur))
        Next

        Return result
    End Function

    Public Function GetMonteurFromList(persNr As Integer) As bnMOBBasis.cls_Monteur
        Return _monteure.FirstOrDefault(Function(mont) mont.PersonalNr = persNr)
    End Function


End Class
End Namespace
