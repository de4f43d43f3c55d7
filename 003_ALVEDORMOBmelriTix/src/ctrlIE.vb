''' <summary>
''' An empty class with no members. It has no access modifier, so it is Friend.
''' </summary>
Class ctrlIE

End Class
