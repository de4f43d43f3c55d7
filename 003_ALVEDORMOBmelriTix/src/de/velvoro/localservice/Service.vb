Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.localservice
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://dataservice.alvedor-webportal.de/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field caches the callback handed to InvokeAsync for one
        ''' operation. It starts as Nothing, is created on the first asynchronous call of that
        ''' operation, and is then reused by every later call of it.
        ''' </summary>
        Private TestServiceConnectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestReadingDataAccessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestSecureDataAccessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QuerySelectForDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryMultipleStatementsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendTextMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestArtikelDBReadingDataAccessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryDBSelectForDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryDBMultipleStatementsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getArchivFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or when the constructor found a
        ''' non-local Url. While it is False, the Url setter may turn default credentials off by
        ''' itself when the address moves away from the local host.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint address from application settings and decides whether the
        ''' default-credentials setting should follow the address automatically or be left alone.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me runs the shadowed Url setter below. The flag is still False at
            ' this point, so that setter clears default credentials only if the base Url already
            ' held a local address.
            Me.Url = Global.ALVEDOR.MOB.melriTix.My.MySettings.Default.bnMOBBasis_de_velvoro_localservice_Service
            ' A configured address on the local host with a port of 1024 or above switches default
            ' credentials on automatically; any other address leaves the base setting as it is.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the assignment above, because the shadowed UseDefaultCredentials
                ' setter has just set the flag to True. Resetting it to False marks the
                ' credentials as automatic, so a later move to a non-local Url turns them off
                ' again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address the credential setting counts as explicit, so no later
                ' Url change will touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared Shadows rather than Overrides, so code that holds this object through a
        ''' base-class reference reaches the base property directly and skips the credential
        ''' handling in this setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The current base Url is tested before it is replaced, so the order of these
                ' checks matters. Example: with automatic credentials and a current address on the
                ' local host at port 8080, setting an address on another host clears
                ' UseDefaultCredentials. Setting another local-host address leaves the setting
                ' alone, and so does any change made after an explicit credential choice.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing MyBase keeps the explicit flag False. Moving back to a local address
                    ' later does not switch default credentials on again, since only the
                    ' constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, marks the credential choice as explicit and
        ''' stops the Url setter from changing it afterwards.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised only from its On…OperationCompleted handler. With no
        ''' subscriber, the outcome of an asynchronous call, including any error, is dropped.
        ''' </summary>
        Public Event TestServiceConnectionCompleted As TestServiceConnectionCompletedEventHandler
        
        Public Event TestReadingDataAccessCompleted As TestReadingDataAccessCompletedEventHandler
        
        Public Event TestSecureDataAccessCompleted As TestSecureDataAccessCompletedEventHandler
        
        Public Event QuerySelectForDataSetCompleted As QuerySelectForDataSetCompletedEventHandler
        
        Public Event QueryMultipleStatementsCompleted As QueryMultipleStatementsCompletedEventHandler
        
        Public Event SendTextMessageCompleted As SendTextMessageCompletedEventHandler
        
        Public Event TestArtikelDBReadingDataAccessCompleted As TestArtikelDBReadingDataAccessCompletedEventHandler
        
        Public Event QueryDBSelectForDataSetCompleted As QueryDBSelectForDataSetCompletedEventHandler
        
        Public Event QueryDBMultipleStatementsCompleted As QueryDBMultipleStatementsCompletedEventHandler
        
        Public Event getArchivFileCompleted As getArchivFileCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action and namespaces bind this method to the remote operation of the same
        ''' name. With Wrapped parameters the arguments are sent as child elements of one element
        ''' named after the operation, so renaming a parameter changes the request this class
        ''' produces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/TestServiceConnection", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestServiceConnection() As String
            ' Invoke serializes the argument array, blocks until the reply arrives and returns the
            ' reply values with the return value at index 0. The empty array means the operation
            ' takes no arguments. A SOAP fault or a transport failure surfaces as an exception
            ' from Invoke.
            Dim results() As Object = Me.Invoke("TestServiceConnection", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorthand that passes Nothing as the user state, which is later handed back in the
        ''' Completed event.
        ''' </summary>
        Public Overloads Sub TestServiceConnectionAsync()
            Me.TestServiceConnectionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the completion callback on first use, then starts the request without blocking.
        ''' The result is delivered later through OnTestServiceConnectionOperationCompleted.
        ''' </summary>
        Public Overloads Sub TestServiceConnectionAsync(ByVal userState As Object)
            If (Me.TestServiceConnectionOperationCompleted Is Nothing) Then
                Me.TestServiceConnectionOperationCompleted = AddressOf Me.OnTestServiceConnectionOperationCompleted
            End If
            ' The userState travels with the call; CancelAsync uses it to pick which pending call
            ' to cancel.
            Me.InvokeAsync("TestServiceConnection", New Object(-1) {}, Me.TestServiceConnectionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous request finishes. Its argument is the
        ''' InvokeCompletedEventArgs from the base class, whose Results, Error, Cancelled and
        ''' UserState are copied into the operation's own event arguments.
        ''' </summary>
        Private Sub OnTestServiceConnectionOperationCompleted(ByVal arg As Object)
            ' TestServiceConnectionCompletedEvent is the hidden delegate field Visual Basic
            ' creates for the event. Nothing means no handler is attached, so no event arguments
            ' are built at all.
            If (Not (Me.TestServiceConnectionCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync passes InvokeCompletedEventArgs to the
                ' callback it was given.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestServiceConnectionCompleted(Me, New TestServiceConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/TestReadingDataAccess", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestReadingDataAccess() As String
            Dim results() As Object = Me.Invoke("TestReadingDataAccess", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TestReadingDataAccessAsync()
            Me.TestReadingDataAccessAsync(Nothing)
        End Sub
        
        Public Overloads Sub TestReadingDataAccessAsync(ByVal userState As Object)
            If (Me.TestReadingDataAccessOperationCompleted Is Nothing) Then
                Me.TestReadingDataAccessOperationCompleted = AddressOf Me.OnTestReadingDataAccessOperationCompleted
            End If
            Me.InvokeAsync("TestReadingDataAccess", New Object(-1) {}, Me.TestReadingDataAccessOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestReadingDataAccessOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestReadingDataAccessCompletedEvent) Is Nothing) Then
                ' Same forwarding as the TestServiceConnection handler: results, error,
                ' cancellation flag and user state are passed on unchanged.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestReadingDataAccessCompleted(Me, New TestReadingDataAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/TestSecureDataAccess", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestSecureDataAccess(ByVal sParam As String) As String
            ' sParam is sent as the only argument, and the reply string is read from index 0.
            Dim results() As Object = Me.Invoke("TestSecureDataAccess", New Object() {sParam})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TestSecureDataAccessAsync(ByVal sParam As String)
            Me.TestSecureDataAccessAsync(sParam, Nothing)
        End Sub
        
        Public Overloads Sub TestSecureDataAccessAsync(ByVal sParam As String, ByVal userState As Object)
            If (Me.TestSecureDataAccessOperationCompleted Is Nothing) Then
                Me.TestSecureDataAccessOperationCompleted = AddressOf Me.OnTestSecureDataAccessOperationCompleted
            End If
            ' The request carries the same argument array as the blocking TestSecureDataAccess.
            ' The reply string arrives as the first Results entry of the Completed event.
            Me.InvokeAsync("TestSecureDataAccess", New Object() {sParam}, Me.TestSecureDataAccessOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestSecureDataAccessOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestSecureDataAccessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestSecureDataAccessCompleted(Me, New TestSecureDataAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Success and Message are sent with the request and then overwritten with the values from
        ''' the reply, so their input values reach the server as well.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/QuerySelectForDataSet", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QuerySelectForDataSet(ByVal query As String, ByRef Success As Boolean, ByRef Message As String, ByVal sParam As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("QuerySelectForDataSet", New Object() {query, Success, Message, sParam})
            ' Results beyond index 0 hold the ByRef parameters in declaration order: index 1 is
            ' Success and index 2 is Message, while the DataSet at index 0 is the return value.
            ' Adding or reordering a ByRef parameter shifts these indexes.
            Success = CType(results(1),Boolean)
            Message = CType(results(2),String)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Success and Message are ByVal here and are only sent. Their updated values come back
        ''' solely in the Results of the Completed event, never in the caller's variables.
        ''' </summary>
        Public Overloads Sub QuerySelectForDataSetAsync(ByVal query As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String)
            Me.QuerySelectForDataSetAsync(query, Success, Message, sParam, Nothing)
        End Sub
        
        Public Overloads Sub QuerySelectForDataSetAsync(ByVal query As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String, ByVal userState As Object)
            If (Me.QuerySelectForDataSetOperationCompleted Is Nothing) Then
                Me.QuerySelectForDataSetOperationCompleted = AddressOf Me.OnQuerySelectForDataSetOperationCompleted
            End If
            ' The current values of Success and Message go into the request in the same positions
            ' the blocking version uses.
            Me.InvokeAsync("QuerySelectForDataSet", New Object() {query, Success, Message, sParam}, Me.QuerySelectForDataSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnQuerySelectForDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.QuerySelectForDataSetCompletedEvent) Is Nothing) Then
                ' Same forwarding pattern; the DataSet, Success and Message arrive together in
                ' invokeArgs.Results.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QuerySelectForDataSetCompleted(Me, New QuerySelectForDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/QueryMultipleStatements", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QueryMultipleStatements(ByVal queries() As String, ByRef Success As Boolean, ByRef Message As String, ByVal sParam As String) As Boolean
            ' Sends the whole queries array as one argument. The Boolean return value and the
            ' Success flag are separate reply values, read from indexes 0 and 1.
            Dim results() As Object = Me.Invoke("QueryMultipleStatements", New Object() {queries, Success, Message, sParam})
            Success = CType(results(1),Boolean)
            Message = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' As with QuerySelectForDataSetAsync, Success and Message are only sent; their results
        ''' reach the caller through QueryMultipleStatementsCompleted.
        ''' </summary>
        Public Overloads Sub QueryMultipleStatementsAsync(ByVal queries() As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String)
            Me.QueryMultipleStatementsAsync(queries, Success, Message, sParam, Nothing)
        End Sub
        
        Public Overloads Sub QueryMultipleStatementsAsync(ByVal queries() As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String, ByVal userState As Object)
            If (Me.QueryMultipleStatementsOperationCompleted Is Nothing) Then
                Me.QueryMultipleStatementsOperationCompleted = AddressOf Me.OnQueryMultipleStatementsOperationCompleted
            End If
            Me.InvokeAsync("QueryMultipleStatements", New Object() {queries, Success, Message, sParam}, Me.QueryMultipleStatementsOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryMultipleStatementsOperationCompleted(ByVal arg As Object)
            If (Not (Me.QueryMultipleStatementsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QueryMultipleStatementsCompleted(Me, New QueryMultipleStatementsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/SendTextMessage", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendTextMessage(ByVal VersenderName As String, ByVal VersenderIP As String, ByVal VersenderProgID As Integer, ByVal ZielName As String, ByVal ZielIP As String, ByVal ZielProgID As Integer, ByVal Nachricht As String, ByRef Message As String, ByVal sParam As String) As Boolean
            Dim results() As Object = Me.Invoke("SendTextMessage", New Object() {VersenderName, VersenderIP, VersenderProgID, ZielName, ZielIP, ZielProgID, Nachricht, Message, sParam})
            ' Message is the only ByRef parameter, so it sits at index 1, right after the Boolean
            ' result. The integer program IDs are sent as they are.
            Message = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SendTextMessageAsync(ByVal VersenderName As String, ByVal VersenderIP As String, ByVal VersenderProgID As Integer, ByVal ZielName As String, ByVal ZielIP As String, ByVal ZielProgID As Integer, ByVal Nachricht As String, ByVal Message As String, ByVal sParam As String)
            Me.SendTextMessageAsync(VersenderName, VersenderIP, VersenderProgID, ZielName, ZielIP, ZielProgID, Nachricht, Message, sParam, Nothing)
        End Sub
        
        Public Overloads Sub SendTextMessageAsync(ByVal VersenderName As String, ByVal VersenderIP As String, ByVal VersenderProgID As Integer, ByVal ZielName As String, ByVal ZielIP As String, ByVal ZielProgID As Integer, ByVal Nachricht As String, ByVal Message As String, ByVal sParam As String, ByVal userState As Object)
            If (Me.SendTextMessageOperationCompleted Is Nothing) Then
                Me.SendTextMessageOperationCompleted = AddressOf Me.OnSendTextMessageOperationCompleted
            End If
            ' The nine arguments keep the order of the blocking SendTextMessage; the updated
            ' Message comes back only through SendTextMessageCompleted.
            Me.InvokeAsync("SendTextMessage", New Object() {VersenderName, VersenderIP, VersenderProgID, ZielName, ZielIP, ZielProgID, Nachricht, Message, sParam}, Me.SendTextMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendTextMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendTextMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendTextMessageCompleted(Me, New SendTextMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/TestArtikelDBReadingDataAccess", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestArtikelDBReadingDataAccess(ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String, ByVal KatalogsKuerzel As String) As String
            ' Passes the connection details and the catalog value to the remote operation as
            ' string arguments; the single reply string is returned as it is.
            Dim results() As Object = Me.Invoke("TestArtikelDBReadingDataAccess", New Object() {ServerName, DBName, UserID, UserPW, KatalogsKuerzel})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TestArtikelDBReadingDataAccessAsync(ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String, ByVal KatalogsKuerzel As String)
            Me.TestArtikelDBReadingDataAccessAsync(ServerName, DBName, UserID, UserPW, KatalogsKuerzel, Nothing)
        End Sub
        
        Public Overloads Sub TestArtikelDBReadingDataAccessAsync(ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String, ByVal KatalogsKuerzel As String, ByVal userState As Object)
            If (Me.TestArtikelDBReadingDataAccessOperationCompleted Is Nothing) Then
                Me.TestArtikelDBReadingDataAccessOperationCompleted = AddressOf Me.OnTestArtikelDBReadingDataAccessOperationCompleted
            End If
            Me.InvokeAsync("TestArtikelDBReadingDataAccess", New Object() {ServerName, DBName, UserID, UserPW, KatalogsKuerzel}, Me.TestArtikelDBReadingDataAccessOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestArtikelDBReadingDataAccessOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestArtikelDBReadingDataAccessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestArtikelDBReadingDataAccessCompleted(Me, New TestArtikelDBReadingDataAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/QueryDBSelectForDataSet", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QueryDBSelectForDataSet(ByVal query As String, ByRef Success As Boolean, ByRef Message As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String) As System.Data.DataSet
            ' Same reply layout as QuerySelectForDataSet: the DataSet is at 0, Success at 1 and
            ' Message at 2. The four connection arguments follow sParam in the request and are
            ' only sent.
            Dim results() As Object = Me.Invoke("QueryDBSelectForDataSet", New Object() {query, Success, Message, sParam, ServerName, DBName, UserID, UserPW})
            Success = CType(results(1),Boolean)
            Message = CType(results(2),String)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub QueryDBSelectForDataSetAsync(ByVal query As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String)
            Me.QueryDBSelectForDataSetAsync(query, Success, Message, sParam, ServerName, DBName, UserID, UserPW, Nothing)
        End Sub
        
        Public Overloads Sub QueryDBSelectForDataSetAsync(ByVal query As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String, ByVal userState As Object)
            If (Me.QueryDBSelectForDataSetOperationCompleted Is Nothing) Then
                Me.QueryDBSelectForDataSetOperationCompleted = AddressOf Me.OnQueryDBSelectForDataSetOperationCompleted
            End If
            Me.InvokeAsync("QueryDBSelectForDataSet", New Object() {query, Success, Message, sParam, ServerName, DBName, UserID, UserPW}, Me.QueryDBSelectForDataSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryDBSelectForDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.QueryDBSelectForDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QueryDBSelectForDataSetCompleted(Me, New QueryDBSelectForDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/QueryDBMultipleStatements", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QueryDBMultipleStatements(ByVal queries() As String, ByRef Success As Boolean, ByRef Message As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String) As Boolean
            ' Same layout as QueryMultipleStatements, with the connection arguments appended after
            ' sParam; their order in this array must match the parameter order of the remote
            ' operation.
            Dim results() As Object = Me.Invoke("QueryDBMultipleStatements", New Object() {queries, Success, Message, sParam, ServerName, DBName, UserID, UserPW})
            Success = CType(results(1),Boolean)
            Message = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub QueryDBMultipleStatementsAsync(ByVal queries() As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String)
            Me.QueryDBMultipleStatementsAsync(queries, Success, Message, sParam, ServerName, DBName, UserID, UserPW, Nothing)
        End Sub
        
        Public Overloads Sub QueryDBMultipleStatementsAsync(ByVal queries() As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String, ByVal ServerName As String, ByVal DBName As String, ByVal UserID As String, ByVal UserPW As String, ByVal userState As Object)
            If (Me.QueryDBMultipleStatementsOperationCompleted Is Nothing) Then
                Me.QueryDBMultipleStatementsOperationCompleted = AddressOf Me.OnQueryDBMultipleStatementsOperationCompleted
            End If
            ' Success and Message are passed by value, so only the Completed event reports their
            ' values after the call.
            Me.InvokeAsync("QueryDBMultipleStatements", New Object() {queries, Success, Message, sParam, ServerName, DBName, UserID, UserPW}, Me.QueryDBMultipleStatementsOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryDBMultipleStatementsOperationCompleted(ByVal arg As Object)
            If (Not (Me.QueryDBMultipleStatementsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QueryDBMultipleStatementsCompleted(Me, New QueryDBMultipleStatementsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlElement attribute on the return type marks the bytes as base64Binary. The file
        ''' content therefore travels base64-encoded in the reply and is decoded back into a Byte
        ''' array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://dataservice.alvedor-webportal.de/getArchivFile", RequestNamespace:="http://dataservice.alvedor-webportal.de/", ResponseNamespace:="http://dataservice.alvedor-webportal.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getArchivFile(ByVal FullFilePath As String, ByRef Success As Boolean, ByRef Message As String, ByVal sParam As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("getArchivFile", New Object() {FullFilePath, Success, Message, sParam})
            ' Success and Message come from indexes 1 and 2, the same as in the query methods; the
            ' file bytes are the return value at index 0.
            Success = CType(results(1),Boolean)
            Message = CType(results(2),String)
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub getArchivFileAsync(ByVal FullFilePath As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String)
            Me.getArchivFileAsync(FullFilePath, Success, Message, sParam, Nothing)
        End Sub
        
        Public Overloads Sub getArchivFileAsync(ByVal FullFilePath As String, ByVal Success As Boolean, ByVal Message As String, ByVal sParam As String, ByVal userState As Object)
            If (Me.getArchivFileOperationCompleted Is Nothing) Then
                Me.getArchivFileOperationCompleted = AddressOf Me.OngetArchivFileOperationCompleted
            End If
            ' FullFilePath, Success, Message and sParam are sent in the same order as in the
            ' blocking getArchivFile. The file bytes and out values come back only through
            ' getArchivFileCompleted.
            Me.InvokeAsync("getArchivFile", New Object() {FullFilePath, Success, Message, sParam}, Me.getArchivFileOperationCompleted, userState)
        End Sub
        
        Private Sub OngetArchivFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.getArchivFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The bytes at index 0 of invokeArgs.Results are passed into
                ' getArchivFileCompletedEventArgs together with the other reply values.
                RaiseEvent getArchivFileCompleted(Me, New getArchivFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending asynchronous call started with the
        ''' same userState. Shadows hides the base method only for calls made through this type.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address points at a service on the local machine, the only case in
        ''' which the constructor switches on default credentials automatically.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' An unset address counts as non-local instead of reaching the Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes this constructor throw, so both the class
            ' constructor and the Url setter raise an exception on such input rather than
            ' returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must hold: the host is the local host in any letter case, and the port is
            ' 1024 or above. The local host on port 8080 gives True. The local host with no
            ' explicit port takes the scheme's default (80 for http) and gives False. Another host
            ' on port 8080 gives False. The host is compared as a name only, so a loopback IP
            ' address gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
