''' <summary>
''' Shared members of the Aufmass tab. ctrlAufmassErfassung imports this class for its shared
''' members; the capture control currently uses none of them, so the class holds no members.
''' </summary>
Friend NotInheritable Class clsAufmassTab
    Private Sub New()
    End Sub
End Class
