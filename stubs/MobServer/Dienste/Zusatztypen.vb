' Stand-in for the company server: wire types the server needs that sit in a proxy file it can't take
' in (Reference.ZeitCacheUndVerbindungstest.vb also holds part of the proxy class). Same XML names and namespace as there.
Imports System.Xml.Serialization

Namespace de.velvoro.mob

    <XmlType([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobPersonalJahreswert
        Public Property iID As Integer
        Public Property Jahreszahl As Integer
        Public Property PersonalNummer As Integer
        Public Property EBUrlaub As Decimal
        Public Property EBKrank As Decimal
        Public Property EBGleitzeit As Decimal
        Public Property UrlaubsAnspruch As Decimal
        Public Property UrlaubNeu As Decimal
    End Class

End Namespace
