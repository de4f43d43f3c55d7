' Exposes each operation of a remote SOAP service as a blocking call and as a pair of event-based
' asynchronous calls. A blocking call passes its arguments to the base class's Invoke, which sends
' the request and returns an object array: slot 0 holds the return value and the later slots hold
' the updated ByRef arguments in parameter order. An asynchronous call goes through InvokeAsync
' with a lazily created callback that turns the completion data into an operation-specific event.
' The Url and UseDefaultCredentials properties share a flag that decides whether leaving a local
' endpoint switches default credentials off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.bubo
    
    ''' <summary>
    ''' The binding name and namespace must match what the service publishes, because requests are
    ''' built from them. DebuggerStepThrough makes the debugger step over every member of the class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BuBoServiceSoap", [Namespace]:="http://www.service-host.example/BuBoService")>  _
    Public Class BuBoService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion delegate per operation. Each stays Nothing until the first
        ''' asynchronous call of its operation creates it, so later calls reuse one delegate instead
        ''' of allocating a new one every time.
        ''' </summary>
        Private getBuboByVorgangOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBuboByGuidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBuboEintraegeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBuboUserAbosByBuBoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBuboUserAbosByUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private insertBuBoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private insertBuBoEintragTextnachrichtOperationCompleted As System.Threading.SendOrPostCallback
        
        Private insertBuBoUserAboOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteBuBoUserAboOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set to True once a caller assigns UseDefaultCredentials, or when the endpoint from
        ''' settings is not local at construction. While it stays False, the Url setter may turn
        ''' default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from application settings, not from a caller. Default credentials are
        ''' switched on only when that endpoint passes the local check.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter below. The base Url is still unset at this
            ' point, so the local check in the setter returns False and the credentials are left
            ' as they were.
            Me.Url = My.MySettings.Default.bnMOBBasis_de_velvoro_bubo_BuBoService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through Me runs the shadowed setter, and that setter marks the
                ' credentials as explicitly chosen.
                Me.UseDefaultCredentials = true
                ' This must come after the assignment above, because the setter has just set the
                ' flag to True. Clearing it again lets a later move to a non-local URL drop the
                ' default credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' If the starting endpoint is not local, the flag is raised at once, so the Url
                ' setter never touches the credentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also adjust credentials. Callers
        ''' holding the object as the base class type reach the base property directly and skip that
        ''' logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions are needed: the old URL is local, nobody chose the
                ' credential setting, and the new URL is not local. Example: the object is
                ' constructed against host localhost on port 8080, so credentials are on and the
                ' flag is False. Setting a URL on another host then switches credentials off. If
                ' the caller had assigned UseDefaultCredentials in between, they would stay on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check, because the check has to read the
                ' old URL.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any explicit assignment, True or False, freezes the credential choice against
                ' later Url changes.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events fire only for the Async variants. The blocking methods return their results
        ''' directly and raise nothing.
        ''' </summary>
        Public Event getBuboByVorgangCompleted As getBuboByVorgangCompletedEventHandler
        
        Public Event getBuboByGuidCompleted As getBuboByGuidCompletedEventHandler
        
        Public Event getBuboEintraegeCompleted As getBuboEintraegeCompletedEventHandler
        
        Public Event getBuboUserAbosByBuBoCompleted As getBuboUserAbosByBuBoCompletedEventHandler
        
        Public Event getBuboUserAbosByUserCompleted As getBuboUserAbosByUserCompletedEventHandler
        
        Public Event insertBuBoCompleted As insertBuBoCompletedEventHandler
        
        Public Event insertBuBoEintragTextnachrichtCompleted As insertBuBoEintragTextnachrichtCompletedEventHandler
        
        Public Event insertBuBoUserAboCompleted As insertBuBoUserAboCompletedEventHandler
        
        Public Event deleteBuBoUserAboCompleted As deleteBuBoUserAboCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal with the wrapped style: the request body is one element named after the
        ''' operation, with the parameters as its children in declaration order. The action string
        ''' and the name passed to Invoke must stay in line with the service contract and with this
        ''' method's name, because the base class finds the method's metadata by that name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/getBuboByVorgang", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBuboByVorgang(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String) As BuBo
            ' The argument array must list the parameters in exactly the order of the signature,
            ' ByRef ones included, since the base class serialises them by position.
            Dim results() As Object = Me.Invoke("getBuboByVorgang", New Object() {AuthCred, oStateInfo, iVorgangsArt, sVorgangsNr})
            ' The server's version of the state object replaces the caller's variable through
            ' ByRef. The reply's value replaces the caller's variable in place of the object that
            ' was sent.
            oStateInfo = CType(results(1),MobStateInfo)
            ' Slot 0 is always the operation's return value. A failed call throws from Invoke
            ' before this point, so no partial result is returned.
            Return CType(results(0),BuBo)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state. The base class treats Nothing as the state key,
        ''' so a second call started this way while the first is still pending is rejected.
        ''' </summary>
        Public Overloads Sub getBuboByVorgangAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String)
            Me.getBuboByVorgangAsync(AuthCred, oStateInfo, iVorgangsArt, sVorgangsNr, Nothing)
        End Sub
        
        Public Overloads Sub getBuboByVorgangAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal userState As Object)
            ' The delegate is created on first use and cached in its field. Each async call of
            ' this operation then reports through the same handler.
            If (Me.getBuboByVorgangOperationCompleted Is Nothing) Then
                Me.getBuboByVorgangOperationCompleted = AddressOf Me.OngetBuboByVorgangOperationCompleted
            End If
            ' The state argument is passed ByVal here. The updated state object and the result
            ' reach the caller only through the completion event's results, not through this
            ' variable.
            Me.InvokeAsync("getBuboByVorgang", New Object() {AuthCred, oStateInfo, iVorgangsArt, sVorgangsNr}, Me.getBuboByVorgangOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBuboByVorgangOperationCompleted(ByVal arg As Object)
            ' The check reads the hidden backing field that Visual Basic creates for the event.
            ' With no handler attached, the completion, including any error, is dropped without
            ' notice.
            If (Not (Me.getBuboByVorgangCompletedEvent) Is Nothing) Then
                ' The base class always hands its own completion arguments to this callback, so
                ' the cast matches what InvokeAsync passes.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array is forwarded whole, in the same slot order as the blocking
                ' call. The error, the cancellation flag and the caller's user state are forwarded
                ' too, so a handler can tell concurrent calls apart.
                RaiseEvent getBuboByVorgangCompleted(Me, New getBuboByVorgangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request/response pattern as the lookup above, but keyed by a Guid. The Guid is a
        ''' value type and is always sent, even when it is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/getBuboByGuid", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBuboByGuid(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oGuid As System.Guid) As BuBo
            Dim results() As Object = Me.Invoke("getBuboByGuid", New Object() {AuthCred, oStateInfo, oGuid})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),BuBo)
        End Function
        
        Public Overloads Sub getBuboByGuidAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oGuid As System.Guid)
            Me.getBuboByGuidAsync(AuthCred, oStateInfo, oGuid, Nothing)
        End Sub
        
        Public Overloads Sub getBuboByGuidAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oGuid As System.Guid, ByVal userState As Object)
            If (Me.getBuboByGuidOperationCompleted Is Nothing) Then
                Me.getBuboByGuidOperationCompleted = AddressOf Me.OngetBuboByGuidOperationCompleted
            End If
            ' The cached delegate and the event are separate for each operation, so handlers for
            ' one lookup never see completions of another.
            Me.InvokeAsync("getBuboByGuid", New Object() {AuthCred, oStateInfo, oGuid}, Me.getBuboByGuidOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBuboByGuidOperationCompleted(ByVal arg As Object)
            If (Not (Me.getBuboByGuidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getBuboByGuidCompleted(Me, New getBuboByGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an array of entries. iAnzahlLetzte and dDtEintraegeBis are sent as given,
        ''' without any range check on the client side, so their meaning is settled by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/getBuboEintraege", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBuboEintraege(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal BuBoId As System.Guid, ByVal iAnzahlLetzte As Integer, ByVal dDtEintraegeBis As Date) As BuBoEintrag()
            Dim results() As Object = Me.Invoke("getBuboEintraege", New Object() {AuthCred, oStateInfo, BuBoId, iAnzahlLetzte, dDtEintraegeBis})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The cast to an array type succeeds only if the reply deserialised as that array. A
            ' reply with no elements deserialises to whatever the serialiser produces for it, and
            ' callers should allow for Nothing as well as an empty array.
            Return CType(results(0),BuBoEintrag())
        End Function
        
        Public Overloads Sub getBuboEintraegeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal BuBoId As System.Guid, ByVal iAnzahlLetzte As Integer, ByVal dDtEintraegeBis As Date)
            Me.getBuboEintraegeAsync(AuthCred, oStateInfo, BuBoId, iAnzahlLetzte, dDtEintraegeBis, Nothing)
        End Sub
        
        Public Overloads Sub getBuboEintraegeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal BuBoId As System.Guid, ByVal iAnzahlLetzte As Integer, ByVal dDtEintraegeBis As Date, ByVal userState As Object)
            If (Me.getBuboEintraegeOperationCompleted Is Nothing) Then
                Me.getBuboEintraegeOperationCompleted = AddressOf Me.OngetBuboEintraegeOperationCompleted
            End If
            ' Five arguments travel in the same order as the blocking call, so the async results
            ' array keeps the same slot layout.
            Me.InvokeAsync("getBuboEintraege", New Object() {AuthCred, oStateInfo, BuBoId, iAnzahlLetzte, dDtEintraegeBis}, Me.getBuboEintraegeOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBuboEintraegeOperationCompleted(ByVal arg As Object)
            If (Not (Me.getBuboEintraegeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getBuboEintraegeCompleted(Me, New getBuboEintraegeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up records by BuBoId. The user lookup below returns the same element type but
        ''' filters by user name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/getBuboUserAbosByBuBo", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBuboUserAbosByBuBo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal BuBoId As System.Guid) As BuBoUserAboAktiv()
            ' Only the state object comes back as a ByRef value, so the results array has two
            ' slots: 0 and 1.
            Dim results() As Object = Me.Invoke("getBuboUserAbosByBuBo", New Object() {AuthCred, oStateInfo, BuBoId})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),BuBoUserAboAktiv())
        End Function
        
        Public Overloads Sub getBuboUserAbosByBuBoAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal BuBoId As System.Guid)
            Me.getBuboUserAbosByBuBoAsync(AuthCred, oStateInfo, BuBoId, Nothing)
        End Sub
        
        Public Overloads Sub getBuboUserAbosByBuBoAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal BuBoId As System.Guid, ByVal userState As Object)
            If (Me.getBuboUserAbosByBuBoOperationCompleted Is Nothing) Then
                Me.getBuboUserAbosByBuBoOperationCompleted = AddressOf Me.OngetBuboUserAbosByBuBoOperationCompleted
            End If
            Me.InvokeAsync("getBuboUserAbosByBuBo", New Object() {AuthCred, oStateInfo, BuBoId}, Me.getBuboUserAbosByBuBoOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBuboUserAbosByBuBoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getBuboUserAbosByBuBoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getBuboUserAbosByBuBoCompleted(Me, New getBuboUserAbosByBuBoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/getBuboUserAbosByUser", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBuboUserAbosByUser(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sUserName As String) As BuBoUserAboAktiv()
            ' sUserName is sent unchanged. Nothing and an empty string reach the service as the
            ' serialiser encodes them, without validation here.
            Dim results() As Object = Me.Invoke("getBuboUserAbosByUser", New Object() {AuthCred, oStateInfo, sUserName})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),BuBoUserAboAktiv())
        End Function
        
        Public Overloads Sub getBuboUserAbosByUserAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sUserName As String)
            Me.getBuboUserAbosByUserAsync(AuthCred, oStateInfo, sUserName, Nothing)
        End Sub
        
        Public Overloads Sub getBuboUserAbosByUserAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sUserName As String, ByVal userState As Object)
            If (Me.getBuboUserAbosByUserOperationCompleted Is Nothing) Then
                Me.getBuboUserAbosByUserOperationCompleted = AddressOf Me.OngetBuboUserAbosByUserOperationCompleted
            End If
            Me.InvokeAsync("getBuboUserAbosByUser", New Object() {AuthCred, oStateInfo, sUserName}, Me.getBuboUserAbosByUserOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBuboUserAbosByUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.getBuboUserAbosByUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getBuboUserAbosByUserCompleted(Me, New getBuboUserAbosByUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the lookups, the object being stored is also ByRef. The server's copy, for
        ''' example with fields the server filled in, replaces the caller's object after the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/insertBuBo", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function insertBuBo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oBuBo As BuBo) As Boolean
            Dim results() As Object = Me.Invoke("insertBuBo", New Object() {AuthCred, oStateInfo, oBuBo})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Slot 2 follows from oBuBo being the second ByRef parameter. Slot 1 is oStateInfo,
            ' because ByRef values come back in declaration order.
            oBuBo = CType(results(2),BuBo)
            ' The Boolean outcome sits in slot 0. The copied-back state and object are assigned
            ' even when it is False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' In the async variant oBuBo is ByVal, so the caller's object is not replaced. The
        ''' server's copy is in the event's results array at slot 2.
        ''' </summary>
        Public Overloads Sub insertBuBoAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBuBo As BuBo)
            Me.insertBuBoAsync(AuthCred, oStateInfo, oBuBo, Nothing)
        End Sub
        
        Public Overloads Sub insertBuBoAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBuBo As BuBo, ByVal userState As Object)
            If (Me.insertBuBoOperationCompleted Is Nothing) Then
                Me.insertBuBoOperationCompleted = AddressOf Me.OninsertBuBoOperationCompleted
            End If
            Me.InvokeAsync("insertBuBo", New Object() {AuthCred, oStateInfo, oBuBo}, Me.insertBuBoOperationCompleted, userState)
        End Sub
        
        Private Sub OninsertBuBoOperationCompleted(ByVal arg As Object)
            If (Not (Me.insertBuBoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent insertBuBoCompleted(Me, New insertBuBoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Follows the same three-slot layout as insertBuBo: the outcome in slot 0, the state
        ''' object in slot 1 and the entry written back in slot 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/insertBuBoEintragTextnachricht", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function insertBuBoEintragTextnachricht(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oBuBoEintrag As BuBoEintrag) As Boolean
            Dim results() As Object = Me.Invoke("insertBuBoEintragTextnachricht", New Object() {AuthCred, oStateInfo, oBuBoEintrag})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The caller's entry variable is overwritten with the deserialised reply. Other
            ' references to the old object keep the old data.
            oBuBoEintrag = CType(results(2),BuBoEintrag)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub insertBuBoEintragTextnachrichtAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBuBoEintrag As BuBoEintrag)
            Me.insertBuBoEintragTextnachrichtAsync(AuthCred, oStateInfo, oBuBoEintrag, Nothing)
        End Sub
        
        Public Overloads Sub insertBuBoEintragTextnachrichtAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBuBoEintrag As BuBoEintrag, ByVal userState As Object)
            If (Me.insertBuBoEintragTextnachrichtOperationCompleted Is Nothing) Then
                Me.insertBuBoEintragTextnachrichtOperationCompleted = AddressOf Me.OninsertBuBoEintragTextnachrichtOperationCompleted
            End If
            ' The entry is passed ByVal here. A handler must read the stored entry from slot 2 of
            ' the event results.
            Me.InvokeAsync("insertBuBoEintragTextnachricht", New Object() {AuthCred, oStateInfo, oBuBoEintrag}, Me.insertBuBoEintragTextnachrichtOperationCompleted, userState)
        End Sub
        
        Private Sub OninsertBuBoEintragTextnachrichtOperationCompleted(ByVal arg As Object)
            If (Not (Me.insertBuBoEintragTextnachrichtCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent insertBuBoEintragTextnachrichtCompleted(Me, New insertBuBoEintragTextnachrichtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Stores a record of the same type that the two lookups above return. The record sent is
        ''' ByRef and comes back from slot 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/insertBuBoUserAbo", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function insertBuBoUserAbo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oBuboUserAboAktiv As BuBoUserAboAktiv) As Boolean
            Dim results() As Object = Me.Invoke("insertBuBoUserAbo", New Object() {AuthCred, oStateInfo, oBuboUserAboAktiv})
            oStateInfo = CType(results(1),MobStateInfo)
            ' As with the other inserts, the assignment replaces the reference, so the server's
            ' copy becomes the caller's object.
            oBuboUserAboAktiv = CType(results(2),BuBoUserAboAktiv)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub insertBuBoUserAboAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBuboUserAboAktiv As BuBoUserAboAktiv)
            Me.insertBuBoUserAboAsync(AuthCred, oStateInfo, oBuboUserAboAktiv, Nothing)
        End Sub
        
        Public Overloads Sub insertBuBoUserAboAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBuboUserAboAktiv As BuBoUserAboAktiv, ByVal userState As Object)
            If (Me.insertBuBoUserAboOperationCompleted Is Nothing) Then
                Me.insertBuBoUserAboOperationCompleted = AddressOf Me.OninsertBuBoUserAboOperationCompleted
            End If
            ' Shares the same callback-caching and state-key rules as the other asynchronous
            ' operations.
            Me.InvokeAsync("insertBuBoUserAbo", New Object() {AuthCred, oStateInfo, oBuboUserAboAktiv}, Me.insertBuBoUserAboOperationCompleted, userState)
        End Sub
        
        Private Sub OninsertBuBoUserAboOperationCompleted(ByVal arg As Object)
            If (Not (Me.insertBuBoUserAboCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent insertBuBoUserAboCompleted(Me, New insertBuBoUserAboCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The delete takes only a Guid by value. Apart from the state object nothing is returned
        ''' by reference, so the results array has two slots.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.service-host.example/BuBoService/deleteBuBoUserAbo", RequestNamespace:="http://www.service-host.example/BuBoService", ResponseNamespace:="http://www.service-host.example/BuBoService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteBuBoUserAbo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal UserAboGuid As System.Guid) As Boolean
            Dim results() As Object = Me.Invoke("deleteBuBoUserAbo", New Object() {AuthCred, oStateInfo, UserAboGuid})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The Boolean result is the only success signal apart from an exception from Invoke.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub deleteBuBoUserAboAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal UserAboGuid As System.Guid)
            Me.deleteBuBoUserAboAsync(AuthCred, oStateInfo, UserAboGuid, Nothing)
        End Sub
        
        Public Overloads Sub deleteBuBoUserAboAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal UserAboGuid As System.Guid, ByVal userState As Object)
            If (Me.deleteBuBoUserAboOperationCompleted Is Nothing) Then
                Me.deleteBuBoUserAboOperationCompleted = AddressOf Me.OndeleteBuBoUserAboOperationCompleted
            End If
            ' The event results hold the Boolean in slot 0 and the updated state in slot 1.
            Me.InvokeAsync("deleteBuBoUserAbo", New Object() {AuthCred, oStateInfo, UserAboGuid}, Me.deleteBuBoUserAboOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteBuBoUserAboOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteBuBoUserAboCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteBuBoUserAboCompleted(Me, New deleteBuBoUserAboCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base class declares CancelAsync as protected. This Public shadow lets callers cancel
        ''' a pending operation by passing the same userState that started it.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Despite its name, this tests the URL's host and port, not the file system. It returns
        ''' True only for host localhost, compared ignoring case, on port 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local. This is the case when the constructor's first
            ' assignment reaches the setter while the base URL is still unset.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri needs an absolute URI. A relative or malformed string throws here, and
            ' the exception propagates from the setter or constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
