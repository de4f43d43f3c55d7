' Exposes operations of the remote MobService2 SOAP service as methods of a partial client proxy
' whose transport and XML serialization come from SoapHttpClientProtocol. A blocking function
' packs its arguments into an object array and calls the inherited Invoke. It then writes the
' server's MobStateInfo back into the caller's ByRef variable and casts the first reply element to
' its result type. Async overloads pass the same array to InvokeAsync with a per-operation
' callback field created once, and that callback raises an operation-specific Completed event.
' Every request here sends MobCredentials and MobStateInfo first.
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
        ''' Starts GetGumvGeräte without blocking. oStateInfo is ByVal here, so the server's updated
        ''' state is not written back into the caller's variable; it only travels inside the reply
        ''' handed to GetGumvGeräteCompleted. userState is returned as UserState on the event args,
        ''' so one shared handler can tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub GetGumvGeräteAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal userState As Object)
            ' The SendOrPostCallback field is built on the first async call and reused afterwards,
            ' so one handler routine serves every outstanding GetGumvGeräte request made through
            ' this proxy instance.
            If (Me.GetGumvGeräteOperationCompleted Is Nothing) Then
                Me.GetGumvGeräteOperationCompleted = AddressOf Me.OnGetGumvGeräteOperationCompleted
            End If
            ' The array order must match the parameter order the service operation declares. The
            ' name string must match a method of this class carrying SOAP metadata, because the
            ' proxy looks up the message layout by that name rather than by the values given.
            Me.InvokeAsync("GetGumvGeräte", New Object() {AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2}, Me.GetGumvGeräteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by InvokeAsync when the reply, a fault or a cancellation arrives; through
        ''' AsyncOperation it runs on the synchronization context that was current when the call
        ''' started, for example the UI thread of a forms application.
        ''' </summary>
        Private Sub OnGetGumvGeräteOperationCompleted(ByVal arg As Object)
            ' GetGumvGeräteCompletedEvent is the hidden backing field Visual Basic creates for the
            ' event; if no handler is attached, the reply is discarded. The check is made at
            ' completion time, so a handler attached after the call started still receives it.
            If (Not (Me.GetGumvGeräteCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync hands its callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is forwarded together with Error, Cancelled and UserState,
                ' leaving it to the typed args class to pick values out of it.
                RaiseEvent GetGumvGeräteCompleted(Me, New GetGumvGeräteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped: the request body is one element named after the operation in
        ''' the given namespace, holding one child element per parameter named after that parameter.
        ''' Renaming or reordering the parameters below therefore changes the XML sent. The first
        ''' string goes out as the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetGumvGeräteBySuche", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGumvGeräteBySuche(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal sSuchwertFreieSuche As String, ByVal sSuchwertNummerExakt As String, ByVal bNurLagernd As Boolean, ByVal sParam1 As String, ByVal sParam2 As String) As cls_GumvStammdaten()
            ' Invoke blocks until the reply is read and throws on a SOAP fault or transport error.
            ' In that case the next two lines never run, so the caller's oStateInfo keeps the
            ' value it had before the call.
            Dim results() As Object = Me.Invoke("GetGumvGeräteBySuche", New Object() {AuthCred, oStateInfo, iAnzTreffer, sSuchwertFreieSuche, sSuchwertNummerExakt, bNurLagernd, sParam1, sParam2})
            ' The reply array holds the return value at index 0, followed by the ByRef parameters
            ' in declaration order. oStateInfo is the only ByRef parameter, so index 1 is the
            ' server's MobStateInfo, and it replaces the caller's object rather than being merged
            ' into it.
            oStateInfo = CType(results(1),MobStateInfo)
            ' If the reply carries no result, CType leaves Nothing, so callers should test for
            ' Nothing before reading Length. iAnzTreffer is only sent along; this code does not
            ' trim what comes back.
            Return CType(results(0),cls_GumvStammdaten())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so completions of calls started through this overload carry
        ''' no UserState to tell them apart.
        ''' </summary>
        Public Overloads Sub GetGumvGeräteBySucheAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal sSuchwertFreieSuche As String, ByVal sSuchwertNummerExakt As String, ByVal bNurLagernd As Boolean, ByVal sParam1 As String, ByVal sParam2 As String)
            Me.GetGumvGeräteBySucheAsync(AuthCred, oStateInfo, iAnzTreffer, sSuchwertFreieSuche, sSuchwertNummerExakt, bNurLagernd, sParam1, sParam2, Nothing)
        End Sub
        
        ''' <summary>
        ''' oStateInfo is ByVal here: the request carries the caller's state, but the server's
        ''' updated copy reaches code only via GetGumvGeräteBySucheCompleted, never through this
        ''' variable.
        ''' </summary>
        Public Overloads Sub GetGumvGeräteBySucheAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal sSuchwertFreieSuche As String, ByVal sSuchwertNummerExakt As String, ByVal bNurLagernd As Boolean, ByVal sParam1 As String, ByVal sParam2 As String, ByVal userState As Object)
            If (Me.GetGumvGeräteBySucheOperationCompleted Is Nothing) Then
                Me.GetGumvGeräteBySucheOperationCompleted = AddressOf Me.OnGetGumvGeräteBySucheOperationCompleted
            End If
            ' The eight values go in the same order as in the blocking GetGumvGeräteBySuche, and
            ' that order must stay aligned with it, since both name the same service operation.
            Me.InvokeAsync("GetGumvGeräteBySuche", New Object() {AuthCred, oStateInfo, iAnzTreffer, sSuchwertFreieSuche, sSuchwertNummerExakt, bNurLagernd, sParam1, sParam2}, Me.GetGumvGeräteBySucheOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGumvGeräteBySucheOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the completion is ignored, including any Error, so a failure of
            ' an unwatched call passes unnoticed.
            If (Not (Me.GetGumvGeräteBySucheCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results here has the blocking layout: index 0 holds the cls_GumvStammdaten array
                ' and index 1 the returned MobStateInfo.
                RaiseEvent GetGumvGeräteBySucheCompleted(Me, New GetGumvGeräteBySucheCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request and reply shape as GetGumvGeräteBySuche, also returning
        ''' cls_GumvStammdaten(). The selection, however, is given as an integer iAbfrageTyp and a
        ''' single string sAbfrageWert instead of two search strings and a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetGumvPruefungen", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGumvPruefungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String) As cls_GumvStammdaten()
            ' iAbfrageTyp and iAnzTreffer are sent unchecked; which numbers are accepted and what
            ' they select is not decided by this proxy.
            Dim results() As Object = Me.Invoke("GetGumvPruefungen", New Object() {AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2})
            ' The state is assigned before the Return, so the caller's oStateInfo is already
            ' updated even if the cast on the next line throws.
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),cls_GumvStammdaten())
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetGumvPruefungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String)
            Me.GetGumvPruefungenAsync(AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2, Nothing)
        End Sub
        
        ''' <summary>
        ''' Like the other async starters, this returns at once; the outcome of the call, including
        ''' any fault, is visible only through GetGumvPruefungenCompleted.
        ''' </summary>
        Public Overloads Sub GetGumvPruefungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzTreffer As Integer, ByVal iAbfrageTyp As Integer, ByVal sAbfrageWert As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal userState As Object)
            If (Me.GetGumvPruefungenOperationCompleted Is Nothing) Then
                Me.GetGumvPruefungenOperationCompleted = AddressOf Me.OnGetGumvPruefungenOperationCompleted
            End If
            ' The callback passed is the field set just above, so it is never Nothing at this
            ' point.
            Me.InvokeAsync("GetGumvPruefungen", New Object() {AuthCred, oStateInfo, iAnzTreffer, iAbfrageTyp, sAbfrageWert, sParam1, sParam2}, Me.GetGumvPruefungenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGumvPruefungenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGumvPruefungenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through unchanged; this routine does no retry or
                ' logging of its own.
                RaiseEvent GetGumvPruefungenCompleted(Me, New GetGumvPruefungenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only credentials and state, so any data the service acts on must travel inside
        ''' those two objects. Besides the Boolean result, the returned MobStateInfo at index 1 is
        ''' the other output.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/SetStatus", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetStatus(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As Boolean
            Dim results() As Object = Me.Invoke("SetStatus", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            ' CType of Nothing to Boolean yields False under Visual Basic conversion rules, so a
            ' reply without a value reads the same as an explicit False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with Nothing as userState.
        ''' </summary>
        Public Overloads Sub SetStatusAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.SetStatusAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub SetStatusAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.SetStatusOperationCompleted Is Nothing) Then
                Me.SetStatusOperationCompleted = AddressOf Me.OnSetStatusOperationCompleted
            End If
            ' Only two values are sent, matching the two parameters of the blocking SetStatus; the
            ' reply has the same layout, with the Boolean at index 0 and the state at index 1.
            Me.InvokeAsync("SetStatus", New Object() {AuthCred, oStateInfo}, Me.SetStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured at start, typically long after SetStatusAsync has
                ' returned, so handlers must not assume the caller's surrounding code is still
                ' running.
                RaiseEvent SetStatusCompleted(Me, New SetStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no selection arguments: the whole MobArtikelKataloge object comes back in one
        ''' response. Its size is bounded only by what the service returns, and the wait by the
        ''' proxy's Timeout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetArtikelkataloge", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArtikelkataloge(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MobArtikelKataloge
            ' Invoke serializes AuthCred and oStateInfo with XmlSerializer, so both types must
            ' stay serializable through public members for the request to be built.
            Dim results() As Object = Me.Invoke("GetArtikelkataloge", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobArtikelKataloge)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetArtikelkatalogeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.GetArtikelkatalogeAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub GetArtikelkatalogeAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.GetArtikelkatalogeOperationCompleted Is Nothing) Then
                Me.GetArtikelkatalogeOperationCompleted = AddressOf Me.OnGetArtikelkatalogeOperationCompleted
            End If
            ' Each operation owns its own callback field, so completions of GetArtikelkataloge and
            ' of other operations never run through the same routine.
            Me.InvokeAsync("GetArtikelkataloge", New Object() {AuthCred, oStateInfo}, Me.GetArtikelkatalogeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArtikelkatalogeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArtikelkatalogeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArtikelkatalogeCompleted(Me, New GetArtikelkatalogeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetLagerstrukturCount and GetLagerstruktur below are two separate requests that nothing
        ''' in this class links. A count read first may therefore differ from a structure read later
        ''' if the server's data changes between the calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetLagerstrukturCount", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLagerstrukturCount(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MOBLagerstrukturCount
            Dim results() As Object = Me.Invoke("GetLagerstrukturCount", New Object() {AuthCred, oStateInfo})
            ' Even this count query returns the server's MobStateInfo, so the caller's state
            ' object is replaced on every successful call here too.
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MOBLagerstrukturCount)
        End Function
        
        Public Overloads Sub GetLagerstrukturCountAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.GetLagerstrukturCountAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub GetLagerstrukturCountAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.GetLagerstrukturCountOperationCompleted Is Nothing) Then
                Me.GetLagerstrukturCountOperationCompleted = AddressOf Me.OnGetLagerstrukturCountOperationCompleted
            End If
            Me.InvokeAsync("GetLagerstrukturCount", New Object() {AuthCred, oStateInfo}, Me.GetLagerstrukturCountOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLagerstrukturCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLagerstrukturCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLagerstrukturCountCompleted(Me, New GetLagerstrukturCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the MOBLagerstruktur in one reply. Like the other blocking calls, it holds the
        ''' calling thread until the response arrives or Timeout elapses, so GetLagerstrukturAsync
        ''' suits code that must stay responsive.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetLagerstruktur", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLagerstruktur(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MOBLagerstruktur
            Dim results() As Object = Me.Invoke("GetLagerstruktur", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MOBLagerstruktur)
        End Function
        
        Public Overloads Sub GetLagerstrukturAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.GetLagerstrukturAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub GetLagerstrukturAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.GetLagerstrukturOperationCompleted Is Nothing) Then
                Me.GetLagerstrukturOperationCompleted = AddressOf Me.OnGetLagerstrukturOperationCompleted
            End If
            Me.InvokeAsync("GetLagerstruktur", New Object() {AuthCred, oStateInfo}, Me.GetLagerstrukturOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLagerstrukturOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLagerstrukturCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLagerstrukturCompleted(Me, New GetLagerstrukturCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iStatus and iMontageauftragsART go out as plain integers and sParam1 as a string, none
        ''' checked here. The result is a single MobAufträgeContainer rather than an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetAufträgeByStatus", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAufträgeByStatus(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iStatus As Integer, ByVal iMontageauftragsART As Integer, ByVal sParam1 As String) As MobAufträgeContainer
            Dim results() As Object = Me.Invoke("GetAufträgeByStatus", New Object() {AuthCred, oStateInfo, iStatus, iMontageauftragsART, sParam1})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobAufträgeContainer)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetAufträgeByStatusAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iStatus As Integer, ByVal iMontageauftragsART As Integer, ByVal sParam1 As String)
            Me.GetAufträgeByStatusAsync(AuthCred, oStateInfo, iStatus, iMontageauftragsART, sParam1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The filter values are captured in the request array at once, in the same order as in the
        ''' blocking GetAufträgeByStatus.
        ''' </summary>
        Public Overloads Sub GetAufträgeByStatusAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iStatus As Integer, ByVal iMontageauftragsART As Integer, ByVal sParam1 As String, ByVal userState As Object)
            If (Me.GetAufträgeByStatusOperationCompleted Is Nothing) Then
                Me.GetAufträgeByStatusOperationCompleted = AddressOf Me.OnGetAufträgeByStatusOperationCompleted
            End If
            Me.InvokeAsync("GetAufträgeByStatus", New Object() {AuthCred, oStateInfo, iStatus, iMontageauftragsART, sParam1}, Me.GetAufträgeByStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAufträgeByStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAufträgeByStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAufträgeByStatusCompleted(Me, New GetAufträgeByStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iAnzahlTreffer and sSuchString are passed through unchanged; this proxy applies no
        ''' trimming, wildcard handling or limit on matches of its own.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetAdressen", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAdressen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String) As MobAdressen
            Dim results() As Object = Me.Invoke("GetAdressen", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobAdressen)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetAdressenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String)
            Me.GetAdressenAsync(AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, Nothing)
        End Sub
        
        Public Overloads Sub GetAdressenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal userState As Object)
            If (Me.GetAdressenOperationCompleted Is Nothing) Then
                Me.GetAdressenOperationCompleted = AddressOf Me.OnGetAdressenOperationCompleted
            End If
            Me.InvokeAsync("GetAdressen", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString}, Me.GetAdressenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAdressenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAdressenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAdressenCompleted(Me, New GetAdressenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Every entry of sAdrNrGes is sent in array order within one request, and all matches come
        ''' back together in one MobAdressen; duplicates are not removed on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetAdressenByAdrNrGes", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAdressenByAdrNrGes(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAdrNrGes() As String) As MobAdressen
            ' The array is placed as a single element of the object array, not spread out, so it
            ' maps to the one sAdrNrGes parameter of the operation.
            Dim results() As Object = Me.Invoke("GetAdressenByAdrNrGes", New Object() {AuthCred, oStateInfo, sAdrNrGes})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobAdressen)
        End Function
        
        Public Overloads Sub GetAdressenByAdrNrGesAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAdrNrGes() As String)
            Me.GetAdressenByAdrNrGesAsync(AuthCred, oStateInfo, sAdrNrGes, Nothing)
        End Sub
        
        Public Overloads Sub GetAdressenByAdrNrGesAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAdrNrGes() As String, ByVal userState As Object)
            If (Me.GetAdressenByAdrNrGesOperationCompleted Is Nothing) Then
                Me.GetAdressenByAdrNrGesOperationCompleted = AddressOf Me.OnGetAdressenByAdrNrGesOperationCompleted
            End If
            Me.InvokeAsync("GetAdressenByAdrNrGes", New Object() {AuthCred, oStateInfo, sAdrNrGes}, Me.GetAdressenByAdrNrGesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAdressenByAdrNrGesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAdressenByAdrNrGesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAdressenByAdrNrGesCompleted(Me, New GetAdressenByAdrNrGesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-key counterpart of GetAdressenByAdrNrGes: one string in, one MobAdresse out.
        ''' Looking up many keys this way costs one round trip each, against one round trip in total
        ''' there.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetAdresseByAdrNrGes", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAdresseByAdrNrGes(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sAdrNrGes As String) As MobAdresse
            Dim results() As Object = Me.Invoke("GetAdresseByAdrNrGes", New Object() {AuthCred, oStateInfo, sAdrNrGes})
            oStateInfo = CType(results(1),MobStateInfo)
            ' A Nothing reply value casts to Nothing, so callers must check before using the
            ' address.
            Return CType(results(0),MobAdresse)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetAdresseByAdrNrGesAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAdrNrGes As String)
            Me.GetAdresseByAdrNrGesAsync(AuthCred, oStateInfo, sAdrNrGes, Nothing)
        End Sub
        
        Public Overloads Sub GetAdresseByAdrNrGesAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sAdrNrGes As String, ByVal userState As Object)
            If (Me.GetAdresseByAdrNrGesOperationCompleted Is Nothing) Then
                Me.GetAdresseByAdrNrGesOperationCompleted = AddressOf Me.OnGetAdresseByAdrNrGesOperationCompleted
            End If
            Me.InvokeAsync("GetAdresseByAdrNrGes", New Object() {AuthCred, oStateInfo, sAdrNrGes}, Me.GetAdresseByAdrNrGesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAdresseByAdrNrGesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAdresseByAdrNrGesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAdresseByAdrNrGesCompleted(Me, New GetAdresseByAdrNrGesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Boolean query with no arguments besides credentials and state. As with SetStatus,
        ''' Nothing in the reply would read as False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/CheckW2Aktiv", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckW2Aktiv(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As Boolean
            Dim results() As Object = Me.Invoke("CheckW2Aktiv", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckW2AktivAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.CheckW2AktivAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub CheckW2AktivAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.CheckW2AktivOperationCompleted Is Nothing) Then
                Me.CheckW2AktivOperationCompleted = AddressOf Me.OnCheckW2AktivOperationCompleted
            End If
            Me.InvokeAsync("CheckW2Aktiv", New Object() {AuthCred, oStateInfo}, Me.CheckW2AktivOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckW2AktivOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckW2AktivCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckW2AktivCompleted(Me, New CheckW2AktivCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' XmlSerializer writes eSuchArt as the enum member's name, not its number. Renaming a
        ''' SuchArt member therefore changes what is sent, and an integer cast to SuchArt that
        ''' matches no member makes building the request throw.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetWartungsanlagen", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWartungsanlagen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArt) As MobWartungsanlagen
            ' Five values are sent; iAnzahlTreffer and sSuchString are passed as in GetAdressen,
            ' with eSuchArt added.
            Dim results() As Object = Me.Invoke("GetWartungsanlagen", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobWartungsanlagen)
        End Function
        
        Public Overloads Sub GetWartungsanlagenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArt)
            Me.GetWartungsanlagenAsync(AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The enum goes into the request array boxed and is serialized by member name when the
        ''' request is written, exactly as in the blocking version.
        ''' </summary>
        Public Overloads Sub GetWartungsanlagenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArt, ByVal userState As Object)
            If (Me.GetWartungsanlagenOperationCompleted Is Nothing) Then
                Me.GetWartungsanlagenOperationCompleted = AddressOf Me.OnGetWartungsanlagenOperationCompleted
            End If
            Me.InvokeAsync("GetWartungsanlagen", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt}, Me.GetWartungsanlagenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWartungsanlagenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWartungsanlagenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWartungsanlagenCompleted(Me, New GetWartungsanlagenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses its own enum SuchArtW2 rather than SuchArt, so the two cannot be mixed without a
        ''' cast. bInclDetaildaten is sent as a Boolean with the request, and the reply is an array
        ''' of MobW2Anlage.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.mobservice.example/MobService2/GetW2Anlagen", RequestNamespace:="http://www.mobservice.example/MobService2", ResponseNamespace:="http://www.mobservice.example/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetW2Anlagen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtW2, ByVal bInclDetaildaten As Boolean) As MobW2Anlage()
            ' Six values in parameter order; the ByRef oStateInfo again comes back at index 1,
            ' because it is the only ByRef parameter.
            Dim results() As Object = Me.Invoke("GetW2Anlagen", New Object() {AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, bInclDetaildaten})
            oStateInfo = CType(results(1),MobStateInfo)
            ' An absent result casts to Nothing rather than to an empty array, so callers must
            ' check before iterating.
            Return CType(results(0),MobW2Anlage())
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards all six arguments with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetW2AnlagenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iAnzahlTreffer As Integer, ByVal sSuchString As String, ByVal eSuchArt As SuchArtW2, ByVal bInclDetaildaten As Boolean)
            Me.GetW2AnlagenAsync(AuthCred, oStateInfo, iAnzahlTreffer, sSuchString, eSuchArt, bInclDetaildaten, Nothing)
        End Sub
        
    End Class
    
End Namespace
