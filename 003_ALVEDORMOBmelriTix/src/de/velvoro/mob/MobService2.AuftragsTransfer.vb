' Each remote order operation gets a blocking function and a pair of async overloads. The blocking
' function sends the credentials, the MobStateInfo and the operation's own arguments through
' Invoke, then copies the server's updated MobStateInfo back into the caller's variable and casts
' the first result to the return type. The async overloads start the same request with InvokeAsync
' and cache a callback delegate in a per-operation field. That callback wraps the library's
' InvokeCompletedEventArgs in the operation's own completed-event args and raises the event only
' when a handler is attached. Handlers must be attached before the async call starts, because
' results that arrive while no one listens are dropped.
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
        
        ''' <summary>
        ''' This overload forwards Nothing as userState. Two calls pending at once then carry the
        ''' same state, and neither the completed event nor CancelAsync can tell them apart. Use the
        ''' overload that takes userState when calls may overlap.
        ''' </summary>
        Public Overloads Sub GetNewAufträgeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iPersNr As Integer)
            Me.GetNewAufträgeAsync(AuthCred, oStateInfo, iPersNr, Nothing)
        End Sub
        
        Public Overloads Sub GetNewAufträgeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iPersNr As Integer, ByVal userState As Object)
            ' The delegate is created on the first async call and kept in the field. Later calls
            ' reuse that one instance instead of allocating a new delegate each time.
            If (Me.GetNewAufträgeOperationCompleted Is Nothing) Then
                Me.GetNewAufträgeOperationCompleted = AddressOf Me.OnGetNewAufträgeOperationCompleted
            End If
            ' The string must be the name of a method in this class that carries
            ' SoapDocumentMethodAttribute, because the library reads the action and namespaces
            ' from that method. The array must list that method's parameters in declaration order,
            ' including oStateInfo even though it is ByVal here.
            Me.InvokeAsync("GetNewAufträge", New Object() {AuthCred, oStateInfo, iPersNr}, Me.GetNewAufträgeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this through the AsyncOperation it creates. In a forms application it
        ''' therefore runs on the thread that started the call, so handlers can touch controls
        ''' directly.
        ''' </summary>
        Private Sub OnGetNewAufträgeOperationCompleted(ByVal arg As Object)
            ' GetNewAufträgeCompletedEvent is the hidden backing field that Visual Basic generates
            ' for the GetNewAufträgeCompleted event. It stays Nothing while no handler is
            ' attached, so the args object is only built when someone is listening.
            If (Not (Me.GetNewAufträgeCompletedEvent) Is Nothing) Then
                ' Only InvokeAsync is handed this delegate, and it passes an
                ' InvokeCompletedEventArgs, so the cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are forwarded unchanged, so a handler can check
                ' for failure or cancellation before touching the result.
                RaiseEvent GetNewAufträgeCompleted(Me, New GetNewAufträgeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped style puts one element, named after this function, in the
        ''' service namespace, with one child element per parameter named after the parameter.
        ''' Renaming AuthCred, oStateInfo, iPersNr or the function itself changes the XML that goes
        ''' over the wire. The first argument becomes the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetNewAuftragNext", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNewAuftragNext(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iPersNr As Integer) As MobAufträgeContainer
            ' Invoke blocks until the reply is read and throws on a SOAP fault or transport error,
            ' so oStateInfo is left untouched when a call fails. The returned array holds the
            ' return value first, then each ByRef parameter in declaration order.
            Dim results() As Object = Me.Invoke("GetNewAuftragNext", New Object() {AuthCred, oStateInfo, iPersNr})
            ' oStateInfo is the only ByRef parameter, hence index 1. The caller's variable is
            ' pointed at the newly deserialised object, so other references to the old
            ' MobStateInfo keep the values sent.
            oStateInfo = CType(results(1),MobStateInfo)
            ' CType on an empty slot yields Nothing instead of throwing. A reply without a
            ' container therefore reaches the caller as Nothing.
            Return CType(results(0),MobAufträgeContainer)
        End Function
        
        ''' <summary>
        ''' oStateInfo is ByVal in the async path, so the caller's variable never changes. The
        ''' updated state only comes back inside GetNewAuftragNextCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub GetNewAuftragNextAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iPersNr As Integer)
            Me.GetNewAuftragNextAsync(AuthCred, oStateInfo, iPersNr, Nothing)
        End Sub
        
        Public Overloads Sub GetNewAuftragNextAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iPersNr As Integer, ByVal userState As Object)
            ' The delegate field is set once per proxy instance. The same callback then serves
            ' every later GetNewAuftragNextAsync call on this object.
            If (Me.GetNewAuftragNextOperationCompleted Is Nothing) Then
                Me.GetNewAuftragNextOperationCompleted = AddressOf Me.OnGetNewAuftragNextOperationCompleted
            End If
            ' The name passed here selects the blocking GetNewAuftragNext function, so its
            ' attribute governs the async request as well.
            Me.InvokeAsync("GetNewAuftragNext", New Object() {AuthCred, oStateInfo, iPersNr}, Me.GetNewAuftragNextOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNewAuftragNextOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completed result is discarded without being read.
            If (Not (Me.GetNewAuftragNextCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results still has the layout Invoke produces: the container at index
                ' 0 and the new state info at index 1.
                RaiseEvent GetNewAuftragNextCompleted(Me, New GetNewAuftragNextCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The third parameter is named iMontJournID, and that name becomes its element name in the
        ''' request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetAuftragByMontJournID", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuftragByMontJournID(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iMontJournID As Integer) As MobAufträgeContainer
            ' With iMontJournID 42 the request carries {AuthCred, oStateInfo, 42}. A reply of
            ' {container, newState} returns the container and leaves oStateInfo pointing at
            ' newState.
            Dim results() As Object = Me.Invoke("GetAuftragByMontJournID", New Object() {AuthCred, oStateInfo, iMontJournID})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobAufträgeContainer)
        End Function
        
        ''' <summary>
        ''' This forwards to the full overload with Nothing as userState, with the same limits on
        ''' overlapping calls as the other short overloads.
        ''' </summary>
        Public Overloads Sub GetAuftragByMontJournIDAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iMontJournID As Integer)
            Me.GetAuftragByMontJournIDAsync(AuthCred, oStateInfo, iMontJournID, Nothing)
        End Sub
        
        Public Overloads Sub GetAuftragByMontJournIDAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iMontJournID As Integer, ByVal userState As Object)
            ' The delegate is created lazily and cached in the field.
            If (Me.GetAuftragByMontJournIDOperationCompleted Is Nothing) Then
                Me.GetAuftragByMontJournIDOperationCompleted = AddressOf Me.OnGetAuftragByMontJournIDOperationCompleted
            End If
            ' The array order must match the blocking function's parameters, because the library
            ' maps them by position onto the wrapped child elements.
            Me.InvokeAsync("GetAuftragByMontJournID", New Object() {AuthCred, oStateInfo, iMontJournID}, Me.GetAuftragByMontJournIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAuftragByMontJournIDOperationCompleted(ByVal arg As Object)
            ' The event's backing field is checked so that no event args are constructed when
            ' nobody subscribes.
            If (Not (Me.GetAuftragByMontJournIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The wrapper receives the raw Results array. The container and state info are
                ' read from it by the args class rather than here.
                RaiseEvent GetAuftragByMontJournIDCompleted(Me, New GetAuftragByMontJournIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven values make up the request, and sMobLobUser keeps its spelling as an element name.
        ''' Renaming any parameter, including sMobLobUser, changes what the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ConfirmNewAufträge", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConfirmNewAufträge(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iMontJournIDs() As Integer, ByVal sMobLobUser As String, ByVal sMobLogEintrag As String, ByVal iMobLogStatusVorher As Integer, ByVal iMobLogStatusNachher As Integer) As Boolean
            ' The Integer array is sent as one element holding the IDs. Its order in the request
            ' follows the array's order.
            Dim results() As Object = Me.Invoke("ConfirmNewAufträge", New Object() {AuthCred, oStateInfo, iMontJournIDs, sMobLobUser, sMobLogEintrag, iMobLogStatusVorher, iMobLogStatusNachher})
            ' This is reached only when Invoke returns normally. A fault throws before the
            ' caller's state info is replaced.
            oStateInfo = CType(results(1),MobStateInfo)
            ' CType of Nothing to Boolean gives False. A reply without a value therefore reads the
            ' same as an explicit False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing. The IDs array and log fields pass through
        ''' unchanged.
        ''' </summary>
        Public Overloads Sub ConfirmNewAufträgeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iMontJournIDs() As Integer, ByVal sMobLobUser As String, ByVal sMobLogEintrag As String, ByVal iMobLogStatusVorher As Integer, ByVal iMobLogStatusNachher As Integer)
            Me.ConfirmNewAufträgeAsync(AuthCred, oStateInfo, iMontJournIDs, sMobLobUser, sMobLogEintrag, iMobLogStatusVorher, iMobLogStatusNachher, Nothing)
        End Sub
        
        Public Overloads Sub ConfirmNewAufträgeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iMontJournIDs() As Integer, ByVal sMobLobUser As String, ByVal sMobLogEintrag As String, ByVal iMobLogStatusVorher As Integer, ByVal iMobLogStatusNachher As Integer, ByVal userState As Object)
            ' The delegate is cached on first use, like the other operations' delegates.
            If (Me.ConfirmNewAufträgeOperationCompleted Is Nothing) Then
                Me.ConfirmNewAufträgeOperationCompleted = AddressOf Me.OnConfirmNewAufträgeOperationCompleted
            End If
            ' The seven values are listed in the same order as the blocking ConfirmNewAufträge
            ' declares its parameters.
            Me.InvokeAsync("ConfirmNewAufträge", New Object() {AuthCred, oStateInfo, iMontJournIDs, sMobLobUser, sMobLogEintrag, iMobLogStatusVorher, iMobLogStatusNachher}, Me.ConfirmNewAufträgeOperationCompleted, userState)
        End Sub
        
        Private Sub OnConfirmNewAufträgeOperationCompleted(ByVal arg As Object)
            ' No handler attached means the Boolean outcome is not surfaced anywhere.
            If (Not (Me.ConfirmNewAufträgeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ConfirmNewAufträgeCompletedEventArgs receives the Results array, whose index 0
                ' holds the Boolean.
                RaiseEvent ConfirmNewAufträgeCompleted(Me, New ConfirmNewAufträgeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The layout matches ConfirmNewAufträge, except the third value is a single Integer sent
        ''' under the element name iMontJournID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ConfirmNewAuftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConfirmNewAuftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iMontJournID As Integer, ByVal sMobLobUser As String, ByVal sMobLogEintrag As String, ByVal iMobLogStatusVorher As Integer, ByVal iMobLogStatusNachher As Integer) As Boolean
            ' Both status Integers are sent as given; no range is checked on the client before the
            ' request is written.
            Dim results() As Object = Me.Invoke("ConfirmNewAuftrag", New Object() {AuthCred, oStateInfo, iMontJournID, sMobLobUser, sMobLogEintrag, iMobLogStatusVorher, iMobLogStatusNachher})
            ' The new state info replaces the caller's reference only after a successful reply.
            oStateInfo = CType(results(1),MobStateInfo)
            ' As with the plural form, a missing Boolean converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The short overload supplies Nothing for userState.
        ''' </summary>
        Public Overloads Sub ConfirmNewAuftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iMontJournID As Integer, ByVal sMobLobUser As String, ByVal sMobLogEintrag As String, ByVal iMobLogStatusVorher As Integer, ByVal iMobLogStatusNachher As Integer)
            Me.ConfirmNewAuftragAsync(AuthCred, oStateInfo, iMontJournID, sMobLobUser, sMobLogEintrag, iMobLogStatusVorher, iMobLogStatusNachher, Nothing)
        End Sub
        
        Public Overloads Sub ConfirmNewAuftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iMontJournID As Integer, ByVal sMobLobUser As String, ByVal sMobLogEintrag As String, ByVal iMobLogStatusVorher As Integer, ByVal iMobLogStatusNachher As Integer, ByVal userState As Object)
            ' The callback delegate is created once per proxy object.
            If (Me.ConfirmNewAuftragOperationCompleted Is Nothing) Then
                Me.ConfirmNewAuftragOperationCompleted = AddressOf Me.OnConfirmNewAuftragOperationCompleted
            End If
            ' The positions here must line up with ConfirmNewAuftrag's parameters, oStateInfo
            ' second.
            Me.InvokeAsync("ConfirmNewAuftrag", New Object() {AuthCred, oStateInfo, iMontJournID, sMobLobUser, sMobLogEintrag, iMobLogStatusVorher, iMobLogStatusNachher}, Me.ConfirmNewAuftragOperationCompleted, userState)
        End Sub
        
        Private Sub OnConfirmNewAuftragOperationCompleted(ByVal arg As Object)
            ' The check against the event's backing field skips the work when no handler listens.
            If (Not (Me.ConfirmNewAuftragCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState go through untouched, so the handler decides how
                ' to treat a failed confirmation.
                RaiseEvent ConfirmNewAuftragCompleted(Me, New ConfirmNewAuftragCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is an array of transfer logs, returned as the first result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ReturnAufträge", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReturnAufträge(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAufträge As MobAufträgeContainer, ByVal sIxvilinUser As String) As MobAuftragTransferLog()
            ' retAufträge and sIxvilinUser are sent after oStateInfo, in the order the server
            ' expects for this operation.
            Dim results() As Object = Me.Invoke("ReturnAufträge", New Object() {AuthCred, oStateInfo, retAufträge, sIxvilinUser})
            ' Index 1 is the state info, the only ByRef parameter.
            oStateInfo = CType(results(1),MobStateInfo)
            ' A reply without log entries gives Nothing after the cast, not an empty array, so
            ' loops over the result need a Nothing check.
            Return CType(results(0),MobAuftragTransferLog())
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub ReturnAufträgeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAufträge As MobAufträgeContainer, ByVal sIxvilinUser As String)
            Me.ReturnAufträgeAsync(AuthCred, oStateInfo, retAufträge, sIxvilinUser, Nothing)
        End Sub
        
        Public Overloads Sub ReturnAufträgeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAufträge As MobAufträgeContainer, ByVal sIxvilinUser As String, ByVal userState As Object)
            ' The callback is cached on the first async ReturnAufträge call.
            If (Me.ReturnAufträgeOperationCompleted Is Nothing) Then
                Me.ReturnAufträgeOperationCompleted = AddressOf Me.OnReturnAufträgeOperationCompleted
            End If
            ' The same four values in the same order as the blocking ReturnAufträge, so both paths
            ' produce the same request body.
            Me.InvokeAsync("ReturnAufträge", New Object() {AuthCred, oStateInfo, retAufträge, sIxvilinUser}, Me.ReturnAufträgeOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturnAufträgeOperationCompleted(ByVal arg As Object)
            ' With no subscriber the returned logs are dropped.
            If (Not (Me.ReturnAufträgeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args class receives the Results array with the log array at index 0.
                RaiseEvent ReturnAufträgeCompleted(Me, New ReturnAufträgeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the single-order counterpart of ReturnAufträge. It sends one MobAuftragContainer
        ''' and receives one MobAuftragTransferLog.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ReturnAuftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReturnAuftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String) As MobAuftragTransferLog
            ' retAuftrag is serialised in full into the request. Changes made to it after Invoke
            ' returns are not sent.
            Dim results() As Object = Me.Invoke("ReturnAuftrag", New Object() {AuthCred, oStateInfo, retAuftrag, sIxvilinUser})
            ' The caller's oStateInfo is swapped for the deserialised reply object.
            oStateInfo = CType(results(1),MobStateInfo)
            ' A reply without a log element gives Nothing.
            Return CType(results(0),MobAuftragTransferLog)
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub ReturnAuftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String)
            Me.ReturnAuftragAsync(AuthCred, oStateInfo, retAuftrag, sIxvilinUser, Nothing)
        End Sub
        
        Public Overloads Sub ReturnAuftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal userState As Object)
            ' The callback is created lazily and kept for reuse.
            If (Me.ReturnAuftragOperationCompleted Is Nothing) Then
                Me.ReturnAuftragOperationCompleted = AddressOf Me.OnReturnAuftragOperationCompleted
            End If
            ' The parameter order mirrors the blocking ReturnAuftrag.
            Me.InvokeAsync("ReturnAuftrag", New Object() {AuthCred, oStateInfo, retAuftrag, sIxvilinUser}, Me.ReturnAuftragOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturnAuftragOperationCompleted(ByVal arg As Object)
            ' The event backing field is Nothing while no handler is attached.
            If (Not (Me.ReturnAuftragCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The single log sits at Results index 0 for the args class to read.
                RaiseEvent ReturnAuftragCompleted(Me, New ReturnAuftragCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameters and result match ReturnAuftrag. Only the function name, which also serves
        ''' as the wrapper element name, and the SOAPAction differ, so those two strings alone
        ''' decide which server operation runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/SynchAuftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SynchAuftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String) As MobAuftragTransferLog
            ' The string passed to Invoke is looked up as this function's name. Renaming the
            ' function without changing this string breaks the call at run time, not at compile
            ' time.
            Dim results() As Object = Me.Invoke("SynchAuftrag", New Object() {AuthCred, oStateInfo, retAuftrag, sIxvilinUser})
            ' The state info comes back at index 1, as in every blocking call here.
            oStateInfo = CType(results(1),MobStateInfo)
            ' A missing log element yields Nothing.
            Return CType(results(0),MobAuftragTransferLog)
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub SynchAuftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String)
            Me.SynchAuftragAsync(AuthCred, oStateInfo, retAuftrag, sIxvilinUser, Nothing)
        End Sub
        
        Public Overloads Sub SynchAuftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal userState As Object)
            ' The delegate is cached on first use.
            If (Me.SynchAuftragOperationCompleted Is Nothing) Then
                Me.SynchAuftragOperationCompleted = AddressOf Me.OnSynchAuftragOperationCompleted
            End If
            ' The name "SynchAuftrag" ties this async request to the blocking function's
            ' attribute.
            Me.InvokeAsync("SynchAuftrag", New Object() {AuthCred, oStateInfo, retAuftrag, sIxvilinUser}, Me.SynchAuftragOperationCompleted, userState)
        End Sub
        
        Private Sub OnSynchAuftragOperationCompleted(ByVal arg As Object)
            ' The result is ignored when no handler is attached.
            If (Not (Me.SynchAuftragCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is handed to SynchAuftragCompletedEventArgs.
                RaiseEvent SynchAuftragCompleted(Me, New SynchAuftragCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six values are sent. The two trailing Integers, iPersonalId and iStatusNachAbschluss,
        ''' become elements named after those parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/DelegiereAuftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DelegiereAuftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal iPersonalId As Integer, ByVal iStatusNachAbschluss As Integer) As MobAuftragTransferLog
            ' iPersonalId and iStatusNachAbschluss are passed by position after sIxvilinUser.
            ' Swapping these two Integers would still compile and still serialise under the wrong
            ' element names only if the declared order changed too.
            Dim results() As Object = Me.Invoke("DelegiereAuftrag", New Object() {AuthCred, oStateInfo, retAuftrag, sIxvilinUser, iPersonalId, iStatusNachAbschluss})
            ' This runs only after a successful reply. A fault leaves the caller's state info as
            ' it was.
            oStateInfo = CType(results(1),MobStateInfo)
            ' The transfer log is the first result, or Nothing when the reply carries none.
            Return CType(results(0),MobAuftragTransferLog)
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub DelegiereAuftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal iPersonalId As Integer, ByVal iStatusNachAbschluss As Integer)
            Me.DelegiereAuftragAsync(AuthCred, oStateInfo, retAuftrag, sIxvilinUser, iPersonalId, iStatusNachAbschluss, Nothing)
        End Sub
        
        Public Overloads Sub DelegiereAuftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal iPersonalId As Integer, ByVal iStatusNachAbschluss As Integer, ByVal userState As Object)
            ' The callback delegate is created once and reused.
            If (Me.DelegiereAuftragOperationCompleted Is Nothing) Then
                Me.DelegiereAuftragOperationCompleted = AddressOf Me.OnDelegiereAuftragOperationCompleted
            End If
            ' The two Integers must stay in the same positions as in the blocking
            ' DelegiereAuftrag.
            Me.InvokeAsync("DelegiereAuftrag", New Object() {AuthCred, oStateInfo, retAuftrag, sIxvilinUser, iPersonalId, iStatusNachAbschluss}, Me.DelegiereAuftragOperationCompleted, userState)
        End Sub
        
        Private Sub OnDelegiereAuftragOperationCompleted(ByVal arg As Object)
            ' The event backing field guards against building args nobody reads.
            If (Not (Me.DelegiereAuftragCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancellation and errors are passed on for the handler to inspect.
                RaiseEvent DelegiereAuftragCompleted(Me, New DelegiereAuftragCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The signature is identical to DelegiereAuftrag. Only the operation name and SOAPAction
        ''' select the other server operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/DelegiereAuftragNurOnline", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DelegiereAuftragNurOnline(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal iPersonalId As Integer, ByVal iStatusNachAbschluss As Integer) As MobAuftragTransferLog
            ' The positional array has the same six entries in the same order as DelegiereAuftrag.
            Dim results() As Object = Me.Invoke("DelegiereAuftragNurOnline", New Object() {AuthCred, oStateInfo, retAuftrag, sIxvilinUser, iPersonalId, iStatusNachAbschluss})
            ' The updated state info is taken from index 1.
            oStateInfo = CType(results(1),MobStateInfo)
            ' The log is cast from index 0 and is Nothing if absent.
            Return CType(results(0),MobAuftragTransferLog)
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub DelegiereAuftragNurOnlineAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal iPersonalId As Integer, ByVal iStatusNachAbschluss As Integer)
            Me.DelegiereAuftragNurOnlineAsync(AuthCred, oStateInfo, retAuftrag, sIxvilinUser, iPersonalId, iStatusNachAbschluss, Nothing)
        End Sub
        
        Public Overloads Sub DelegiereAuftragNurOnlineAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retAuftrag As MobAuftragContainer, ByVal sIxvilinUser As String, ByVal iPersonalId As Integer, ByVal iStatusNachAbschluss As Integer, ByVal userState As Object)
            ' The delegate is cached per proxy instance.
            If (Me.DelegiereAuftragNurOnlineOperationCompleted Is Nothing) Then
                Me.DelegiereAuftragNurOnlineOperationCompleted = AddressOf Me.OnDelegiereAuftragNurOnlineOperationCompleted
            End If
            ' The name passed here must match the blocking function for the library to find its
            ' SOAP settings.
            Me.InvokeAsync("DelegiereAuftragNurOnline", New Object() {AuthCred, oStateInfo, retAuftrag, sIxvilinUser, iPersonalId, iStatusNachAbschluss}, Me.DelegiereAuftragNurOnlineOperationCompleted, userState)
        End Sub
        
        Private Sub OnDelegiereAuftragNurOnlineOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.DelegiereAuftragNurOnlineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args class receives the Results array with the log at index 0.
                RaiseEvent DelegiereAuftragNurOnlineCompleted(Me, New DelegiereAuftragNurOnlineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IDs are sent as an Integer array, and one check log comes back for the whole batch
        ''' rather than one per ID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/CheckAufträge", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckAufträge(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal checkAuftragsIDs() As Integer) As MobAuftragCheckLog
            ' The IDs array is serialised as given, with no client-side check for duplicates or an
            ' empty array.
            Dim results() As Object = Me.Invoke("CheckAufträge", New Object() {AuthCred, oStateInfo, checkAuftragsIDs})
            ' The caller's state info is replaced after a successful call.
            oStateInfo = CType(results(1),MobStateInfo)
            ' The check log is cast from index 0 and is Nothing if absent.
            Return CType(results(0),MobAuftragCheckLog)
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub CheckAufträgeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal checkAuftragsIDs() As Integer)
            Me.CheckAufträgeAsync(AuthCred, oStateInfo, checkAuftragsIDs, Nothing)
        End Sub
        
        Public Overloads Sub CheckAufträgeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal checkAuftragsIDs() As Integer, ByVal userState As Object)
            ' The callback is created once and reused.
            If (Me.CheckAufträgeOperationCompleted Is Nothing) Then
                Me.CheckAufträgeOperationCompleted = AddressOf Me.OnCheckAufträgeOperationCompleted
            End If
            ' The array order must match CheckAufträge's parameters.
            Me.InvokeAsync("CheckAufträge", New Object() {AuthCred, oStateInfo, checkAuftragsIDs}, Me.CheckAufträgeOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckAufträgeOperationCompleted(ByVal arg As Object)
            ' With no subscriber the check log is dropped.
            If (Not (Me.CheckAufträgeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args class receives the Results array unchanged.
                RaiseEvent CheckAufträgeCompleted(Me, New CheckAufträgeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is like CheckAufträge, with iPersNr appended as a fourth value after the IDs array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/CheckAufträgeInclPersNr", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckAufträgeInclPersNr(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal checkAuftragsIDs() As Integer, ByVal iPersNr As Integer) As MobAuftragCheckLog
            ' Example: IDs {5, 9} and iPersNr 7 are sent as {AuthCred, oStateInfo, {5, 9}, 7}.
            Dim results() As Object = Me.Invoke("CheckAufträgeInclPersNr", New Object() {AuthCred, oStateInfo, checkAuftragsIDs, iPersNr})
            ' The state info again comes back at index 1.
            oStateInfo = CType(results(1),MobStateInfo)
            ' The returned log type is the same as for CheckAufträge.
            Return CType(results(0),MobAuftragCheckLog)
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub CheckAufträgeInclPersNrAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal checkAuftragsIDs() As Integer, ByVal iPersNr As Integer)
            Me.CheckAufträgeInclPersNrAsync(AuthCred, oStateInfo, checkAuftragsIDs, iPersNr, Nothing)
        End Sub
        
        Public Overloads Sub CheckAufträgeInclPersNrAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal checkAuftragsIDs() As Integer, ByVal iPersNr As Integer, ByVal userState As Object)
            ' The delegate is cached on first use.
            If (Me.CheckAufträgeInclPersNrOperationCompleted Is Nothing) Then
                Me.CheckAufträgeInclPersNrOperationCompleted = AddressOf Me.OnCheckAufträgeInclPersNrOperationCompleted
            End If
            ' The four values follow CheckAufträgeInclPersNr's declaration order.
            Me.InvokeAsync("CheckAufträgeInclPersNr", New Object() {AuthCred, oStateInfo, checkAuftragsIDs, iPersNr}, Me.CheckAufträgeInclPersNrOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckAufträgeInclPersNrOperationCompleted(ByVal arg As Object)
            ' The event backing field is checked before any args are built.
            If (Not (Me.CheckAufträgeInclPersNrCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args class receives Results with the check log at index 0.
                RaiseEvent CheckAufträgeInclPersNrCompleted(Me, New CheckAufträgeInclPersNrCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request sends an Integer array of IDs under the element name checkTerminIDs and
        ''' receives a MobTerminVerschiebungCheckLog.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/CheckTerminVerschiebungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckTerminVerschiebungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal checkTerminIDs() As Integer) As MobTerminVerschiebungCheckLog
            ' The request body wraps three children in an element named CheckTerminVerschiebungen.
            Dim results() As Object = Me.Invoke("CheckTerminVerschiebungen", New Object() {AuthCred, oStateInfo, checkTerminIDs})
            ' The caller's state info is replaced with the reply's copy.
            oStateInfo = CType(results(1),MobStateInfo)
            ' The log is cast from index 0 and is Nothing when the reply omits it.
            Return CType(results(0),MobTerminVerschiebungCheckLog)
        End Function
        
        ''' <summary>
        ''' This forwards with userState Nothing, so overlapping calls cannot be told apart in the
        ''' completed event.
        ''' </summary>
        Public Overloads Sub CheckTerminVerschiebungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal checkTerminIDs() As Integer)
            Me.CheckTerminVerschiebungenAsync(AuthCred, oStateInfo, checkTerminIDs, Nothing)
        End Sub
        
        Public Overloads Sub CheckTerminVerschiebungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal checkTerminIDs() As Integer, ByVal userState As Object)
            ' AddressOf binds OnCheckTerminVerschiebungenOperationCompleted as the
            ' SendOrPostCallback, which InvokeAsync later calls with an InvokeCompletedEventArgs.
            If (Me.CheckTerminVerschiebungenOperationCompleted Is Nothing) Then
                Me.CheckTerminVerschiebungenOperationCompleted = AddressOf Me.OnCheckTerminVerschiebungenOperationCompleted
            End If
            ' The name "CheckTerminVerschiebungen" points the library at the blocking function
            ' above for the action and namespaces.
            Me.InvokeAsync("CheckTerminVerschiebungen", New Object() {AuthCred, oStateInfo, checkTerminIDs}, Me.CheckTerminVerschiebungenOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
