' Delegates of the proxies' *Completed events (the generated files lack them).
Namespace wsservice

    ''' <summary>
    ''' Each delegate takes the CompletedEventArgs class of the same operation name; its typed
    ''' properties read fixed slots of the results array and throw if the call failed or was
    ''' cancelled.
    ''' </summary>
    Public Delegate Sub CheckPositionsDatenReadyCompletedEventHandler(ByVal sender As Object, ByVal e As CheckPositionsDatenReadyCompletedEventArgs)
    Public Delegate Sub CheckPositionsDatenReadyIDSCompletedEventHandler(ByVal sender As Object, ByVal e As CheckPositionsDatenReadyIDSCompletedEventArgs)
    Public Delegate Sub ClearDatabaseCompletedEventHandler(ByVal sender As Object, ByVal e As ClearDatabaseCompletedEventArgs)
    Public Delegate Sub GetGrosshaendlerCompletedEventHandler(ByVal sender As Object, ByVal e As GetGrosshaendlerCompletedEventArgs)
    Public Delegate Sub GetHeatingLabelDatenIDSCompletedEventHandler(ByVal sender As Object, ByVal e As GetHeatingLabelDatenIDSCompletedEventArgs)
    Public Delegate Sub GetLieferantenIDZuordnungWebSiteCompletedEventHandler(ByVal sender As Object, ByVal e As GetLieferantenIDZuordnungWebSiteCompletedEventArgs)
    Public Delegate Sub GetParameterCompletedEventHandler(ByVal sender As Object, ByVal e As GetParameterCompletedEventArgs)
    Public Delegate Sub GetPositionsDatenCompletedEventHandler(ByVal sender As Object, ByVal e As GetPositionsDatenCompletedEventArgs)
    Public Delegate Sub GetPositionsDatenIDSCompletedEventHandler(ByVal sender As Object, ByVal e As GetPositionsDatenIDSCompletedEventArgs)
    Public Delegate Sub GetRequestIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetRequestIdCompletedEventArgs)
    Public Delegate Sub IDSArtikelsucheCompletedEventHandler(ByVal sender As Object, ByVal e As IDSArtikelsucheCompletedEventArgs)
    ''' <summary>
    ''' Its arguments expose Result, RequestId, WebHTMLCode, iMillisecPolling and RequestPassword in
    ''' slots 0 to 4.
    ''' </summary>
    Public Delegate Sub IDSGetRequestIdWKECompletedEventHandler(ByVal sender As Object, ByVal e As IDSGetRequestIdWKECompletedEventArgs)
    Public Delegate Sub IDSOpenArtikelDetailansichtCompletedEventHandler(ByVal sender As Object, ByVal e As IDSOpenArtikelDetailansichtCompletedEventArgs)
    ''' <summary>
    ''' Shares the six-slot layout of IDSUploadHeatingLabel, where RequestId is in slot 2 and
    ''' optMessage in slot 3.
    ''' </summary>
    Public Delegate Sub IDSUploadBestellungCompletedEventHandler(ByVal sender As Object, ByVal e As IDSUploadBestellungCompletedEventArgs)
    Public Delegate Sub IDSUploadHeatingLabelCompletedEventHandler(ByVal sender As Object, ByVal e As IDSUploadHeatingLabelCompletedEventArgs)
    Public Delegate Sub OpenArtikelDetailansichtCompletedEventHandler(ByVal sender As Object, ByVal e As OpenArtikelDetailansichtCompletedEventArgs)
    Public Delegate Sub UploadBestellungCompletedEventHandler(ByVal sender As Object, ByVal e As UploadBestellungCompletedEventArgs)

End Namespace

Namespace wsanwenderindividuelleauskuenfte

    ''' <summary>
    ''' Type of the AnwenderIndividuelleAuskuenfte client's GetIndividuelleAuskunftCompleted event;
    ''' the delegate of the same name in wsanwenderindividuelleauskuenfteSHKGH20 is a separate type
    ''' and cannot be swapped for it.
    ''' </summary>
    Public Delegate Sub GetIndividuelleAuskunftCompletedEventHandler(ByVal sender As Object, ByVal e As GetIndividuelleAuskunftCompletedEventArgs)

    ' Request and process of this service are those of the same service under
    ' wsanwenderindividuelleauskuenfteSHKGH20; a type name of their own keeps the serializer from
    ' seeing two types under one XML name (the elements and their unqualified fields stay the same).
    <System.Xml.Serialization.XmlTypeAttribute("GetIndividuelleAuskunftKWP", [Namespace]:="http://service.shk-connect.de")>
    Public Class GetIndividuelleAuskunft
        Inherits wsanwenderindividuelleauskuenfteSHKGH20.GetIndividuelleAuskunft
    End Class

    ''' <summary>
    ''' GetIndividuelleAuskunftResponse.Prozessliste is typed to this class, so reply items
    ''' deserialize as ProzessKWP while keeping the inherited unqualified Prozesscode and URL
    ''' elements.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("ProzessKWP", [Namespace]:="http://service.shk-connect.de")>
    Public Class Prozess
        Inherits wsanwenderindividuelleauskuenfteSHKGH20.Prozess
    End Class

End Namespace
