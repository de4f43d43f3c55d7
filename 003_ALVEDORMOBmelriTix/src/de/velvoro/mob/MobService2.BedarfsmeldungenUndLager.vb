' Client-side SOAP calls to the MobService2 web service for Bedarfsmeldungen, Lager data,
' Buchungsautomat XML and Gumv data, built on SoapHttpClientProtocol. Each operation follows the
' same pattern. A synchronous function sends its arguments through Invoke and unpacks the result
' array. A short Async overload forwards with a Nothing userState, and a full Async overload
' caches a completion delegate and calls InvokeAsync. A private handler turns the
' InvokeCompletedEventArgs into the operation's Completed event. Every call carries the
' credentials and a MobStateInfo: the synchronous versions write the server's returned state back
' into the caller's ByRef variable, while the asynchronous versions deliver it only through the
' event arguments.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    Partial Public Class MobService2
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub ReturnBedarfsMeldung2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retBedarfsMeldung As MobBedarfsMeldungContainer, ByVal sIxvilinUser As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and then kept on
            ' the instance, so later calls of this operation reuse the same callback object.
            If (Me.ReturnBedarfsMeldung2OperationCompleted Is Nothing) Then
                Me.ReturnBedarfsMeldung2OperationCompleted = AddressOf Me.OnReturnBedarfsMeldung2OperationCompleted
            End If
            ' InvokeAsync returns at once. The four values are serialized in the order listed, and
            ' that order must match the operation's SOAP parameter order. userState comes back
            ' unchanged in the completion arguments, so a caller with several calls in flight can
            ' tell them apart or cancel one through CancelAsync.
            Me.InvokeAsync("ReturnBedarfsMeldung2", New Object() {AuthCred, oStateInfo, retBedarfsMeldung, sIxvilinUser}, Me.ReturnBedarfsMeldung2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, whether through success, fault or cancellation. arg is
        ''' typed Object because it arrives through a SendOrPostCallback, and the protocol posts it
        ''' to the synchronization context captured when the call began, so a UI caller receives the
        ''' event on its own thread.
        ''' </summary>
        Private Sub OnReturnBedarfsMeldung2OperationCompleted(ByVal arg As Object)
            ' ReturnBedarfsMeldung2CompletedEvent is the backing field Visual Basic generates for
            ' the event; testing it skips the cast and the allocation of event arguments when
            ' nobody has subscribed.
            If (Not (Me.ReturnBedarfsMeldung2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on untouched. A server fault
                ' or transport failure does not throw here but travels in Error, so handlers must
                ' check it before reading results.
                RaiseEvent ReturnBedarfsMeldung2Completed(Me, New ReturnBedarfsMeldung2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ConfirmNewBedarfsMeldung", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConfirmNewBedarfsMeldung(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iBedarfsmeldungID As Integer) As Boolean
            ' Invoke blocks until the response arrives and throws on a SOAP fault or transport
            ' error. The name string is used to find this method's SoapDocumentMethodAttribute, so
            ' renaming the function without changing the string breaks the call.
            Dim results() As Object = Me.Invoke("ConfirmNewBedarfsMeldung", New Object() {AuthCred, oStateInfo, iBedarfsmeldungID})
            ' The result array holds the return value at index 0, followed by each ByRef parameter
            ' in declaration order. The single ByRef oStateInfo therefore sits at index 1 and
            ' replaces the caller's object with the state the server sent back.
            oStateInfo = CType(results(1),MobStateInfo)
            ' If the response carries no value, CType converts Nothing to False, so an absent
            ' answer reads the same as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConfirmNewBedarfsMeldungAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iBedarfsmeldungID As Integer)
            ' With Nothing as userState, the completion event reports Nothing in UserState, and
            ' this call has no token of its own for CancelAsync.
            Me.ConfirmNewBedarfsMeldungAsync(AuthCred, oStateInfo, iBedarfsmeldungID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConfirmNewBedarfsMeldungAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iBedarfsmeldungID As Integer, ByVal userState As Object)
            ' The same lazy initialization as for the other operations: one delegate per operation
            ' per instance, built only when an asynchronous call is first made.
            If (Me.ConfirmNewBedarfsMeldungOperationCompleted Is Nothing) Then
                Me.ConfirmNewBedarfsMeldungOperationCompleted = AddressOf Me.OnConfirmNewBedarfsMeldungOperationCompleted
            End If
            ' oStateInfo is passed ByVal here, so the state the server returns never reaches the
            ' caller's variable; it can only be read from the Results of the completion event, at
            ' the same index 1 as in the synchronous call.
            Me.InvokeAsync("ConfirmNewBedarfsMeldung", New Object() {AuthCred, oStateInfo, iBedarfsmeldungID}, Me.ConfirmNewBedarfsMeldungOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the protocol's generic callback to the operation-specific event, so subscribers
        ''' receive typed arguments instead of a raw object array.
        ''' </summary>
        Private Sub OnConfirmNewBedarfsMeldungOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConfirmNewBedarfsMeldungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is the same shape Invoke returns synchronously: the Boolean at
                ' index 0 and the updated MobStateInfo at index 1.
                RaiseEvent ConfirmNewBedarfsMeldungCompleted(Me, New ConfirmNewBedarfsMeldungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBedarfsmeldungenCheck", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBedarfsmeldungenCheck(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal getBMIDs() As Integer) As MobBedarfsMeldungenContainer
            ' getBMIDs is serialized as an array of integers. Nothing and an empty array are not
            ' written the same way in the XML, so the server may treat them differently.
            Dim results() As Object = Me.Invoke("GetBedarfsmeldungenCheck", New Object() {AuthCred, oStateInfo, getBMIDs})
            ' Index 1 again holds the returned MobStateInfo, because oStateInfo is the only ByRef
            ' parameter of this operation.
            oStateInfo = CType(results(1),MobStateInfo)
            ' An absent container in the response stays Nothing after the cast, so callers should
            ' check for Nothing before reading it.
            Return CType(results(0),MobBedarfsMeldungenContainer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBedarfsmeldungenCheckAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal getBMIDs() As Integer)
            ' Forwards to the full overload with no user state; the single-call convenience form.
            Me.GetBedarfsmeldungenCheckAsync(AuthCred, oStateInfo, getBMIDs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBedarfsmeldungenCheckAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal getBMIDs() As Integer, ByVal userState As Object)
            ' The cached delegate points at OnGetBedarfsmeldungenCheckOperationCompleted, which
            ' raises GetBedarfsmeldungenCheckCompleted once the response or error is in.
            If (Me.GetBedarfsmeldungenCheckOperationCompleted Is Nothing) Then
                Me.GetBedarfsmeldungenCheckOperationCompleted = AddressOf Me.OnGetBedarfsmeldungenCheckOperationCompleted
            End If
            ' The three values must keep this order, because the protocol maps array positions to
            ' the parameter names of the synchronous method.
            Me.InvokeAsync("GetBedarfsmeldungenCheck", New Object() {AuthCred, oStateInfo, getBMIDs}, Me.GetBedarfsmeldungenCheckOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised once per completed call, including cancelled ones, where Cancelled is True and
        ''' Results should not be used.
        ''' </summary>
        Private Sub OnGetBedarfsmeldungenCheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBedarfsmeldungenCheckCompletedEvent) Is Nothing) Then
                ' The cast cannot fail in practice for this callback, because InvokeAsync always
                ' hands its callback an InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBedarfsmeldungenCheckCompleted(Me, New GetBedarfsmeldungenCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBedarfsmeldungenCheck2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBedarfsmeldungenCheck2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal getBMIDs() As Integer) As MobBedarfsMeldungenContainer
            ' Takes the same arguments as GetBedarfsmeldungenCheck but sends a different SOAP
            ' action. The operation name string alone decides which server operation runs, so the
            ' two must not be swapped.
            Dim results() As Object = Me.Invoke("GetBedarfsmeldungenCheck2", New Object() {AuthCred, oStateInfo, getBMIDs})
            ' The returned state replaces the caller's oStateInfo even though the return type is a
            ' container; both come from the same response.
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobBedarfsMeldungenContainer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBedarfsmeldungenCheck2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal getBMIDs() As Integer)
            ' Same forwarding pattern, bound to the "2" operation's own overload and event.
            Me.GetBedarfsmeldungenCheck2Async(AuthCred, oStateInfo, getBMIDs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBedarfsmeldungenCheck2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal getBMIDs() As Integer, ByVal userState As Object)
            ' Keeps a separate delegate from GetBedarfsmeldungenCheck, so completions of the two
            ' operations raise their own events and never cross.
            If (Me.GetBedarfsmeldungenCheck2OperationCompleted Is Nothing) Then
                Me.GetBedarfsmeldungenCheck2OperationCompleted = AddressOf Me.OnGetBedarfsmeldungenCheck2OperationCompleted
            End If
            ' The name string here must match GetBedarfsmeldungenCheck2 exactly, or the protocol
            ' cannot find the method's SOAP metadata.
            Me.InvokeAsync("GetBedarfsmeldungenCheck2", New Object() {AuthCred, oStateInfo, getBMIDs}, Me.GetBedarfsmeldungenCheck2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBedarfsmeldungenCheck2OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBedarfsmeldungenCheck2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers subscribed to GetBedarfsmeldungenCheckCompleted do not see this call;
                ' only GetBedarfsmeldungenCheck2Completed is raised.
                RaiseEvent GetBedarfsmeldungenCheck2Completed(Me, New GetBedarfsmeldungenCheck2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBedarfsmeldungenFuerVorgang", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBedarfsmeldungenFuerVorgang(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String) As MobBedarfsMeldungenContainer
            ' iAnzTreffer, iVorgangsArt and sVorgangsNr go as the third to fifth elements in this
            ' order. Swapping the two integers would still compile but would send each value under
            ' the other's element name.
            Dim results() As Object = Me.Invoke("GetBedarfsmeldungenFuerVorgang", New Object() {AuthCred, oStateInfo, iAnzTreffer, iVorgangsArt, sVorgangsNr})
            ' As in every synchronous call here, the ByRef state at index 1 is applied before the
            ' return value is cast, so the caller's state is updated even if that cast fails.
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobBedarfsMeldungenContainer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBedarfsmeldungenFuerVorgangAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String)
            ' Forwards all five operation arguments unchanged and adds Nothing as userState.
            Me.GetBedarfsmeldungenFuerVorgangAsync(AuthCred, oStateInfo, iAnzTreffer, iVorgangsArt, sVorgangsNr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBedarfsmeldungenFuerVorgangAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal userState As Object)
            ' Delegate cached once per instance for GetBedarfsmeldungenFuerVorgang.
            If (Me.GetBedarfsmeldungenFuerVorgangOperationCompleted Is Nothing) Then
                Me.GetBedarfsmeldungenFuerVorgangOperationCompleted = AddressOf Me.OnGetBedarfsmeldungenFuerVorgangOperationCompleted
            End If
            ' The five values mirror the synchronous call's array; the asynchronous path builds
            ' its own copy of the list, so both must be changed together when the signature
            ' changes.
            Me.InvokeAsync("GetBedarfsmeldungenFuerVorgang", New Object() {AuthCred, oStateInfo, iAnzTreffer, iVorgangsArt, sVorgangsNr}, Me.GetBedarfsmeldungenFuerVorgangOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked on the captured synchronization context after the request finishes.
        ''' </summary>
        Private Sub OnGetBedarfsmeldungenFuerVorgangOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBedarfsmeldungenFuerVorgangCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments wrap the raw Results array, whose index 0 holds the
                ' MobBedarfsMeldungenContainer.
                RaiseEvent GetBedarfsmeldungenFuerVorgangCompleted(Me, New GetBedarfsmeldungenFuerVorgangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBedarfsmeldungenFuerVorgang2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBedarfsmeldungenFuerVorgang2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String) As MobBedarfsMeldungenContainer
            ' Same five arguments and return type as GetBedarfsmeldungenFuerVorgang, but a
            ' separate SOAP action and therefore a separate server operation.
            Dim results() As Object = Me.Invoke("GetBedarfsmeldungenFuerVorgang2", New Object() {AuthCred, oStateInfo, iAnzTreffer, iVorgangsArt, sVorgangsNr})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Nothing is returned unchanged if the response has no container element.
            Return CType(results(0),MobBedarfsMeldungenContainer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBedarfsmeldungenFuerVorgang2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String)
            ' Convenience overload without user state.
            Me.GetBedarfsmeldungenFuerVorgang2Async(AuthCred, oStateInfo, iAnzTreffer, iVorgangsArt, sVorgangsNr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBedarfsmeldungenFuerVorgang2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal userState As Object)
            ' Separate cached delegate, so this operation reports only through
            ' GetBedarfsmeldungenFuerVorgang2Completed.
            If (Me.GetBedarfsmeldungenFuerVorgang2OperationCompleted Is Nothing) Then
                Me.GetBedarfsmeldungenFuerVorgang2OperationCompleted = AddressOf Me.OnGetBedarfsmeldungenFuerVorgang2OperationCompleted
            End If
            ' The argument order is identical to the synchronous GetBedarfsmeldungenFuerVorgang2
            ' call.
            Me.InvokeAsync("GetBedarfsmeldungenFuerVorgang2", New Object() {AuthCred, oStateInfo, iAnzTreffer, iVorgangsArt, sVorgangsNr}, Me.GetBedarfsmeldungenFuerVorgang2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBedarfsmeldungenFuerVorgang2OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBedarfsmeldungenFuerVorgang2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are forwarded exactly as received from the
                ' protocol.
                RaiseEvent GetBedarfsmeldungenFuerVorgang2Completed(Me, New GetBedarfsmeldungenFuerVorgang2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetLagerbestandinformationen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLagerbestandinformationen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal lArtikelnummerkeys() As String) As MOBLagerbestandsinfo()
            ' lArtikelnummerkeys is sent as a string array in the third position; the response is
            ' read back as an array of MOBLagerbestandsinfo.
            Dim results() As Object = Me.Invoke("GetLagerbestandinformationen", New Object() {AuthCred, oStateInfo, lArtikelnummerkeys})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The cast is an array reference conversion. A response without the array yields
            ' Nothing, not an empty array, so callers should test for Nothing before iterating.
            Return CType(results(0),MOBLagerbestandsinfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLagerbestandinformationenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal lArtikelnummerkeys() As String)
            ' Forwards with no user state.
            Me.GetLagerbestandinformationenAsync(AuthCred, oStateInfo, lArtikelnummerkeys, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLagerbestandinformationenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal lArtikelnummerkeys() As String, ByVal userState As Object)
            ' Delegate created on first use for the stock-information operation.
            If (Me.GetLagerbestandinformationenOperationCompleted Is Nothing) Then
                Me.GetLagerbestandinformationenOperationCompleted = AddressOf Me.OnGetLagerbestandinformationenOperationCompleted
            End If
            ' The integer-free argument list is just credentials, state and the string keys, in
            ' the order the server expects.
            Me.InvokeAsync("GetLagerbestandinformationen", New Object() {AuthCred, oStateInfo, lArtikelnummerkeys}, Me.GetLagerbestandinformationenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLagerbestandinformationenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLagerbestandinformationenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers read the array from the typed arguments; the raw Results index 0
                ' holds it.
                RaiseEvent GetLagerbestandinformationenCompleted(Me, New GetLagerbestandinformationenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetLagerinventurinfos", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLagerinventurinfos(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal lVzIds() As Integer) As MOBLagerInventurInfoQualifiziert()
            ' lVzIds is sent as an integer array, and the answer comes back as an array of
            ' MOBLagerInventurInfoQualifiziert.
            Dim results() As Object = Me.Invoke("GetLagerinventurinfos", New Object() {AuthCred, oStateInfo, lVzIds})
            oStateInfo = CType(results(1),MobStateInfo)
            ' As with the other array results, Nothing passes through the cast unchanged.
            Return CType(results(0),MOBLagerInventurInfoQualifiziert())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLagerinventurinfosAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal lVzIds() As Integer)
            ' Forwards the id array and a Nothing user state.
            Me.GetLagerinventurinfosAsync(AuthCred, oStateInfo, lVzIds, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLagerinventurinfosAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal lVzIds() As Integer, ByVal userState As Object)
            ' Cached delegate for GetLagerinventurinfos completions.
            If (Me.GetLagerinventurinfosOperationCompleted Is Nothing) Then
                Me.GetLagerinventurinfosOperationCompleted = AddressOf Me.OnGetLagerinventurinfosOperationCompleted
            End If
            ' The id array is passed by reference into the argument list, so changing it before
            ' the request is serialized could alter what is sent.
            Me.InvokeAsync("GetLagerinventurinfos", New Object() {AuthCred, oStateInfo, lVzIds}, Me.GetLagerinventurinfosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLagerinventurinfosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLagerinventurinfosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised once per call with the typed inventory results or the error.
                RaiseEvent GetLagerinventurinfosCompleted(Me, New GetLagerinventurinfosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetLagerartikelByTextsuche", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLagerartikelByTextsuche(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sSuchtext As String, ByVal iAnzTreffer As Integer, ByVal lLagerOrtEingrenzung() As Integer) As cls_LagerArtikelQualifikation()
            ' Five values: sSuchtext, iAnzTreffer and the integer array lLagerOrtEingrenzung
            ' follow credentials and state in this order.
            Dim results() As Object = Me.Invoke("GetLagerartikelByTextsuche", New Object() {AuthCred, oStateInfo, sSuchtext, iAnzTreffer, lLagerOrtEingrenzung})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Returns an array of cls_LagerArtikelQualifikation, or Nothing if the response
            ' carries none.
            Return CType(results(0),cls_LagerArtikelQualifikation())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLagerartikelByTextsucheAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sSuchtext As String, ByVal iAnzTreffer As Integer, ByVal lLagerOrtEingrenzung() As Integer)
            ' Forwards all three search arguments unchanged.
            Me.GetLagerartikelByTextsucheAsync(AuthCred, oStateInfo, sSuchtext, iAnzTreffer, lLagerOrtEingrenzung, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLagerartikelByTextsucheAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sSuchtext As String, ByVal iAnzTreffer As Integer, ByVal lLagerOrtEingrenzung() As Integer, ByVal userState As Object)
            ' Delegate cached once per instance for the text search.
            If (Me.GetLagerartikelByTextsucheOperationCompleted Is Nothing) Then
                Me.GetLagerartikelByTextsucheOperationCompleted = AddressOf Me.OnGetLagerartikelByTextsucheOperationCompleted
            End If
            ' Must list the same five values in the same order as the synchronous
            ' GetLagerartikelByTextsuche.
            Me.InvokeAsync("GetLagerartikelByTextsuche", New Object() {AuthCred, oStateInfo, sSuchtext, iAnzTreffer, lLagerOrtEingrenzung}, Me.GetLagerartikelByTextsucheOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLagerartikelByTextsucheOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLagerartikelByTextsucheCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the result array together with Error and Cancelled for this
                ' search.
                RaiseEvent GetLagerartikelByTextsucheCompleted(Me, New GetLagerartikelByTextsucheCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetLagerOrte", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLagerOrte(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer) As cls_Lagerorte()
            ' Besides credentials and state, only iAnzTreffer is sent.
            Dim results() As Object = Me.Invoke("GetLagerOrte", New Object() {AuthCred, oStateInfo, iAnzTreffer})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Result array of cls_Lagerorte, or Nothing when the response holds no array.
            Return CType(results(0),cls_Lagerorte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLagerOrteAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer)
            ' Forwards iAnzTreffer with no user state.
            Me.GetLagerOrteAsync(AuthCred, oStateInfo, iAnzTreffer, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLagerOrteAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal userState As Object)
            ' Cached delegate for GetLagerOrte completions.
            If (Me.GetLagerOrteOperationCompleted Is Nothing) Then
                Me.GetLagerOrteOperationCompleted = AddressOf Me.OnGetLagerOrteOperationCompleted
            End If
            ' Three values in the order of the synchronous signature.
            Me.InvokeAsync("GetLagerOrte", New Object() {AuthCred, oStateInfo, iAnzTreffer}, Me.GetLagerOrteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLagerOrteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLagerOrteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetLagerOrteCompleted with the typed wrapper around the raw results.
                RaiseEvent GetLagerOrteCompleted(Me, New GetLagerOrteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ReturnBuchungsautomatXML", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReturnBuchungsautomatXML(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef retBAXML As cls_BuchungsAutomatXML) As Boolean
            ' retBAXML is both sent with the request and read back from the response, because it
            ' is declared ByRef.
            Dim results() As Object = Me.Invoke("ReturnBuchungsautomatXML", New Object() {AuthCred, oStateInfo, retBAXML})
            ' Worked layout for this call: results has three entries, with the Boolean at index 0,
            ' oStateInfo at index 1 and retBAXML at index 2, following the order of the ByRef
            ' parameters.
            oStateInfo = CType(results(1),MobStateInfo)
            ' The caller's retBAXML is replaced by the object deserialized from the response.
            ' Other references still held to the object passed in do not see the server's version.
            retBAXML = CType(results(2),cls_BuchungsAutomatXML)
            ' An absent return value converts to False, as in ConfirmNewBedarfsMeldung.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReturnBuchungsautomatXMLAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retBAXML As cls_BuchungsAutomatXML)
            ' Forwards with a Nothing user state.
            Me.ReturnBuchungsautomatXMLAsync(AuthCred, oStateInfo, retBAXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReturnBuchungsautomatXMLAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retBAXML As cls_BuchungsAutomatXML, ByVal userState As Object)
            ' Delegate cached once per instance for this operation.
            If (Me.ReturnBuchungsautomatXMLOperationCompleted Is Nothing) Then
                Me.ReturnBuchungsautomatXMLOperationCompleted = AddressOf Me.OnReturnBuchungsautomatXMLOperationCompleted
            End If
            ' Both oStateInfo and retBAXML are ByVal here, so the updated objects arrive only in
            ' the event's Results, at indexes 1 and 2.
            Me.InvokeAsync("ReturnBuchungsautomatXML", New Object() {AuthCred, oStateInfo, retBAXML}, Me.ReturnBuchungsautomatXMLOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturnBuchungsautomatXMLOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReturnBuchungsautomatXMLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must read the returned cls_BuchungsAutomatXML from the event arguments,
                ' because the caller's variable was never touched.
                RaiseEvent ReturnBuchungsautomatXMLCompleted(Me, New ReturnBuchungsautomatXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetGumvGruppen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGumvGruppen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String) As cls_GumvGeraetegruppen()
            ' Seven values are sent. After credentials and state come iAnzTreffer, iAbfrageTyp,
            ' sAbfrageWert, sParam1 and sParam2, and any reordering misassigns the element names.
            Dim results() As Object = Me.Invoke("GetGumvGruppen", New Object() {AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Result array of cls_GumvGeraetegruppen, or Nothing if absent.
            Return CType(results(0),cls_GumvGeraetegruppen())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetGumvGruppenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String)
            ' Forwards all five query arguments plus a Nothing user state.
            Me.GetGumvGruppenAsync(AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetGumvGruppenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal userState As Object)
            ' Cached delegate for GetGumvGruppen completions.
            If (Me.GetGumvGruppenOperationCompleted Is Nothing) Then
                Me.GetGumvGruppenOperationCompleted = AddressOf Me.OnGetGumvGruppenOperationCompleted
            End If
            ' The seven values match the synchronous call's order exactly.
            Me.InvokeAsync("GetGumvGruppen", New Object() {AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2}, Me.GetGumvGruppenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGumvGruppenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGumvGruppenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetGumvGruppenCompleted with the typed results, error and cancel flag.
                RaiseEvent GetGumvGruppenCompleted(Me, New GetGumvGruppenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetGumvGeräte", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGumvGeräte(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String) As cls_GumvStammdaten()
            ' The operation name contains a non-ASCII letter. This string must match the method
            ' name character for character, including the ä, for the protocol to find the method's
            ' SOAP metadata.
            Dim results() As Object = Me.Invoke("GetGumvGeräte", New Object() {AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Result array of cls_GumvStammdaten. The seven-argument layout is the same as
            ' GetGumvGruppen, but this is a different server operation.
            Return CType(results(0),cls_GumvStammdaten())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetGumvGeräteAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String)
            ' Forwards the same seven arguments with Nothing as userState.
            Me.GetGumvGeräteAsync(AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2, Nothing)
        End Sub
        
    End Class
    
End Namespace
