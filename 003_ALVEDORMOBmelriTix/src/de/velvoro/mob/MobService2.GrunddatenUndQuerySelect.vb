' Client-side proxy calls to a SOAP web service: an account check, version and address lookups,
' base data, settings and forms, user lists, and query operations that return a DataSet. Each
' operation has a blocking function that calls Invoke and unpacks the returned object array into
' its return value and ByRef parameters. Most operations also have two Async subs that call
' InvokeAsync, plus a private callback that turns the completion into a typed Completed event.
' Every call sends the MobCredentials first, and the blocking calls take MobStateInfo ByRef so the
' server's copy replaces the caller's. Option Strict Off permits implicit narrowing and late
' binding here, although every conversion in this file is an explicit CType.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    Partial Public Class MobService2
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The attribute sets the SOAP action, the request and response namespaces and the wrapped
        ''' literal style. Invoke finds this method by the name string it is given, so renaming the
        ''' function without changing that string breaks the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/CheckAppKrzlAndServerForAccount", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckAppKrzlAndServerForAccount(ByVal AuthCred As MobCredentials, ByVal sAccount As String, ByRef sAppKuerzel As String, ByRef sAppServer As String, ByRef oStateInfo As MobStateInfo) As String
            ' The object array must list the parameters in declaration order. Invoke serializes
            ' them into the request, blocks until the response arrives, and returns the return
            ' value at index 0 followed by each ByRef parameter in declaration order. A SOAP fault
            ' surfaces as a SoapException and a transport failure as a WebException, so no ByRef
            ' argument is reassigned on failure.
            Dim results() As Object = Me.Invoke("CheckAppKrzlAndServerForAccount", New Object() {AuthCred, sAccount, sAppKuerzel, sAppServer, oStateInfo})
            ' sAccount is ByVal and is not echoed back, so the first ByRef value, sAppKuerzel,
            ' sits at index 1. The three ByRef parameters map to indexes 1, 2 and 3, and adding or
            ' reordering a ByRef parameter shifts these indexes.
            sAppKuerzel = CType(results(1),String)
            sAppServer = CType(results(2),String)
            ' The server's state object replaces the one the caller passed in. Code that holds a
            ' separate reference to the old MobStateInfo will not see the update.
            oStateInfo = CType(results(3),MobStateInfo)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState, so the Completed event cannot tell this call
        ''' apart from others made the same way. The ByRef values of the blocking form are only sent
        ''' here; any returned values arrive through the event arguments.
        ''' </summary>
        Public Overloads Sub CheckAppKrzlAndServerForAccountAsync(ByVal AuthCred As MobCredentials, ByVal sAccount As String, ByVal sAppKuerzel As String, ByVal sAppServer As String, ByVal oStateInfo As MobStateInfo)
            Me.CheckAppKrzlAndServerForAccountAsync(AuthCred, sAccount, sAppKuerzel, sAppServer, oStateInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels unchanged to the Completed event, so a caller can match results to
        ''' requests when several calls are outstanding.
        ''' </summary>
        Public Overloads Sub CheckAppKrzlAndServerForAccountAsync(ByVal AuthCred As MobCredentials, ByVal sAccount As String, ByVal sAppKuerzel As String, ByVal sAppServer As String, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            ' The callback delegate is created on the first async call and stored on the instance,
            ' so later calls reuse the same delegate instead of allocating a new one.
            If (Me.CheckAppKrzlAndServerForAccountOperationCompleted Is Nothing) Then
                Me.CheckAppKrzlAndServerForAccountOperationCompleted = AddressOf Me.OnCheckAppKrzlAndServerForAccountOperationCompleted
            End If
            ' InvokeAsync returns at once. When the response or an error arrives, it posts the
            ' stored callback through the synchronization context that was current when the call
            ' started, so a UI caller gets its event on the UI thread.
            Me.InvokeAsync("CheckAppKrzlAndServerForAccount", New Object() {AuthCred, sAccount, sAppKuerzel, sAppServer, oStateInfo}, Me.CheckAppKrzlAndServerForAccountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs built by InvokeAsync. Errors and cancellation come
        ''' through its properties rather than as thrown exceptions.
        ''' </summary>
        Private Sub OnCheckAppKrzlAndServerForAccountOperationCompleted(ByVal arg As Object)
            ' CheckAppKrzlAndServerForAccountCompletedEvent is the hidden backing field of the
            ' event. When no handler is attached, the result is dropped without building event
            ' arguments.
            If (Not (Me.CheckAppKrzlAndServerForAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over with the same index layout as the
                ' blocking call, so the event-args class must read index 0 for the return value
                ' and 1 to 3 for the ByRef values.
                RaiseEvent CheckAppKrzlAndServerForAccountCompleted(Me, New CheckAppKrzlAndServerForAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern as above with a single ByRef parameter. The response carries the
        ''' MobVersionsinfo at index 0 and the updated MobStateInfo at index 1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetVersionsinfo", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersionsinfo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MobVersionsinfo
            ' Only two values go into the request, credentials and state, so the object array must
            ' stay in that order to match the parameters.
            Dim results() As Object = Me.Invoke("GetVersionsinfo", New Object() {AuthCred, oStateInfo})
            ' MobStateInfo is the only ByRef parameter, so it comes back at index 1.
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobVersionsinfo)
        End Function
        
        ''' <summary>
        ''' Delegates to the three-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetVersionsinfoAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.GetVersionsinfoAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' The oStateInfo passed here is ByVal, so the caller's variable is not updated. The
        ''' server's state is available only through the event's result array.
        ''' </summary>
        Public Overloads Sub GetVersionsinfoAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.GetVersionsinfoOperationCompleted Is Nothing) Then
                Me.GetVersionsinfoOperationCompleted = AddressOf Me.OnGetVersionsinfoOperationCompleted
            End If
            Me.InvokeAsync("GetVersionsinfo", New Object() {AuthCred, oStateInfo}, Me.GetVersionsinfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetVersionsinfoCompleted only when a handler is attached. Reading the result
        ''' inside that handler while an error is set is the event-args class's concern.
        ''' </summary>
        Private Sub OnGetVersionsinfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVersionsinfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionsinfoCompleted(Me, New GetVersionsinfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the address as a plain string. A missing or empty value from the server becomes
        ''' Nothing or an empty string through CType with no validation here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetDataServiceAddress", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDataServiceAddress(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As String
            Dim results() As Object = Me.Invoke("GetDataServiceAddress", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            ' CType of a nil element to String yields Nothing rather than throwing, so callers
            ' must check for Nothing before using the address.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without userState. See the comments on the first operation for how results
        ''' reach the caller.
        ''' </summary>
        Public Overloads Sub GetDataServiceAddressAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.GetDataServiceAddressAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub GetDataServiceAddressAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.GetDataServiceAddressOperationCompleted Is Nothing) Then
                Me.GetDataServiceAddressOperationCompleted = AddressOf Me.OnGetDataServiceAddressOperationCompleted
            End If
            Me.InvokeAsync("GetDataServiceAddress", New Object() {AuthCred, oStateInfo}, Me.GetDataServiceAddressOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDataServiceAddressOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataServiceAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDataServiceAddressCompleted(Me, New GetDataServiceAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches a MobGrunddaten object. The request carries only credentials and state, so the
        ''' server must derive everything else from those two values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetGrunddaten", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGrunddaten(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MobGrunddaten
            Dim results() As Object = Me.Invoke("GetGrunddaten", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            ' If the response lacks the element, index 0 is Nothing and the function returns
            ' Nothing without throwing.
            Return CType(results(0),MobGrunddaten)
        End Function
        
        Public Overloads Sub GetGrunddatenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.GetGrunddatenAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate for this operation is created lazily in the same way, once per
        ''' proxy instance.
        ''' </summary>
        Public Overloads Sub GetGrunddatenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.GetGrunddatenOperationCompleted Is Nothing) Then
                Me.GetGrunddatenOperationCompleted = AddressOf Me.OnGetGrunddatenOperationCompleted
            End If
            Me.InvokeAsync("GetGrunddaten", New Object() {AuthCred, oStateInfo}, Me.GetGrunddatenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGrunddatenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGrunddatenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGrunddatenCompleted(Me, New GetGrunddatenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns MobSettingsAndFormulare in one round trip. The layout matches the other
        ''' two-argument calls: result at index 0, state at index 1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetMobSettingsAndFormulare", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMobSettingsAndFormulare(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As MobSettingsAndFormulare
            Dim results() As Object = Me.Invoke("GetMobSettingsAndFormulare", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),MobSettingsAndFormulare)
        End Function
        
        Public Overloads Sub GetMobSettingsAndFormulareAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.GetMobSettingsAndFormulareAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub GetMobSettingsAndFormulareAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.GetMobSettingsAndFormulareOperationCompleted Is Nothing) Then
                Me.GetMobSettingsAndFormulareOperationCompleted = AddressOf Me.OnGetMobSettingsAndFormulareOperationCompleted
            End If
            Me.InvokeAsync("GetMobSettingsAndFormulare", New Object() {AuthCred, oStateInfo}, Me.GetMobSettingsAndFormulareOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMobSettingsAndFormulareOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMobSettingsAndFormulareCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMobSettingsAndFormulareCompleted(Me, New GetMobSettingsAndFormulareCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iPersNr is an Integer sent by value between credentials and state. The Boolean result
        ''' tells the caller whether the server accepted the change.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/SetGrunddatenInfoPersVerwaltung", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetGrunddatenInfoPersVerwaltung(ByVal AuthCred As MobCredentials, ByVal iPersNr As Integer, ByRef oStateInfo As MobStateInfo) As Boolean
            ' Argument order must match the parameter list: credentials, iPersNr, then state.
            Dim results() As Object = Me.Invoke("SetGrunddatenInfoPersVerwaltung", New Object() {AuthCred, iPersNr, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            ' CType of a nil element to Boolean yields False, so a missing result reads the same
            ' as a refusal.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Overload without userState, forwarding iPersNr unchanged.
        ''' </summary>
        Public Overloads Sub SetGrunddatenInfoPersVerwaltungAsync(ByVal AuthCred As MobCredentials, ByVal iPersNr As Integer, ByVal oStateInfo As MobStateInfo)
            Me.SetGrunddatenInfoPersVerwaltungAsync(AuthCred, iPersNr, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub SetGrunddatenInfoPersVerwaltungAsync(ByVal AuthCred As MobCredentials, ByVal iPersNr As Integer, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.SetGrunddatenInfoPersVerwaltungOperationCompleted Is Nothing) Then
                Me.SetGrunddatenInfoPersVerwaltungOperationCompleted = AddressOf Me.OnSetGrunddatenInfoPersVerwaltungOperationCompleted
            End If
            Me.InvokeAsync("SetGrunddatenInfoPersVerwaltung", New Object() {AuthCred, iPersNr, oStateInfo}, Me.SetGrunddatenInfoPersVerwaltungOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetGrunddatenInfoPersVerwaltungOperationCompleted(ByVal arg As Object)
            ' When no handler is subscribed, the outcome of this update is lost, including any
            ' error, because nothing else inspects invokeArgs.
            If (Not (Me.SetGrunddatenInfoPersVerwaltungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetGrunddatenInfoPersVerwaltungCompleted(Me, New SetGrunddatenInfoPersVerwaltungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an array of ICUser. An empty result may arrive as a zero-length array or as
        ''' Nothing, depending on what the server sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetAccountUserInfo", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccountUserInfo(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As ICUser()
            Dim results() As Object = Me.Invoke("GetAccountUserInfo", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The cast to ICUser() keeps the array instance that the deserializer produced, so
            ' callers get that array without a copy.
            Return CType(results(0),ICUser())
        End Function
        
        Public Overloads Sub GetAccountUserInfoAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.GetAccountUserInfoAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub GetAccountUserInfoAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.GetAccountUserInfoOperationCompleted Is Nothing) Then
                Me.GetAccountUserInfoOperationCompleted = AddressOf Me.OnGetAccountUserInfoOperationCompleted
            End If
            Me.InvokeAsync("GetAccountUserInfo", New Object() {AuthCred, oStateInfo}, Me.GetAccountUserInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAccountUserInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAccountUserInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAccountUserInfoCompleted(Me, New GetAccountUserInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same two-argument layout, with a String result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/DataServiceVersion", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DataServiceVersion(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo) As String
            Dim results() As Object = Me.Invoke("DataServiceVersion", New Object() {AuthCred, oStateInfo})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DataServiceVersionAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo)
            Me.DataServiceVersionAsync(AuthCred, oStateInfo, Nothing)
        End Sub
        
        Public Overloads Sub DataServiceVersionAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal userState As Object)
            If (Me.DataServiceVersionOperationCompleted Is Nothing) Then
                Me.DataServiceVersionOperationCompleted = AddressOf Me.OnDataServiceVersionOperationCompleted
            End If
            Me.InvokeAsync("DataServiceVersion", New Object() {AuthCred, oStateInfo}, Me.DataServiceVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataServiceVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataServiceVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DataServiceVersionCompleted(Me, New DataServiceVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the calls above, oStateInfo comes before the query parameters. Because it is
        ''' still the only ByRef parameter, it returns at index 1 while query and sParam are
        ''' send-only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/QuerySelectForDataSet", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QuerySelectForDataSet(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal query As String, ByVal sParam As String) As System.Data.DataSet
            ' The array order must follow the parameter list (credentials, state, query, sParam),
            ' or the wrong values are bound to the SOAP elements.
            Dim results() As Object = Me.Invoke("QuerySelectForDataSet", New Object() {AuthCred, oStateInfo, query, sParam})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The DataSet is rebuilt from the response XML. A nil result gives Nothing, so callers
            ' must check before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards query and sParam unchanged with Nothing as userState.
        ''' </summary>
        Public Overloads Sub QuerySelectForDataSetAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal query As String, ByVal sParam As String)
            Me.QuerySelectForDataSetAsync(AuthCred, oStateInfo, query, sParam, Nothing)
        End Sub
        
        Public Overloads Sub QuerySelectForDataSetAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal query As String, ByVal sParam As String, ByVal userState As Object)
            If (Me.QuerySelectForDataSetOperationCompleted Is Nothing) Then
                Me.QuerySelectForDataSetOperationCompleted = AddressOf Me.OnQuerySelectForDataSetOperationCompleted
            End If
            ' The query text and sParam are sent as string elements. This method does not inspect
            ' or change them.
            Me.InvokeAsync("QuerySelectForDataSet", New Object() {AuthCred, oStateInfo, query, sParam}, Me.QuerySelectForDataSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnQuerySelectForDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.QuerySelectForDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QuerySelectForDataSetCompleted(Me, New QuerySelectForDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Extends the query call with four connection strings sent by value after sParam. Only
        ''' oStateInfo is ByRef, so the result array still has just two entries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/QueryDBSelectForDataSet", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QueryDBSelectForDataSet(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal query As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String) As System.Data.DataSet
            ' Eight values in declaration order. Inserting a new parameter anywhere requires the
            ' same change in this array and in both async overloads.
            Dim results() As Object = Me.Invoke("QueryDBSelectForDataSet", New Object() {AuthCred, oStateInfo, query, sParam, ServerName, DBName, UserID, UserPW})
            oStateInfo = CType(results(1),MobStateInfo)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards all eight arguments unchanged with Nothing as userState.
        ''' </summary>
        Public Overloads Sub QueryDBSelectForDataSetAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal query As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String)
            Me.QueryDBSelectForDataSetAsync(AuthCred, oStateInfo, query, sParam, ServerName, DBName, UserID, UserPW, Nothing)
        End Sub
        
        Public Overloads Sub QueryDBSelectForDataSetAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal query As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String, ByVal userState As Object)
            If (Me.QueryDBSelectForDataSetOperationCompleted Is Nothing) Then
                Me.QueryDBSelectForDataSetOperationCompleted = AddressOf Me.OnQueryDBSelectForDataSetOperationCompleted
            End If
            ' Uses the same argument order as the blocking call, so both paths send identical
            ' requests.
            Me.InvokeAsync("QueryDBSelectForDataSet", New Object() {AuthCred, oStateInfo, query, sParam, ServerName, DBName, UserID, UserPW}, Me.QueryDBSelectForDataSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryDBSelectForDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.QueryDBSelectForDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QueryDBSelectForDataSetCompleted(Me, New QueryDBSelectForDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iPersNr follows the state here, unlike SetGrunddatenInfoPersVerwaltung where it comes
        ''' before it. Callers must use named arguments or the exact order shown.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetNewAufträge", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNewAufträge(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iPersNr As Integer) As MobAufträgeContainer
            ' The array mirrors the parameter list (credentials, state, iPersNr), and the server
            ' binds elements by this position.
            Dim results() As Object = Me.Invoke("GetNewAufträge", New Object() {AuthCred, oStateInfo, iPersNr})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Returns a MobAufträgeContainer, or Nothing when the response holds no result
            ' element.
            Return CType(results(0),MobAufträgeContainer)
        End Function
        
    End Class
    
End Namespace
