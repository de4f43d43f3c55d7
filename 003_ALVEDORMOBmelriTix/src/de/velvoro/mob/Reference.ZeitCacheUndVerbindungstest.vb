' Wraps calls to a remote SOAP service on the partial MobService2 client, and declares the
' MobPersonalJahreswert record that one of those calls returns. Each operation has three pieces. A
' blocking method sends its arguments through Invoke and unpacks the returned object array into
' its ByRef parameters. An Async pair sends the same arguments through InvokeAsync. A private
' callback turns the finished call into a typed Completed event. The only per-instance state is
' one lazily created completion delegate per operation, reused by every async call of that
' operation. Host code can cancel a pending async call through CancelAsync, using the userState it
' supplied.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    Partial Public Class MobService2
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Runs when an UpdateBstLagerBuchungWithPosNrAndSplit async call finishes; the event
        ''' itself and its args type are declared with the other partial members of the class.
        ''' </summary>
        Private Sub OnUpdateBstLagerBuchungWithPosNrAndSplitOperationCompleted(ByVal arg As Object)
            ' UpdateBstLagerBuchungWithPosNrAndSplitCompletedEvent is the backing delegate VB
            ' creates for the event; it is Nothing while no handler is attached, and the result is
            ' then dropped without building event args.
            If (Not (Me.UpdateBstLagerBuchungWithPosNrAndSplitCompletedEvent) Is Nothing) Then
                ' The base class always passes an InvokeCompletedEventArgs here, so the cast only
                ' restores the static type; Results, Error, Cancelled and UserState are forwarded
                ' unchanged to the typed args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateBstLagerBuchungWithPosNrAndSplitCompleted(Me, New UpdateBstLagerBuchungWithPosNrAndSplitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal with Wrapped style puts each parameter in an element named after the
        ''' parameter, inside a wrapper element named after the operation. Renaming a parameter or
        ''' reordering the list therefore changes the XML sent and the positions of the results
        ''' unpacked below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBstLagerBelegBuchungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBstLagerBelegBuchungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjektBeleg As String, ByVal sParam1 As String, ByVal sParam2 As String, ByRef oMobBstLagerBelegBuchungen() As MobBstLagerBelegBuchung) As Boolean
            ' Invoke serializes the six arguments in declaration order and blocks until the
            ' response arrives or an exception is thrown. The ByRef array is sent as well, because
            ' ByRef parameters are both input and output in this binding.
            Dim results() As Object = Me.Invoke("GetBstLagerBelegBuchungen", New Object() {AuthCred, oStateInfo, sProjektBeleg, sParam1, sParam2, oMobBstLagerBelegBuchungen})
            ' The results array holds the return value first, then each ByRef parameter in
            ' declaration order. Here results(0) is the Boolean, results(1) is oStateInfo and
            ' results(2) is the booking array, so both caller variables are replaced, not merged.
            oStateInfo = CType(results(1),MobStateInfo)
            oMobBstLagerBelegBuchungen = CType(results(2),MobBstLagerBelegBuchung())
            ' Assigning the ByRef outputs before returning means the caller sees the updated
            ' oStateInfo even when the method returns False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. CancelAsync cannot target such a call by a state of its
        ''' own, and overlapping calls made without a userState share that same key in the base
        ''' class.
        ''' </summary>
        Public Overloads Sub GetBstLagerBelegBuchungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjektBeleg As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobBstLagerBelegBuchungen() As MobBstLagerBelegBuchung)
            Me.GetBstLagerBelegBuchungenAsync(AuthCred, oStateInfo, sProjektBeleg, sParam1, sParam2, oMobBstLagerBelegBuchungen, Nothing)
        End Sub
        
        Public Overloads Sub GetBstLagerBelegBuchungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjektBeleg As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByVal userState As Object)
            ' The delegate is built once per client instance and kept in a field, so repeated
            ' async calls reuse one callback instead of allocating a new one each time.
            If (Me.GetBstLagerBelegBuchungenOperationCompleted Is Nothing) Then
                Me.GetBstLagerBelegBuchungenOperationCompleted = AddressOf Me.OnGetBstLagerBelegBuchungenOperationCompleted
            End If
            ' The async overloads take every argument ByVal. Output values such as the returned
            ' booking array only reach the caller through the event args raised in
            ' OnGetBstLagerBelegBuchungenOperationCompleted.
            Me.InvokeAsync("GetBstLagerBelegBuchungen", New Object() {AuthCred, oStateInfo, sProjektBeleg, sParam1, sParam2, oMobBstLagerBelegBuchungen}, Me.GetBstLagerBelegBuchungenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised on the context captured by InvokeAsync, which in a UI application is normally the
        ''' UI thread, so handlers may touch controls directly.
        ''' </summary>
        Private Sub OnGetBstLagerBelegBuchungenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBstLagerBelegBuchungenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors from the remote call are not thrown here; they travel in
                ' invokeArgs.Error, and a handler must check it before reading results.
                RaiseEvent GetBstLagerBelegBuchungenCompleted(Me, New GetBstLagerBelegBuchungenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same call shape as GetBstLagerBelegBuchungen, but keyed by sProjektnummer and returning
        ''' a MobLieferavis array as the second output.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBestellLieferavisProjekt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBestellLieferavisProjekt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjektnummer As String, ByVal sParam1 As String, ByVal sParam2 As String, ByRef oMobLieferavis() As MobLieferavis) As Boolean
            ' The oMobLieferavis array passed in is serialized with the request; pass Nothing to
            ' send no entries.
            Dim results() As Object = Me.Invoke("GetBestellLieferavisProjekt", New Object() {AuthCred, oStateInfo, sProjektnummer, sParam1, sParam2, oMobLieferavis})
            oStateInfo = CType(results(1),MobStateInfo)
            ' results(2) holds the MobLieferavis array; CType fails with an InvalidCastException
            ' if the response deserializes to another element type.
            oMobLieferavis = CType(results(2),MobLieferavis())
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetBestellLieferavisProjektAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjektnummer As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobLieferavis() As MobLieferavis)
            ' Convenience overload without userState; see the note on
            ' GetBstLagerBelegBuchungenAsync about calls sharing the Nothing key.
            Me.GetBestellLieferavisProjektAsync(AuthCred, oStateInfo, sProjektnummer, sParam1, sParam2, oMobLieferavis, Nothing)
        End Sub
        
        Public Overloads Sub GetBestellLieferavisProjektAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjektnummer As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobLieferavis() As MobLieferavis, ByVal userState As Object)
            ' Lazily creates the callback on first use, so a client that never calls this
            ' operation asynchronously never allocates it.
            If (Me.GetBestellLieferavisProjektOperationCompleted Is Nothing) Then
                Me.GetBestellLieferavisProjektOperationCompleted = AddressOf Me.OnGetBestellLieferavisProjektOperationCompleted
            End If
            ' The argument array must match the order of the blocking method's parameters exactly,
            ' since the same wrapped element layout is used.
            Me.InvokeAsync("GetBestellLieferavisProjekt", New Object() {AuthCred, oStateInfo, sProjektnummer, sParam1, sParam2, oMobLieferavis}, Me.GetBestellLieferavisProjektOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBestellLieferavisProjektOperationCompleted(ByVal arg As Object)
            ' Handlers attached after the call started still receive the event, because the
            ' subscriber check happens only when the call completes.
            If (Not (Me.GetBestellLieferavisProjektCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBestellLieferavisProjektCompleted(Me, New GetBestellLieferavisProjektCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The array parameter is named oMobLieferavis although it carries
        ''' MobBstLagerKommissionsavis items. The name is the XML element name in the wrapped
        ''' request, so it must stay as it is for the service to match it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBstLagerKommissionsavisProjekt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBstLagerKommissionsavisProjekt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjektnummer As String, ByVal sParam1 As String, ByVal sParam2 As String, ByRef oMobLieferavis() As MobBstLagerKommissionsavis) As Boolean
            ' The request layout mirrors GetBestellLieferavisProjekt; only the operation name and
            ' the array element type differ.
            Dim results() As Object = Me.Invoke("GetBstLagerKommissionsavisProjekt", New Object() {AuthCred, oStateInfo, sProjektnummer, sParam1, sParam2, oMobLieferavis})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The cast target must be the MobBstLagerKommissionsavis array type; reusing the
            ' MobLieferavis cast from the neighbouring method would throw at run time.
            oMobLieferavis = CType(results(2),MobBstLagerKommissionsavis())
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetBstLagerKommissionsavisProjektAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjektnummer As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobLieferavis() As MobBstLagerKommissionsavis)
            ' Forwards with a Nothing userState to the full overload below.
            Me.GetBstLagerKommissionsavisProjektAsync(AuthCred, oStateInfo, sProjektnummer, sParam1, sParam2, oMobLieferavis, Nothing)
        End Sub
        
        Public Overloads Sub GetBstLagerKommissionsavisProjektAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjektnummer As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobLieferavis() As MobBstLagerKommissionsavis, ByVal userState As Object)
            ' Each operation keeps its own completion field, so completions of different
            ' operations never reach each other's events.
            If (Me.GetBstLagerKommissionsavisProjektOperationCompleted Is Nothing) Then
                Me.GetBstLagerKommissionsavisProjektOperationCompleted = AddressOf Me.OnGetBstLagerKommissionsavisProjektOperationCompleted
            End If
            ' The outgoing array argument is passed by value; any items the service returns arrive
            ' only through the Completed event args.
            Me.InvokeAsync("GetBstLagerKommissionsavisProjekt", New Object() {AuthCred, oStateInfo, sProjektnummer, sParam1, sParam2, oMobLieferavis}, Me.GetBstLagerKommissionsavisProjektOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBstLagerKommissionsavisProjektOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBstLagerKommissionsavisProjektCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args expose the raw invokeArgs.Results array, laid out like the
                ' blocking method's results: return value first, then the outputs.
                RaiseEvent GetBstLagerKommissionsavisProjektCompleted(Me, New GetBstLagerKommissionsavisProjektCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two ByRef arrays come back from one request. The first is filled from the
        ''' montage-journal slot and the second from the working-time slot, both of type
        ''' MobZeitCache.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetZeitCachePerson", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetZeitCachePerson(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByRef ZeitCachesMontJournItemsContainer() As MobZeitCache, ByRef ZeitCachesArbeitszeitItemsContainer() As MobZeitCache) As Boolean
            ' DatumVon and DatumBis are serialized as XML dateTime values, so the Kind of each
            ' Date affects how the timestamp is written.
            Dim results() As Object = Me.Invoke("GetZeitCachePerson", New Object() {AuthCred, oStateInfo, iPersonalNr, DatumVon, DatumBis, bUebertragenInStdErfassung, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer})
            oStateInfo = CType(results(1),MobStateInfo)
            ' results(2) maps to ZeitCachesMontJournItemsContainer and results(3) to
            ' ZeitCachesArbeitszeitItemsContainer. Swapping the two ByRef parameters in the
            ' signature would swap which list the caller gets.
            ZeitCachesMontJournItemsContainer = CType(results(2),MobZeitCache())
            ZeitCachesArbeitszeitItemsContainer = CType(results(3),MobZeitCache())
            ' The Boolean at results(0) is read last, after both arrays have already been copied
            ' out.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetZeitCachePersonAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByVal ZeitCachesMontJournItemsContainer() As MobZeitCache, ByVal ZeitCachesArbeitszeitItemsContainer() As MobZeitCache)
            ' Passes the incoming arrays unchanged, plus a Nothing userState, to the full async
            ' overload.
            Me.GetZeitCachePersonAsync(AuthCred, oStateInfo, iPersonalNr, DatumVon, DatumBis, bUebertragenInStdErfassung, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer, Nothing)
        End Sub
        
        Public Overloads Sub GetZeitCachePersonAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByVal ZeitCachesMontJournItemsContainer() As MobZeitCache, ByVal ZeitCachesArbeitszeitItemsContainer() As MobZeitCache, ByVal userState As Object)
            ' Lazy delegate setup, identical in pattern to every other async operation on this
            ' client.
            If (Me.GetZeitCachePersonOperationCompleted Is Nothing) Then
                Me.GetZeitCachePersonOperationCompleted = AddressOf Me.OnGetZeitCachePersonOperationCompleted
            End If
            ' Eight arguments in declaration order; the blocking and async paths must stay in step
            ' if the parameter list changes.
            Me.InvokeAsync("GetZeitCachePerson", New Object() {AuthCred, oStateInfo, iPersonalNr, DatumVon, DatumBis, bUebertragenInStdErfassung, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer}, Me.GetZeitCachePersonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetZeitCachePersonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetZeitCachePersonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetZeitCachePersonCompletedEventArgs wraps the same Results array, so its two
                ' MobZeitCache lists sit at indexes 1 and 2 of that array.
                RaiseEvent GetZeitCachePersonCompleted(Me, New GetZeitCachePersonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iLohnarten is the only array passed ByVal here, so it is sent but never read back. The
        ''' three ByRef arrays after it are outputs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetZeitCachePersonSonstige", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetZeitCachePersonSonstige(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByVal iLohnarten() As Integer, ByRef ZeitCachesMontJournItemsContainer() As MobZeitCache, ByRef ZeitCachesArbeitszeitItemsContainer() As MobZeitCache, ByRef PersonalJahreswerte() As MobPersonalJahreswert) As Boolean
            ' Ten arguments are sent, but only the four ByRef values plus the return come back,
            ' giving a five-element results array.
            Dim results() As Object = Me.Invoke("GetZeitCachePersonSonstige", New Object() {AuthCred, oStateInfo, iPersonalNr, DatumVon, DatumBis, bUebertragenInStdErfassung, iLohnarten, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer, PersonalJahreswerte})
            oStateInfo = CType(results(1),MobStateInfo)
            ' iLohnarten occupies no result slot. The first ByRef array after it therefore lands
            ' at results(2): indexes 2, 3 and 4 are the two MobZeitCache lists and the
            ' MobPersonalJahreswert list.
            ZeitCachesMontJournItemsContainer = CType(results(2),MobZeitCache())
            ZeitCachesArbeitszeitItemsContainer = CType(results(3),MobZeitCache())
            ' PersonalJahreswerte is the only operation output here that uses the
            ' MobPersonalJahreswert record declared at the end of this file.
            PersonalJahreswerte = CType(results(4),MobPersonalJahreswert())
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetZeitCachePersonSonstigeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByVal iLohnarten() As Integer, ByVal ZeitCachesMontJournItemsContainer() As MobZeitCache, ByVal ZeitCachesArbeitszeitItemsContainer() As MobZeitCache, ByVal PersonalJahreswerte() As MobPersonalJahreswert)
            ' Short overload; all three output arrays are ignored on return because they are
            ' passed ByVal.
            Me.GetZeitCachePersonSonstigeAsync(AuthCred, oStateInfo, iPersonalNr, DatumVon, DatumBis, bUebertragenInStdErfassung, iLohnarten, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer, PersonalJahreswerte, Nothing)
        End Sub
        
        Public Overloads Sub GetZeitCachePersonSonstigeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iPersonalNr As Integer, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByVal iLohnarten() As Integer, ByVal ZeitCachesMontJournItemsContainer() As MobZeitCache, ByVal ZeitCachesArbeitszeitItemsContainer() As MobZeitCache, ByVal PersonalJahreswerte() As MobPersonalJahreswert, ByVal userState As Object)
            ' Lazy creation of the completion delegate for GetZeitCachePersonSonstige.
            If (Me.GetZeitCachePersonSonstigeOperationCompleted Is Nothing) Then
                Me.GetZeitCachePersonSonstigeOperationCompleted = AddressOf Me.OnGetZeitCachePersonSonstigeOperationCompleted
            End If
            ' The iLohnarten filter is sent in seventh position, matching its place in the
            ' blocking method.
            Me.InvokeAsync("GetZeitCachePersonSonstige", New Object() {AuthCred, oStateInfo, iPersonalNr, DatumVon, DatumBis, bUebertragenInStdErfassung, iLohnarten, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer, PersonalJahreswerte}, Me.GetZeitCachePersonSonstigeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetZeitCachePersonSonstigeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetZeitCachePersonSonstigeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read PersonalJahreswerte from the typed args, not from any variable
                ' passed into the Async call.
                RaiseEvent GetZeitCachePersonSonstigeCompleted(Me, New GetZeitCachePersonSonstigeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iVorgangsArt and sVorgangsNr take the place of the personnel number in
        ''' GetZeitCachePerson; the two returned MobZeitCache lists have the same layout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetZeitCacheVorgang", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetZeitCacheVorgang(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByRef ZeitCachesMontJournItemsContainer() As MobZeitCache, ByRef ZeitCachesArbeitszeitItemsContainer() As MobZeitCache) As Boolean
            ' Nine arguments; the date range and the bUebertragenInStdErfassung flag follow the
            ' two process identifiers.
            Dim results() As Object = Me.Invoke("GetZeitCacheVorgang", New Object() {AuthCred, oStateInfo, iVorgangsArt, sVorgangsNr, DatumVon, DatumBis, bUebertragenInStdErfassung, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer})
            oStateInfo = CType(results(1),MobStateInfo)
            ' As in GetZeitCachePerson, results(2) and results(3) are the two MobZeitCache lists,
            ' after oStateInfo at results(1).
            ZeitCachesMontJournItemsContainer = CType(results(2),MobZeitCache())
            ZeitCachesArbeitszeitItemsContainer = CType(results(3),MobZeitCache())
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetZeitCacheVorgangAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByVal ZeitCachesMontJournItemsContainer() As MobZeitCache, ByVal ZeitCachesArbeitszeitItemsContainer() As MobZeitCache)
            ' Delegates with userState Nothing.
            Me.GetZeitCacheVorgangAsync(AuthCred, oStateInfo, iVorgangsArt, sVorgangsNr, DatumVon, DatumBis, bUebertragenInStdErfassung, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer, Nothing)
        End Sub
        
        Public Overloads Sub GetZeitCacheVorgangAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal DatumVon As Date, ByVal DatumBis As Date, ByVal bUebertragenInStdErfassung As Boolean, ByVal ZeitCachesMontJournItemsContainer() As MobZeitCache, ByVal ZeitCachesArbeitszeitItemsContainer() As MobZeitCache, ByVal userState As Object)
            ' Lazy delegate creation; the field is never reset, so the callback lives as long as
            ' the client.
            If (Me.GetZeitCacheVorgangOperationCompleted Is Nothing) Then
                Me.GetZeitCacheVorgangOperationCompleted = AddressOf Me.OnGetZeitCacheVorgangOperationCompleted
            End If
            ' The argument order here must match GetZeitCacheVorgang, since both paths build the
            ' same wrapped request.
            Me.InvokeAsync("GetZeitCacheVorgang", New Object() {AuthCred, oStateInfo, iVorgangsArt, sVorgangsNr, DatumVon, DatumBis, bUebertragenInStdErfassung, ZeitCachesMontJournItemsContainer, ZeitCachesArbeitszeitItemsContainer}, Me.GetZeitCacheVorgangOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetZeitCacheVorgangOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetZeitCacheVorgangCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion is routed only to GetZeitCacheVorgangCompleted handlers.
                RaiseEvent GetZeitCacheVorgangCompleted(Me, New GetZeitCacheVorgangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both parameters are ByVal, so the response carries only the String return value. Any
        ''' change the service makes to the state info does not reach the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/CheckVerbindungstest", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckVerbindungstest(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo) As String
            ' Only results(0) is read; the response has no ByRef outputs to unpack.
            Dim results() As Object = Me.Invoke("CheckVerbindungstest", New Object() {AuthCred, oStateInfo})
            ' CType of a missing element yields Nothing for String, so callers must handle a
            ' Nothing reply.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckVerbindungstestAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            ' Convenience overload with no userState.
            Me.CheckVerbindungstestAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub CheckVerbindungstestAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            ' Same lazy delegate pattern as the other operations.
            If (Me.CheckVerbindungstestOperationCompleted Is Nothing) Then
                Me.CheckVerbindungstestOperationCompleted = AddressOf Me.OnCheckVerbindungstestOperationCompleted
            End If
            ' Sends only the credentials and state info; the reply string arrives in
            ' CheckVerbindungstestCompletedEventArgs.
            Me.InvokeAsync("CheckVerbindungstest", New Object() {AuthCred, oStateInfo}, Me.CheckVerbindungstestOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckVerbindungstestOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckVerbindungstestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised even when the call failed or was cancelled; handlers tell these cases
                ' apart through Error and Cancelled.
                RaiseEvent CheckVerbindungstestCompleted(Me, New CheckVerbindungstestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations, oStateInfo is the last parameter. sConnectionInformation,
        ''' the first ByRef parameter, therefore takes the first output slot.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/CheckVerbindungstestForAccount", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckVerbindungstestForAccount(ByVal AuthCred As MobCredentials, ByVal sAccount As String, ByRef sConnectionInformation As String, ByRef oStateInfo As MobStateInfo) As String
            ' sConnectionInformation is sent as input too, because ByRef makes it an in/out
            ' element.
            Dim results() As Object = Me.Invoke("CheckVerbindungstestForAccount", New Object() {AuthCred, sAccount, sConnectionInformation, oStateInfo})
            ' results(1) is sConnectionInformation and results(2) is oStateInfo. This is the
            ' reverse of the other operations, where results(1) is always the state info, so
            ' copying code between methods must respect it.
            sConnectionInformation = CType(results(1),String)
            oStateInfo = CType(results(2),MobStateInfo)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckVerbindungstestForAccountAsync(ByVal AuthCred As MobCredentials, ByVal sAccount As String, ByVal sConnectionInformation As String, ByVal oStateInfo As MobStateInfo)
            ' Forwards with a Nothing userState.
            Me.CheckVerbindungstestForAccountAsync(AuthCred, sAccount, sConnectionInformation, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub CheckVerbindungstestForAccountAsync(ByVal AuthCred As MobCredentials, ByVal sAccount As String, ByVal sConnectionInformation As String, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            ' Lazy creation of the account-test completion delegate.
            If (Me.CheckVerbindungstestForAccountOperationCompleted Is Nothing) Then
                Me.CheckVerbindungstestForAccountOperationCompleted = AddressOf Me.OnCheckVerbindungstestForAccountOperationCompleted
            End If
            ' Argument order follows the blocking method, with oStateInfo last.
            Me.InvokeAsync("CheckVerbindungstestForAccount", New Object() {AuthCred, sAccount, sConnectionInformation, oStateInfo}, Me.CheckVerbindungstestForAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckVerbindungstestForAccountOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckVerbindungstestForAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The account-test reply and the updated connection information are both read from
                ' the typed args.
                RaiseEvent CheckVerbindungstestForAccountCompleted(Me, New CheckVerbindungstestForAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base CancelAsync is not public; Shadows republishes it so callers can cancel a
        ''' pending async call by the same userState they passed to an Async method.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Reports True only for an absolute URL whose host is literally localhost (any letter
        ''' case) and whose port is 1024 or above. Nothing and String.Empty short-circuit to False
        ''' before any parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed address,
            ' so only absolute URLs reach the checks below.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions must hold. For example, localhost on port 8080 gives True, and
            ' localhost without a port uses the default 80 and gives False. A numeric loopback
            ' address also gives False, because the host is compared as text.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobPersonalJahreswert
        
        ''' <summary>
        ''' Each property of this record maps to an XML element of the same name in the service
        ''' namespace set by the XmlType attribute. The backing fields are value types, so an
        ''' element missing from a response leaves 0, indistinguishable from a sent 0.
        ''' </summary>
        Private iIDField As Integer
        
        ''' <summary>
        ''' Integer fields start at 0 until the serializer or a caller assigns them.
        ''' </summary>
        Private jahreszahlField As Integer
        
        Private personalNummerField As Integer
        
        ''' <summary>
        ''' Decimal keeps the exact value of an xs:decimal element, so fractional amounts round-trip
        ''' without binary rounding.
        ''' </summary>
        Private eBUrlaubField As Decimal
        
        Private eBKrankField As Decimal
        
        ''' <summary>
        ''' Defaults to 0D like the other Decimal fields when its element is absent from the
        ''' response.
        ''' </summary>
        Private eBGleitzeitField As Decimal
        
        ''' <summary>
        ''' Read independently of urlaubNeuField; the record itself computes nothing from one field
        ''' to another.
        ''' </summary>
        Private urlaubsAnspruchField As Decimal
        
        Private urlaubNeuField As Decimal
        
        ''' <summary>
        ''' XmlSerializer needs public read-write properties, so every property here has both a
        ''' getter and a setter and no validation.
        ''' </summary>
        Public Property iID() As Integer
            Get
                Return Me.iIDField
            End Get
            Set
                Me.iIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accepts any Integer; the record itself enforces no range.
        ''' </summary>
        Public Property Jahreszahl() As Integer
            Get
                Return Me.jahreszahlField
            End Get
            Set
                Me.jahreszahlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds a personnel number as an Integer, matching the iPersonalNr parameter type used by
        ''' the calls above.
        ''' </summary>
        Public Property PersonalNummer() As Integer
            Get
                Return Me.personalNummerField
            End Get
            Set
                Me.personalNummerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Negative values are stored as given; any check belongs to the caller.
        ''' </summary>
        Public Property EBUrlaub() As Decimal
            Get
                Return Me.eBUrlaubField
            End Get
            Set
                Me.eBUrlaubField = value
            End Set
        End Property
        
        Public Property EBKrank() As Decimal
            Get
                Return Me.eBKrankField
            End Get
            Set
                Me.eBKrankField = value
            End Set
        End Property
        
        Public Property EBGleitzeit() As Decimal
            Get
                Return Me.eBGleitzeitField
            End Get
            Set
                Me.eBGleitzeitField = value
            End Set
        End Property
        
        Public Property UrlaubsAnspruch() As Decimal
            Get
                Return Me.urlaubsAnspruchField
            End Get
            Set
                Me.urlaubsAnspruchField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last mapped property; a property added after it is serialized after it, because
        ''' XmlSerializer writes elements in declaration order.
        ''' </summary>
        Public Property UrlaubNeu() As Decimal
            Get
                Return Me.urlaubNeuField
            End Get
            Set
                Me.urlaubNeuField = value
            End Set
        End Property
    End Class
    
End Namespace
