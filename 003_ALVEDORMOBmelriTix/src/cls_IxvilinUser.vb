''' <summary>
''' Holds a user record as five string fields, all empty by default.
''' </summary>
Public Class cls_IxvilinUser
    Public UserID As String = ""
    Public UserName As String = ""
    Public UserRights As String = ""
    Public MemberIn As String = ""
    Public Adresse As String = ""
End Class
