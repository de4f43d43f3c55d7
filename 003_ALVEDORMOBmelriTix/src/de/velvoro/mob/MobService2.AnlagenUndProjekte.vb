' Wraps remote SOAP operations for maintenance plants, orders and projects as methods of the
' service proxy class. Every synchronous function passes its arguments to the inherited Invoke
' under the operation's name and unpacks the returned object array: index 0 is the return value,
' and the later indexes refill the ByRef parameters in declaration order, starting with the state
' object at index 1. An Async overload without userState forwards Nothing to the overload that
' takes it. That overload creates a completion callback the first time it runs, stores it in a
' field and starts InvokeAsync. When the call finishes, the callback wraps the framework's
' completion arguments in a typed event args object and raises the matching event, but only if a
' handler is subscribed.
Namespace de.velvoro.mob
    
    Partial Public Class MobService2
        Inherits Global.System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub GetW2AnlagenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtW2, ByVal bInclDetaildaten As Boolean, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call only and kept in
            ' the field, so later calls reuse that one callback instead of allocating a new
            ' delegate each time.
            If (Me.GetW2AnlagenOperationCompleted Is Nothing) Then
                Me.GetW2AnlagenOperationCompleted = AddressOf Me.OnGetW2AnlagenOperationCompleted
            End If
            ' The operation name must match the synchronous method's name, because the proxy looks
            ' up the SOAP action and namespaces from that method's attribute. The object array
            ' must list the arguments in exactly that method's parameter order. oStateInfo is
            ' passed by value here, so any state the server sends back reaches the caller only
            ' through the event arguments.
            Me.InvokeAsync("GetW2Anlagen", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, bInclDetaildaten}, Me.GetW2AnlagenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once InvokeAsync finishes, whether the call succeeded, failed or was cancelled. arg
        ''' is the framework's InvokeCompletedEventArgs, delivered as Object because that is how a
        ''' SendOrPostCallback receives its state.
        ''' </summary>
        Private Sub OnGetW2AnlagenOperationCompleted(ByVal arg As Object)
            ' The event's implicit backing field is Nothing while no handler is attached. In that
            ' case the completion is dropped silently, including any server error it carries.
            If (Not (Me.GetW2AnlagenCompletedEvent) Is Nothing) Then
                ' The cast matches the object that InvokeAsync hands to its callback. Any other
                ' argument type would raise an InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the raw results array, the error, the cancel flag and the caller's
                ' userState into the typed args. Handlers can use userState to tell overlapping
                ' calls of the same operation apart.
                RaiseEvent GetW2AnlagenCompleted(Me, New GetW2AnlagenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetWartungsanlagenExakt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWartungsanlagenExakt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArt) As MobWartungsanlagen
            ' Blocks until the server answers. A SOAP fault comes out of Invoke as an exception,
            ' so the unpacking below runs only when a response was parsed.
            Dim results() As Object = Me.Invoke("GetWartungsanlagenExakt", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt})
            ' oStateInfo is the first ByRef parameter, so its new value sits at index 1. The
            ' assignment replaces the caller's reference with whatever the server returned, which
            ' may be Nothing.
            oStateInfo = CType(results(1),MobStateInfo)
            ' Index 0 always carries the operation's return value in the array that Invoke builds.
            ' If the response holds no result element, the cast yields Nothing.
            Return CType(results(0),MobWartungsanlagen)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetWartungsanlagenExaktAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArt)
            ' Passing Nothing as userState means handlers cannot tell overlapping calls made
            ' through this overload apart.
            Me.GetWartungsanlagenExaktAsync(AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetWartungsanlagenExaktAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArt, ByVal userState As Object)
            ' Same lazy setup as the other async methods: the delegate is built on first use and
            ' then shared by every later call of this operation.
            If (Me.GetWartungsanlagenExaktOperationCompleted Is Nothing) Then
                Me.GetWartungsanlagenExaktOperationCompleted = AddressOf Me.OnGetWartungsanlagenExaktOperationCompleted
            End If
            ' The five arguments must keep the order of GetWartungsanlagenExakt's parameters,
            ' because Invoke maps array positions to request elements by position.
            Me.InvokeAsync("GetWartungsanlagenExakt", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt}, Me.GetWartungsanlagenExaktOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the exact plant search. It only forwards the results, so it does
        ''' no casting of the payload itself.
        ''' </summary>
        Private Sub OnGetWartungsanlagenExaktOperationCompleted(ByVal arg As Object)
            ' Without subscribers the completion is discarded, so a failed asynchronous search
            ' goes unnoticed unless a handler is attached.
            If (Not (Me.GetWartungsanlagenExaktCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array passed on still holds the return value at index 0 and the
                ' state object at index 1, just as in the synchronous path.
                RaiseEvent GetWartungsanlagenExaktCompleted(Me, New GetWartungsanlagenExaktCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetW2AnlagenExakt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetW2AnlagenExakt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtW2, ByVal bInclDetaildaten As Boolean) As MobW2Anlage()
            ' bInclDetaildaten travels as the last argument. Reordering the array without
            ' reordering the method's parameters would send values under the wrong element names.
            Dim results() As Object = Me.Invoke("GetW2AnlagenExakt", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, bInclDetaildaten})
            ' The state object comes back even when the plant array is empty. Callers should read
            ' oStateInfo after every call, not only after hits.
            oStateInfo = CType(results(1),MobStateInfo)
            ' If the response holds no array, CType of Nothing gives Nothing rather than an empty
            ' array, so callers must check for Nothing before looping.
            Return CType(results(0),MobW2Anlage())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetW2AnlagenExaktAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtW2, ByVal bInclDetaildaten As Boolean)
            ' A convenience overload that differs from the next one only by sending Nothing as
            ' userState.
            Me.GetW2AnlagenExaktAsync(AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, bInclDetaildaten, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetW2AnlagenExaktAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtW2, ByVal bInclDetaildaten As Boolean, ByVal userState As Object)
            ' The field stays set for the object's lifetime once assigned, so this branch runs at
            ' most once per proxy instance unless another part of the class resets it.
            If (Me.GetW2AnlagenExaktOperationCompleted Is Nothing) Then
                Me.GetW2AnlagenExaktOperationCompleted = AddressOf Me.OnGetW2AnlagenExaktOperationCompleted
            End If
            ' Identical argument order to the synchronous GetW2AnlagenExakt, so both paths produce
            ' the same request for the same inputs.
            Me.InvokeAsync("GetW2AnlagenExakt", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, bInclDetaildaten}, Me.GetW2AnlagenExaktOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetW2AnlagenExaktOperationCompleted(ByVal arg As Object)
            ' The check on the implicit event field keeps RaiseEvent from running when no handler
            ' is attached.
            If (Not (Me.GetW2AnlagenExaktCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the untyped results. Turning them into the plant array
                ' happens inside GetW2AnlagenExaktCompletedEventArgs, not here.
                RaiseEvent GetW2AnlagenExaktCompleted(Me, New GetW2AnlagenExaktCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetWartungsanlage", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWartungsanlage(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean) As MobWartungsanlage
            ' bMitAllenDaten is sent as a plain Boolean element. This proxy applies no default and
            ' no validation to sAnlagenNr before sending it.
            Dim results() As Object = Me.Invoke("GetWartungsanlage", New Object() {AuthCred, oStateInfo, sAnlagenNr, bMitAllenDaten})
            ' The caller's state variable is overwritten after every successful call to this
            ' operation.
            oStateInfo = CType(results(1),MobStateInfo)
            ' A missing plant in the response yields Nothing after the cast, not an exception, so
            ' callers must test the returned reference.
            Return CType(results(0),MobWartungsanlage)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetWartungsanlageAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean)
            ' Forwards with Nothing as userState. The completed event still fires, but it carries
            ' no caller token.
            Me.GetWartungsanlageAsync(AuthCred, oStateInfo, sAnlagenNr, bMitAllenDaten, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetWartungsanlageAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean, ByVal userState As Object)
            ' Lazily wires OnGetWartungsanlageOperationCompleted as the callback used for every
            ' asynchronous single-plant request.
            If (Me.GetWartungsanlageOperationCompleted Is Nothing) Then
                Me.GetWartungsanlageOperationCompleted = AddressOf Me.OnGetWartungsanlageOperationCompleted
            End If
            ' Four arguments, in the same order as the synchronous GetWartungsanlage parameters,
            ' including bMitAllenDaten last.
            Me.InvokeAsync("GetWartungsanlage", New Object() {AuthCred, oStateInfo, sAnlagenNr, bMitAllenDaten}, Me.GetWartungsanlageOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWartungsanlageOperationCompleted(ByVal arg As Object)
            ' Returns early when nothing is subscribed to GetWartungsanlageCompleted, so the work
            ' of building the event args is skipped.
            If (Not (Me.GetWartungsanlageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through unchanged, so handlers must check them
                ' before reading results from the args.
                RaiseEvent GetWartungsanlageCompleted(Me, New GetWartungsanlageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetW2Anlage", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetW2Anlage(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean, ByVal iAnlagenArt As Integer) As MobW2Anlage
            ' iAnlagenArt is sent as a fifth argument after the Boolean. Its allowed values are
            ' decided by the server, not checked here.
            Dim results() As Object = Me.Invoke("GetW2Anlage", New Object() {AuthCred, oStateInfo, sAnlagenNr, bMitAllenDaten, iAnlagenArt})
            ' As in the other operations, index 1 is the state object because oStateInfo is the
            ' first ByRef parameter.
            oStateInfo = CType(results(1),MobStateInfo)
            ' If the response holds no plant, the cast yields Nothing, so callers must test the
            ' reference before using it.
            Return CType(results(0),MobW2Anlage)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetW2AnlageAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean, ByVal iAnlagenArt As Integer)
            ' Forwards to the userState overload with Nothing, keeping the argument order
            ' unchanged.
            Me.GetW2AnlageAsync(AuthCred, oStateInfo, sAnlagenNr, bMitAllenDaten, iAnlagenArt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetW2AnlageAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAnlagenNr As String, ByVal bMitAllenDaten As Boolean, ByVal iAnlagenArt As Integer, ByVal userState As Object)
            ' The delegate is created only when the field is still Nothing, avoiding a new
            ' allocation on every asynchronous call.
            If (Me.GetW2AnlageOperationCompleted Is Nothing) Then
                Me.GetW2AnlageOperationCompleted = AddressOf Me.OnGetW2AnlageOperationCompleted
            End If
            ' The operation name string ties this call to the GetW2Anlage SOAP metadata. The
            ' argument array mirrors that method's five parameters.
            Me.InvokeAsync("GetW2Anlage", New Object() {AuthCred, oStateInfo, sAnlagenNr, bMitAllenDaten, iAnlagenArt}, Me.GetW2AnlageOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetW2AnlageOperationCompleted(ByVal arg As Object)
            ' No handler means no event, and the response of this asynchronous call is lost.
            If (Not (Me.GetW2AnlageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The userState given to GetW2AnlageAsync comes back here unchanged, letting the
                ' handler match the reply to its request.
                RaiseEvent GetW2AnlageCompleted(Me, New GetW2AnlageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetWartungsauftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWartungsauftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAuftragsNr As String) As MobWartungAuftrag
            ' Sends only the credentials, the state and the order number. sAuftragsNr is passed
            ' through as given, with no trimming or checking.
            Dim results() As Object = Me.Invoke("GetWartungsauftrag", New Object() {AuthCred, oStateInfo, sAuftragsNr})
            ' Updates the caller's state reference from index 1 before the result is cast, so the
            ' state is refreshed even if the next cast fails.
            oStateInfo = CType(results(1),MobStateInfo)
            ' A missing order in the response comes back as Nothing after the cast.
            Return CType(results(0),MobWartungAuftrag)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetWartungsauftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAuftragsNr As String)
            ' Forwards with Nothing as userState, so the completed event carries no caller token.
            Me.GetWartungsauftragAsync(AuthCred, oStateInfo, sAuftragsNr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetWartungsauftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal userState As Object)
            ' Builds and stores the completion callback on the first asynchronous order request
            ' only.
            If (Me.GetWartungsauftragOperationCompleted Is Nothing) Then
                Me.GetWartungsauftragOperationCompleted = AddressOf Me.OnGetWartungsauftragOperationCompleted
            End If
            ' Argument order matches the synchronous GetWartungsauftrag, which the proxy uses for
            ' the SOAP action and element names.
            Me.InvokeAsync("GetWartungsauftrag", New Object() {AuthCred, oStateInfo, sAuftragsNr}, Me.GetWartungsauftragOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWartungsauftragOperationCompleted(ByVal arg As Object)
            ' Guards against raising GetWartungsauftragCompleted when nothing is subscribed.
            If (Not (Me.GetWartungsauftragCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the finished call in GetWartungsauftragCompletedEventArgs. The results
                ' array is handed over unread.
                RaiseEvent GetWartungsauftragCompleted(Me, New GetWartungsauftragCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateWartungsauftragAnlagenBezug", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateWartungsauftragAnlagenBezug(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal sGeaendertUser As String) As Boolean
            ' sGeaendertUser is sent with the request as the fifth element. This method does not
            ' fill it in itself.
            Dim results() As Object = Me.Invoke("UpdateWartungsauftragAnlagenBezug", New Object() {AuthCred, oStateInfo, sAuftragsNr, sNewAnlagenNr, sGeaendertUser})
            ' Even for an update, the state object comes back at index 1 and replaces the caller's
            ' value.
            oStateInfo = CType(results(1),MobStateInfo)
            ' If the response has no value, CType(Nothing, Boolean) gives False, which callers
            ' cannot tell apart from a False sent by the server.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateWartungsauftragAnlagenBezugAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal sGeaendertUser As String)
            ' Forwards the update with Nothing as userState.
            Me.UpdateWartungsauftragAnlagenBezugAsync(AuthCred, oStateInfo, sAuftragsNr, sNewAnlagenNr, sGeaendertUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateWartungsauftragAnlagenBezugAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal sGeaendertUser As String, ByVal userState As Object)
            ' Creates the update's completion delegate once and keeps it for later asynchronous
            ' updates.
            If (Me.UpdateWartungsauftragAnlagenBezugOperationCompleted Is Nothing) Then
                Me.UpdateWartungsauftragAnlagenBezugOperationCompleted = AddressOf Me.OnUpdateWartungsauftragAnlagenBezugOperationCompleted
            End If
            ' The five arguments must stay in the parameter order of
            ' UpdateWartungsauftragAnlagenBezug. Swapping sAuftragsNr and sNewAnlagenNr would send
            ' each value under the other's element name.
            Me.InvokeAsync("UpdateWartungsauftragAnlagenBezug", New Object() {AuthCred, oStateInfo, sAuftragsNr, sNewAnlagenNr, sGeaendertUser}, Me.UpdateWartungsauftragAnlagenBezugOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateWartungsauftragAnlagenBezugOperationCompleted(ByVal arg As Object)
            ' Without a handler, the outcome of the asynchronous update, including a fault, is
            ' never reported.
            If (Not (Me.UpdateWartungsauftragAnlagenBezugCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler must read Error first, because a failed update still raises this
                ' event.
                RaiseEvent UpdateWartungsauftragAnlagenBezugCompleted(Me, New UpdateWartungsauftragAnlagenBezugCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateW2AuftragAnlagenBezug", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateW2AuftragAnlagenBezug(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal iNewAnlagenArt As Integer, ByVal sGeaendertUser As String) As Boolean
            ' Unlike the non-W2 update, this one also sends iNewAnlagenArt, between the new plant
            ' number and the user name.
            Dim results() As Object = Me.Invoke("UpdateW2AuftragAnlagenBezug", New Object() {AuthCred, oStateInfo, sAuftragsNr, sNewAnlagenNr, iNewAnlagenArt, sGeaendertUser})
            ' The state returned at index 1 overwrites the caller's oStateInfo.
            oStateInfo = CType(results(1),MobStateInfo)
            ' A missing Boolean result turns into False through CType on Nothing.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateW2AuftragAnlagenBezugAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal iNewAnlagenArt As Integer, ByVal sGeaendertUser As String)
            ' Passes every argument through unchanged and adds Nothing as userState.
            Me.UpdateW2AuftragAnlagenBezugAsync(AuthCred, oStateInfo, sAuftragsNr, sNewAnlagenNr, iNewAnlagenArt, sGeaendertUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateW2AuftragAnlagenBezugAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAuftragsNr As String, ByVal sNewAnlagenNr As String, ByVal iNewAnlagenArt As Integer, ByVal sGeaendertUser As String, ByVal userState As Object)
            ' Lazily assigns OnUpdateW2AuftragAnlagenBezugOperationCompleted as the callback, once
            ' per proxy instance.
            If (Me.UpdateW2AuftragAnlagenBezugOperationCompleted Is Nothing) Then
                Me.UpdateW2AuftragAnlagenBezugOperationCompleted = AddressOf Me.OnUpdateW2AuftragAnlagenBezugOperationCompleted
            End If
            ' The six arguments keep the exact order of the synchronous method's parameters.
            Me.InvokeAsync("UpdateW2AuftragAnlagenBezug", New Object() {AuthCred, oStateInfo, sAuftragsNr, sNewAnlagenNr, iNewAnlagenArt, sGeaendertUser}, Me.UpdateW2AuftragAnlagenBezugOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateW2AuftragAnlagenBezugOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when UpdateW2AuftragAnlagenBezugCompleted has no
            ' subscribers.
            If (Not (Me.UpdateW2AuftragAnlagenBezugCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the finished call. Cancelled is set when the call was
                ' aborted before a response arrived.
                RaiseEvent UpdateW2AuftragAnlagenBezugCompleted(Me, New UpdateW2AuftragAnlagenBezugCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetRegieauftrag", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRegieauftrag(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String) As MobRegieAuftrag
            ' Looks up by project number, sProjNr, and sends three arguments.
            Dim results() As Object = Me.Invoke("GetRegieauftrag", New Object() {AuthCred, oStateInfo, sProjNr})
            ' The caller's state is replaced by the server's copy from index 1.
            oStateInfo = CType(results(1),MobStateInfo)
            ' If the response holds no order, the cast yields Nothing.
            Return CType(results(0),MobRegieAuftrag)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRegieauftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String)
            ' Forwards with Nothing as userState.
            Me.GetRegieauftragAsync(AuthCred, oStateInfo, sProjNr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRegieauftragAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal userState As Object)
            ' Builds the completion delegate for GetRegieauftrag the first time the asynchronous
            ' form is called.
            If (Me.GetRegieauftragOperationCompleted Is Nothing) Then
                Me.GetRegieauftragOperationCompleted = AddressOf Me.OnGetRegieauftragOperationCompleted
            End If
            ' Uses the same name and argument order as the synchronous call, so both forms send
            ' identical requests.
            Me.InvokeAsync("GetRegieauftrag", New Object() {AuthCred, oStateInfo, sProjNr}, Me.GetRegieauftragOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRegieauftragOperationCompleted(ByVal arg As Object)
            ' No subscribers means no event for this reply.
            If (Not (Me.GetRegieauftragCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object carries the raw results, error, cancel flag and userState to the
                ' handler.
                RaiseEvent GetRegieauftragCompleted(Me, New GetRegieauftragCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetProjekte", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjekte(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtProjekt, ByVal eZustand As Projektstatus, ByRef oProjekte() As MobProjekt) As Boolean
            ' oProjekte is ByRef and also goes into the request array, so whatever array the
            ' caller passes is serialized and sent to the server along with the search arguments.
            Dim results() As Object = Me.Invoke("GetProjekte", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, eZustand, oProjekte})
            ' The array has three slots here: index 0 the Boolean result, index 1 the state, index
            ' 2 the project list, following the order of the ByRef parameters.
            oStateInfo = CType(results(1),MobStateInfo)
            ' Replaces the caller's project array with the server's. If the response holds no
            ' list, the caller's variable becomes Nothing even if it held an array before.
            oProjekte = CType(results(2),MobProjekt())
            ' The Boolean is read last, but it comes from index 0. A missing value becomes False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProjekteAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtProjekt, ByVal eZustand As Projektstatus, ByVal oProjekte() As MobProjekt)
            ' oProjekte is ByVal in the asynchronous form, so the returned project list cannot
            ' reach the caller's variable. It is available only through the completed event.
            Me.GetProjekteAsync(AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, eZustand, oProjekte, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProjekteAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtProjekt, ByVal eZustand As Projektstatus, ByVal oProjekte() As MobProjekt, ByVal userState As Object)
            ' Creates the GetProjekte completion delegate once and reuses it afterwards.
            If (Me.GetProjekteOperationCompleted Is Nothing) Then
                Me.GetProjekteOperationCompleted = AddressOf Me.OnGetProjekteOperationCompleted
            End If
            ' The seven-element array must keep the synchronous parameter order, including
            ' oProjekte last.
            Me.InvokeAsync("GetProjekte", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, eZustand, oProjekte}, Me.GetProjekteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjekteOperationCompleted(ByVal arg As Object)
            ' A project search started asynchronously reports nothing unless GetProjekteCompleted
            ' has a handler.
            If (Not (Me.GetProjekteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results still holds the Boolean at index 0, the state at 1 and the project array
                ' at 2.
                RaiseEvent GetProjekteCompleted(Me, New GetProjekteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetProjekteListe", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjekteListe(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjektNummern() As String, ByRef oProjekte() As MobProjekt) As Boolean
            ' The requested numbers in sProjektNummern and the current oProjekte array are both
            ' serialized into the request.
            Dim results() As Object = Me.Invoke("GetProjekteListe", New Object() {AuthCred, oStateInfo, sProjektNummern, oProjekte})
            ' As elsewhere, the state sits at index 1.
            oStateInfo = CType(results(1),MobStateInfo)
            ' The caller's project array is replaced by index 2. For example, a response with two
            ' projects leaves oProjekte as a two-element array, whatever its length before.
            oProjekte = CType(results(2),MobProjekt())
            ' The success flag comes from index 0 and falls back to False when absent.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProjekteListeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjektNummern() As String, ByVal oProjekte() As MobProjekt)
            ' Forwards to the userState overload with Nothing.
            Me.GetProjekteListeAsync(AuthCred, oStateInfo, sProjektNummern, oProjekte, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProjekteListeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjektNummern() As String, ByVal oProjekte() As MobProjekt, ByVal userState As Object)
            ' Lazily creates the callback for asynchronous GetProjekteListe calls.
            If (Me.GetProjekteListeOperationCompleted Is Nothing) Then
                Me.GetProjekteListeOperationCompleted = AddressOf Me.OnGetProjekteListeOperationCompleted
            End If
            ' The argument order matches the synchronous method's four parameters.
            Me.InvokeAsync("GetProjekteListe", New Object() {AuthCred, oStateInfo, sProjektNummern, oProjekte}, Me.GetProjekteListeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjekteListeOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.GetProjekteListeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the raw results array to GetProjekteListeCompletedEventArgs without
                ' unpacking it.
                RaiseEvent GetProjekteListeCompleted(Me, New GetProjekteListeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetProjekt", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjekt(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String) As MobProjekt
            ' Fetches one project by number with the minimal three-argument request.
            Dim results() As Object = Me.Invoke("GetProjekt", New Object() {AuthCred, oStateInfo, sProjNr})
            ' The caller's state reference is overwritten with the returned value.
            oStateInfo = CType(results(1),MobStateInfo)
            ' If the response holds no project, the cast yields Nothing.
            Return CType(results(0),MobProjekt)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProjektAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String)
            ' Forwards with Nothing as userState.
            Me.GetProjektAsync(AuthCred, oStateInfo, sProjNr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProjektAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal userState As Object)
            ' Assigns the GetProjekt completion callback only while the field is still Nothing.
            If (Me.GetProjektOperationCompleted Is Nothing) Then
                Me.GetProjektOperationCompleted = AddressOf Me.OnGetProjektOperationCompleted
            End If
            ' Same name and argument order as the synchronous GetProjekt.
            Me.InvokeAsync("GetProjekt", New Object() {AuthCred, oStateInfo, sProjNr}, Me.GetProjektOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjektOperationCompleted(ByVal arg As Object)
            ' Returns without raising anything if no one listens.
            If (Not (Me.GetProjektCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The userState passed by the caller comes back unchanged in the args.
                RaiseEvent GetProjektCompleted(Me, New GetProjektCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetProjektExtended", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjektExtended(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String, ByRef oProjekt As MobProjekt, ByRef oProjektAdressen() As MobProjektAdresse, ByRef oProjektInfos() As MobProjektInfo, ByRef oProjektPositionen() As Position, ByRef oProjektPosMat() As MobProjektPosMat, ByRef oProjektAufmass() As MobProjektAufmass, ByRef oProjektBstLagerBeleg() As MobBstLagerBeleg, ByRef oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByRef oProjektNachtraege() As MobProjektNachtrag) As Boolean
            ' Twelve arguments go out, including every ByRef output array. Each of the ten ByRef
            ' parameters, from oStateInfo through oProjektNachtraege, has its slot in the reply,
            ' so the results array has eleven entries, index 0 through 10.
            Dim results() As Object = Me.Invoke("GetProjektExtended", New Object() {AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege})
            ' Index 1 is the state, as in every operation here.
            oStateInfo = CType(results(1),MobStateInfo)
            ' From here on, each index is the position of that ByRef parameter among all ByRef
            ' parameters. oProjekt is the second ByRef parameter, so it is at index 2.
            oProjekt = CType(results(2),MobProjekt)
            oProjektAdressen = CType(results(3),MobProjektAdresse())
            oProjektInfos = CType(results(4),MobProjektInfo())
            ' Index 5 is typed Position(), not a Mob-prefixed type. Changing this element type
            ' requires changing the method signature as well.
            oProjektPositionen = CType(results(5),Position())
            oProjektPosMat = CType(results(6),MobProjektPosMat())
            oProjektAufmass = CType(results(7),MobProjektAufmass())
            ' Index 8 holds the stock ledger receipts and index 9 their bookings. Keeping these
            ' two in order matters because they are cast to different array types.
            oProjektBstLagerBeleg = CType(results(8),MobBstLagerBeleg())
            oProjektBstLagerBelegBuchungen = CType(results(9),MobBstLagerBelegBuchung())
            ' oProjektNachtraege is the tenth and last ByRef parameter, so it sits at the highest
            ' index, 10. Adding a parameter means appending one more index.
            oProjektNachtraege = CType(results(10),MobProjektNachtrag())
            ' Every output has been assigned before the result is read. If the server omits the
            ' Boolean, CType on Nothing returns False.
            Return CType(results(0),Boolean)
        End Function
        
    End Class
    
End Namespace
