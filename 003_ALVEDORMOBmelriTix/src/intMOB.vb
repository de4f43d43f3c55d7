''' <summary>
''' Requires one init function taking settings and connector objects ByRef and returning a Boolean.
''' </summary>
Public Interface intMOB

    Function init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As Boolean

End Interface
