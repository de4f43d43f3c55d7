Namespace wsanwenderindividuelleauskuenfteSHKGH20

    ''' <summary>
    ''' One process of the answer's Prozessliste: its code and the address where the wholesaler's
    ''' shop takes it up.
    ''' </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.shk-connect.de")>
    Public Class Prozess
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Prozesscode As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property URL As String
    End Class

    Public Delegate Sub GetIndividuelleAuskunftCompletedEventHandler(ByVal sender As Object, ByVal e As GetIndividuelleAuskunftCompletedEventArgs)

End Namespace
