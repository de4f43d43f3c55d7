' Provides a SOAP-over-HTTP client for one remote service by inheriting SoapHttpClientProtocol and
' giving each remote operation three entry points. The blocking function passes its arguments to
' Invoke and unpacks the returned object array. The Async overloads pass the same arguments to
' InvokeAsync, and a private handler later raises the operation's Completed event. In every result
' array the return value sits in slot 0 and the ByRef outputs follow in the order they are
' declared. The constructor reads the endpoint from application settings. The shadowed Url and
' UseDefaultCredentials properties share one flag that decides whether Windows credentials turned
' on for a localhost endpoint are dropped when the URL later points elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsservice
    
    ''' <summary>
    ''' WebServiceBinding names the SOAP binding and namespace that the method attributes below
    ''' belong to. DebuggerStepThrough makes the debugger step over these members instead of into
    ''' them. DesignerCategory "code" stops the designer from opening the class as a component
    ''' surface. Because the class inherits SoapHttpClientProtocol, each instance holds its own Url,
    ''' credentials, timeout and cookie settings, and every call below uses those settings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://webservice.alvedor-online.de/OCI_Request")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the completion callback for GetGrosshaendlerAsync. It starts as Nothing, is
        ''' created on the first async call and is then reused for all later calls on this instance.
        ''' Each operation has its own field, so a completion is routed only to the handler of the
        ''' operation that started it, even when several kinds of call are running at once.
        ''' </summary>
        Private GetGrosshaendlerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for GetRequestIdAsync, created lazily on first use in the
        ''' same way as the one above.
        ''' </summary>
        Private GetRequestIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private OpenArtikelDetailansichtOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadBestellungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetParameterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPositionsDatenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for CheckPositionsDatenReadyAsync. Because the readiness check may be
        ''' repeated many times for one request, reusing one delegate avoids a new allocation on
        ''' each call.
        ''' </summary>
        Private CheckPositionsDatenReadyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IDSGetRequestIdWKEOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IDSOpenArtikelDetailansichtOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IDSUploadBestellungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IDSArtikelsucheOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetPositionsDatenIDSAsync, the IDS counterpart of the
        ''' GetPositionsDaten field above. It is kept separate so the two completion events never
        ''' mix.
        ''' </summary>
        Private GetPositionsDatenIDSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckPositionsDatenReadyIDSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IDSUploadHeatingLabelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetHeatingLabelDatenIDSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLieferantenIDZuordnungWebSiteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ClearDatabaseAsync. It is the last of the per-operation delegate
        ''' fields, and each is filled only inside its own Async overload that takes userState.
        ''' </summary>
        Private ClearDatabaseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential choice counts as deliberate. That happens when a caller sets
        ''' UseDefaultCredentials, or when the constructor finds a non-local URL. False only after
        ''' the constructor has turned credentials on by itself for a localhost endpoint. The Url
        ''' setter reads this flag to decide whether that automatic choice may be undone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets up the proxy against the configured endpoint and chooses the initial credential
        ''' behaviour. All work happens here, so a new instance can be used at once with no further
        ''' setup.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below. At this point the base
            ' URL has not been set, so IsLocalFileSystemWebService(MyBase.Url) returns false and
            ' the setter only stores the value. It never switches credentials off during
            ' construction.
            Me.Url = My.MySettings.Default.bnMOBArtAuswahl_wsservice_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the line above. The shadowed UseDefaultCredentials setter sets
                ' the flag to true, and this line resets it to false, marking the choice as
                ' automatic. If the two lines were swapped, the Url setter would treat the choice
                ' as deliberate and never drop the credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a non-local endpoint the current credential setting counts as deliberate,
                ' so a later URL change will not touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also withdraw credentials that
        ''' were turned on automatically. Shadows hides the member instead of overriding it, so code
        ''' that holds this object as SoapHttpClientProtocol or WebClientProtocol bypasses this
        ''' logic and sets the base URL directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays false. Going
                    ' through the shadowed property would mark the choice as deliberate.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored in every case, and it takes effect on the next Invoke or
                ' InvokeAsync call. A request already in flight keeps the URL it started with.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that a caller made a deliberate choice. Once
        ''' set through here, later Url changes never override the value, whether it is true or
        ''' false.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Marks the choice as deliberate. The constructor's local branch relies on
                ' resetting this flag right after calling the setter.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only from OnGetGrosshaendlerOperationCompleted after GetGrosshaendlerAsync
        ''' finishes. Visual Basic backs each event with a hidden field named after the event plus
        ''' "Event". The completion handlers test that field for Nothing to see whether anyone
        ''' subscribed. Handlers run on the synchronization context that was current when the async
        ''' call started, so in a UI app they may update controls directly.
        ''' </summary>
        Public Event GetGrosshaendlerCompleted As GetGrosshaendlerCompletedEventHandler
        
        ''' <summary>
        ''' Receives the results of GetRequestIdAsync. The ByRef outputs of the blocking version
        ''' reach the handler only through the results array carried in its event arguments.
        ''' </summary>
        Public Event GetRequestIdCompleted As GetRequestIdCompletedEventHandler
        
        Public Event OpenArtikelDetailansichtCompleted As OpenArtikelDetailansichtCompletedEventHandler
        
        ''' <summary>
        ''' Receives the results of UploadBestellungAsync. Its results array has seven slots: the
        ''' success flag followed by the six values the blocking version writes back through ByRef
        ''' parameters.
        ''' </summary>
        Public Event UploadBestellungCompleted As UploadBestellungCompletedEventHandler
        
        Public Event GetParameterCompleted As GetParameterCompletedEventHandler
        
        Public Event GetPositionsDatenCompleted As GetPositionsDatenCompletedEventHandler
        
        Public Event CheckPositionsDatenReadyCompleted As CheckPositionsDatenReadyCompletedEventHandler
        
        Public Event IDSGetRequestIdWKECompleted As IDSGetRequestIdWKECompletedEventHandler
        
        Public Event IDSOpenArtikelDetailansichtCompleted As IDSOpenArtikelDetailansichtCompletedEventHandler
        
        Public Event IDSUploadBestellungCompleted As IDSUploadBestellungCompletedEventHandler
        
        Public Event IDSArtikelsucheCompleted As IDSArtikelsucheCompletedEventHandler
        
        Public Event GetPositionsDatenIDSCompleted As GetPositionsDatenIDSCompletedEventHandler
        
        Public Event CheckPositionsDatenReadyIDSCompleted As CheckPositionsDatenReadyIDSCompletedEventHandler
        
        Public Event IDSUploadHeatingLabelCompleted As IDSUploadHeatingLabelCompletedEventHandler
        
        Public Event GetHeatingLabelDatenIDSCompleted As GetHeatingLabelDatenIDSCompletedEventHandler
        
        Public Event GetLieferantenIDZuordnungWebSiteCompleted As GetLieferantenIDZuordnungWebSiteCompletedEventHandler
        
        ''' <summary>
        ''' Last of the per-operation completion events. Like the others, it fires only if a handler
        ''' was attached before the async call completed; a completion with no subscriber is
        ''' dropped.
        ''' </summary>
        Public Event ClearDatabaseCompleted As ClearDatabaseCompletedEventHandler
        
        ''' <summary>
        ''' Each SoapDocumentMethod attribute sets the SOAPAction header and the request and
        ''' response element namespaces, and selects document/literal wrapped encoding. The
        ''' parameters are wrapped in one element named after the operation. Changing any of these
        ''' values changes the message on the wire, and the server will no longer match it to its
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/GetGrosshaendler", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGrosshaendler() As String()
            ' Invoke finds the method metadata by the name string, which must match this
            ' function's own name exactly; renaming the function without the string breaks the
            ' call at runtime. New Object(-1) {} is an array with upper bound -1, which means zero
            ' elements, matching the empty parameter list.
            Dim results() As Object = Me.Invoke("GetGrosshaendler", New Object(-1) {})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Convenience overload with no caller state. Because the state is Nothing, CancelAsync
        ''' cannot single out this call later.
        ''' </summary>
        Public Overloads Sub GetGrosshaendlerAsync()
            Me.GetGrosshaendlerAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking and returns at once. The outcome arrives only through
        ''' the GetGrosshaendlerCompleted event. The base class tracks pending calls by userState,
        ''' so two calls running together with the same non-Nothing state object can collide.
        ''' </summary>
        Public Overloads Sub GetGrosshaendlerAsync(ByVal userState As Object)
            ' Lazy creation of the callback: the first async call binds it, and later calls reuse
            ' the same delegate.
            If (Me.GetGrosshaendlerOperationCompleted Is Nothing) Then
                Me.GetGrosshaendlerOperationCompleted = AddressOf Me.OnGetGrosshaendlerOperationCompleted
            End If
            Me.InvokeAsync("GetGrosshaendler", New Object(-1) {}, Me.GetGrosshaendlerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes. The base class has already posted it back to the
        ''' caller's synchronization context, so the event handlers below run in that context.
        ''' </summary>
        Private Sub OnGetGrosshaendlerOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGrosshaendlerCompletedEvent) Is Nothing) Then
                ' The argument is always the base class's InvokeCompletedEventArgs for this
                ' callback, so the cast is expected to succeed. It carries the results array, any
                ' Error, the Cancelled flag and the original userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four parts are passed on unchanged. When Error is set or Cancelled is true,
                ' the results array may be missing, so handlers should check those first.
                RaiseEvent GetGrosshaendlerCompleted(Me, New GetGrosshaendlerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends fifteen values and reads back four of them. RequestId, WebHTMLCode,
        ''' iMillisecPolling and RequestPassword are ByRef, so their current values go out in the
        ''' request and the server's values replace them. The Boolean return is the operation's own
        ''' result. A fault throws before any ByRef argument is changed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/GetRequestId", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRequestId(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByRef RequestId As Integer, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByRef iMillisecPolling As Integer, ByRef RequestPassword As String) As Boolean
            ' The array order must match the parameter order of the function signature, because
            ' Invoke matches the values to the method's parameters by position. A reordered array
            ' sends values under the wrong element names.
            Dim results() As Object = Me.Invoke("GetRequestId", New Object() {Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword})
            ' Output slots follow the order of the ByRef parameters, skipping the ByVal ones. Slot
            ' 1 is RequestId, slot 2 WebHTMLCode, slot 3 iMillisecPolling and slot 4
            ' RequestPassword. Slot 0 holds the return value, read last below.
            RequestId = CType(results(1),Integer)
            WebHTMLCode = CType(results(2),String)
            iMillisecPolling = CType(results(3),Integer)
            RequestPassword = CType(results(4),String)
            ' Read after all outputs have been copied, so the caller receives the ByRef values
            ' whether the flag is true or false.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The async form takes every former ByRef argument ByVal. The values are sent, but the
        ''' caller's variables are never updated; the server's RequestId and RequestPassword must be
        ''' read from the GetRequestIdCompleted event arguments instead.
        ''' </summary>
        Public Overloads Sub GetRequestIdAsync(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByVal RequestId As Integer, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String)
            Me.GetRequestIdAsync(Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword, Nothing)
        End Sub
        
        Public Overloads Sub GetRequestIdAsync(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByVal RequestId As Integer, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.GetRequestIdOperationCompleted Is Nothing) Then
                Me.GetRequestIdOperationCompleted = AddressOf Me.OnGetRequestIdOperationCompleted
            End If
            Me.InvokeAsync("GetRequestId", New Object() {Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword}, Me.GetRequestIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRequestIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRequestIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRequestIdCompleted(Me, New GetRequestIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like GetRequestId, but it sends an ArtikelNr and returns no RequestId or
        ''' RequestPassword. Only WebHTMLCode and iMillisecPolling come back through ByRef.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/OpenArtikelDetailansicht", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OpenArtikelDetailansicht(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByVal ArtikelNr As String, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByRef iMillisecPolling As Integer) As Boolean
            Dim results() As Object = Me.Invoke("OpenArtikelDetailansicht", New Object() {Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, ArtikelNr, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling})
            ' ArtikelNr is ByVal and so has no output slot. That puts WebHTMLCode in slot 1 and
            ' iMillisecPolling in slot 2.
            WebHTMLCode = CType(results(1),String)
            iMillisecPolling = CType(results(2),Integer)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' ByRef outputs become ByVal inputs here as well. The updated WebHTMLCode and
        ''' iMillisecPolling are available only through OpenArtikelDetailansichtCompleted.
        ''' </summary>
        Public Overloads Sub OpenArtikelDetailansichtAsync(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByVal ArtikelNr As String, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer)
            Me.OpenArtikelDetailansichtAsync(Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, ArtikelNr, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, Nothing)
        End Sub
        
        Public Overloads Sub OpenArtikelDetailansichtAsync(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByVal ArtikelNr As String, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer, ByVal userState As Object)
            If (Me.OpenArtikelDetailansichtOperationCompleted Is Nothing) Then
                Me.OpenArtikelDetailansichtOperationCompleted = AddressOf Me.OnOpenArtikelDetailansichtOperationCompleted
            End If
            Me.InvokeAsync("OpenArtikelDetailansicht", New Object() {Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, ArtikelNr, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling}, Me.OpenArtikelDetailansichtOperationCompleted, userState)
        End Sub
        
        Private Sub OnOpenArtikelDetailansichtOperationCompleted(ByVal arg As Object)
            If (Not (Me.OpenArtikelDetailansichtCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent OpenArtikelDetailansichtCompleted(Me, New OpenArtikelDetailansichtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The widest operation: nineteen values go out, including a Bestellung object that
        ''' XmlSerializer writes as nested XML. Six ByRef parameters come back. Bestellung must
        ''' therefore be serializable by XmlSerializer, with a public parameterless constructor and
        ''' public fields or properties.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/UploadBestellung", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadBestellung(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByVal Bestellung As Bestellung, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByRef OCINachBestellungArt As Integer, ByRef RequestId As Integer, ByRef optMessage As String, ByRef iMillisecPolling As Integer, ByRef RequestPassword As String) As Boolean
            Dim results() As Object = Me.Invoke("UploadBestellung", New Object() {Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, Bestellung, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, OCINachBestellungArt, RequestId, optMessage, iMillisecPolling, RequestPassword})
            ' Worked mapping: after seven ByVal values and the Bestellung come WebHTMLCode (slot
            ' 1), then the ByVal Param1 to Param5 and sParam, which are skipped.
            ' OCINachBestellungArt, RequestId, optMessage, iMillisecPolling and RequestPassword
            ' then follow in slots 2 to 6.
            WebHTMLCode = CType(results(1),String)
            OCINachBestellungArt = CType(results(2),Integer)
            ' The RequestId and RequestPassword returned here are the same kind of pair that
            ' GetPositionsDaten and CheckPositionsDatenReady take as input.
            RequestId = CType(results(3),Integer)
            optMessage = CType(results(4),String)
            iMillisecPolling = CType(results(5),Integer)
            RequestPassword = CType(results(6),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' ByVal mirror of the nineteen arguments. None of the six outputs flows back into caller
        ''' variables, so read them from UploadBestellungCompleted.
        ''' </summary>
        Public Overloads Sub UploadBestellungAsync(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByVal Bestellung As Bestellung, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByVal OCINachBestellungArt As Integer, ByVal RequestId As Integer, ByVal optMessage As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String)
            Me.UploadBestellungAsync(Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, Bestellung, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, OCINachBestellungArt, RequestId, optMessage, iMillisecPolling, RequestPassword, Nothing)
        End Sub
        
        Public Overloads Sub UploadBestellungAsync(ByVal Serial As String, ByVal User As String, ByVal eGrosshaendler As String, ByVal ociKdNr As String, ByVal ociBenutzer As String, ByVal ociPasswort As String, ByVal Bestellung As Bestellung, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByVal OCINachBestellungArt As Integer, ByVal RequestId As Integer, ByVal optMessage As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.UploadBestellungOperationCompleted Is Nothing) Then
                Me.UploadBestellungOperationCompleted = AddressOf Me.OnUploadBestellungOperationCompleted
            End If
            Me.InvokeAsync("UploadBestellung", New Object() {Serial, User, eGrosshaendler, ociKdNr, ociBenutzer, ociPasswort, Bestellung, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, OCINachBestellungArt, RequestId, optMessage, iMillisecPolling, RequestPassword}, Me.UploadBestellungOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadBestellungOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadBestellungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadBestellungCompleted(Me, New UploadBestellungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one ByVal key and five ByRef GHParameter objects. The objects passed in are
        ''' serialized and sent as well, so Nothing is allowed but is sent as an empty or missing
        ''' element. On return, each reference is replaced by a new object from the response rather
        ''' than updated in place.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/GetParameter", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParameter(ByVal eGrosshaendler As String, ByRef Param1 As GHParameter, ByRef Param2 As GHParameter, ByRef Param3 As GHParameter, ByRef Param4 As GHParameter, ByRef Param5 As GHParameter) As Boolean
            Dim results() As Object = Me.Invoke("GetParameter", New Object() {eGrosshaendler, Param1, Param2, Param3, Param4, Param5})
            ' Slots 1 to 5 map one-to-one onto Param1 to Param5, because every parameter after
            ' eGrosshaendler is ByRef.
            Param1 = CType(results(1),GHParameter)
            Param2 = CType(results(2),GHParameter)
            Param3 = CType(results(3),GHParameter)
            Param4 = CType(results(4),GHParameter)
            Param5 = CType(results(5),GHParameter)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The five GHParameter values here are inputs only. The objects the server returns come
        ''' back through GetParameterCompleted, and the caller's variables are not replaced.
        ''' </summary>
        Public Overloads Sub GetParameterAsync(ByVal eGrosshaendler As String, ByVal Param1 As GHParameter, ByVal Param2 As GHParameter, ByVal Param3 As GHParameter, ByVal Param4 As GHParameter, ByVal Param5 As GHParameter)
            Me.GetParameterAsync(eGrosshaendler, Param1, Param2, Param3, Param4, Param5, Nothing)
        End Sub
        
        Public Overloads Sub GetParameterAsync(ByVal eGrosshaendler As String, ByVal Param1 As GHParameter, ByVal Param2 As GHParameter, ByVal Param3 As GHParameter, ByVal Param4 As GHParameter, ByVal Param5 As GHParameter, ByVal userState As Object)
            If (Me.GetParameterOperationCompleted Is Nothing) Then
                Me.GetParameterOperationCompleted = AddressOf Me.OnGetParameterOperationCompleted
            End If
            Me.InvokeAsync("GetParameter", New Object() {eGrosshaendler, Param1, Param2, Param3, Param4, Param5}, Me.GetParameterOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParameterOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetParameterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetParameterCompleted(Me, New GetParameterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches the positions linked to a RequestId and RequestPassword pair. The Integer
        ''' RequestId matches the Integer returned by GetRequestId and UploadBestellung.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/GetPositionsDaten", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPositionsDaten(ByVal RequestId As Integer, ByVal RequestPassword As String) As ArtikelPosition()
            Dim results() As Object = Me.Invoke("GetPositionsDaten", New Object() {RequestId, RequestPassword})
            ' A missing array in the response converts to Nothing rather than an empty array, so
            ' callers must test for Nothing before looping over it.
            Return CType(results(0),ArtikelPosition())
        End Function
        
        ''' <summary>
        ''' No-state overload. Because repeated polling calls would all share the Nothing state,
        ''' they cannot be cancelled one by one.
        ''' </summary>
        Public Overloads Sub GetPositionsDatenAsync(ByVal RequestId As Integer, ByVal RequestPassword As String)
            Me.GetPositionsDatenAsync(RequestId, RequestPassword, Nothing)
        End Sub
        
        Public Overloads Sub GetPositionsDatenAsync(ByVal RequestId As Integer, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.GetPositionsDatenOperationCompleted Is Nothing) Then
                Me.GetPositionsDatenOperationCompleted = AddressOf Me.OnGetPositionsDatenOperationCompleted
            End If
            Me.InvokeAsync("GetPositionsDaten", New Object() {RequestId, RequestPassword}, Me.GetPositionsDatenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPositionsDatenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPositionsDatenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPositionsDatenCompleted(Me, New GetPositionsDatenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns only the server's Boolean for the given RequestId and RequestPassword. It takes
        ''' the same arguments as GetPositionsDaten, so the two can be driven from one stored pair
        ''' of values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/CheckPositionsDatenReady", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckPositionsDatenReady(ByVal RequestId As Integer, ByVal RequestPassword As String) As Boolean
            Dim results() As Object = Me.Invoke("CheckPositionsDatenReady", New Object() {RequestId, RequestPassword})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckPositionsDatenReadyAsync(ByVal RequestId As Integer, ByVal RequestPassword As String)
            Me.CheckPositionsDatenReadyAsync(RequestId, RequestPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call sends one request. Any repetition or waiting between checks is left to the
        ''' caller, for example timed by the iMillisecPolling value returned earlier, since this
        ''' class has no timer or loop.
        ''' </summary>
        Public Overloads Sub CheckPositionsDatenReadyAsync(ByVal RequestId As Integer, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.CheckPositionsDatenReadyOperationCompleted Is Nothing) Then
                Me.CheckPositionsDatenReadyOperationCompleted = AddressOf Me.OnCheckPositionsDatenReadyOperationCompleted
            End If
            Me.InvokeAsync("CheckPositionsDatenReady", New Object() {RequestId, RequestPassword}, Me.CheckPositionsDatenReadyOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckPositionsDatenReadyOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckPositionsDatenReadyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckPositionsDatenReadyCompleted(Me, New CheckPositionsDatenReadyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IDS variant of GetRequestId. It identifies the target with a Double dHaendlerId plus the
        ''' sha* credentials and URL instead of the eGrosshaendler string and oci* fields. Its
        ''' outputs keep the same four slots in the same order as GetRequestId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/IDSGetRequestIdWKE", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IDSGetRequestIdWKE(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByRef RequestId As Integer, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByRef iMillisecPolling As Integer, ByRef RequestPassword As String) As Boolean
            Dim results() As Object = Me.Invoke("IDSGetRequestIdWKE", New Object() {Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword})
            ' shaURL is one position longer in the request array, but outputs are numbered only
            ' among ByRef parameters. RequestId therefore still lands in slot 1 and
            ' RequestPassword in slot 4.
            RequestId = CType(results(1),Integer)
            WebHTMLCode = CType(results(2),String)
            iMillisecPolling = CType(results(3),Integer)
            RequestPassword = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' ByVal mirror. The dHaendlerId Double is sent as given; any rounding of the value is left
        ''' to the caller.
        ''' </summary>
        Public Overloads Sub IDSGetRequestIdWKEAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal RequestId As Integer, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String)
            Me.IDSGetRequestIdWKEAsync(Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword, Nothing)
        End Sub
        
        Public Overloads Sub IDSGetRequestIdWKEAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal RequestId As Integer, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.IDSGetRequestIdWKEOperationCompleted Is Nothing) Then
                Me.IDSGetRequestIdWKEOperationCompleted = AddressOf Me.OnIDSGetRequestIdWKEOperationCompleted
            End If
            Me.InvokeAsync("IDSGetRequestIdWKE", New Object() {Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword}, Me.IDSGetRequestIdWKEOperationCompleted, userState)
        End Sub
        
        Private Sub OnIDSGetRequestIdWKEOperationCompleted(ByVal arg As Object)
            If (Not (Me.IDSGetRequestIdWKECompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IDSGetRequestIdWKECompleted(Me, New IDSGetRequestIdWKECompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IDS variant of OpenArtikelDetailansicht. It has the same two outputs, WebHTMLCode in
        ''' slot 1 and iMillisecPolling in slot 2, with shaURL added to the identification fields.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/IDSOpenArtikelDetailansicht", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IDSOpenArtikelDetailansicht(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal ArtikelNr As String, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByRef iMillisecPolling As Integer) As Boolean
            Dim results() As Object = Me.Invoke("IDSOpenArtikelDetailansicht", New Object() {Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, ArtikelNr, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling})
            WebHTMLCode = CType(results(1),String)
            iMillisecPolling = CType(results(2),Integer)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state, the same pattern as the other convenience overloads.
        ''' </summary>
        Public Overloads Sub IDSOpenArtikelDetailansichtAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal ArtikelNr As String, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer)
            Me.IDSOpenArtikelDetailansichtAsync(Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, ArtikelNr, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, Nothing)
        End Sub
        
        Public Overloads Sub IDSOpenArtikelDetailansichtAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal ArtikelNr As String, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer, ByVal userState As Object)
            If (Me.IDSOpenArtikelDetailansichtOperationCompleted Is Nothing) Then
                Me.IDSOpenArtikelDetailansichtOperationCompleted = AddressOf Me.OnIDSOpenArtikelDetailansichtOperationCompleted
            End If
            Me.InvokeAsync("IDSOpenArtikelDetailansicht", New Object() {Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, ArtikelNr, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling}, Me.IDSOpenArtikelDetailansichtOperationCompleted, userState)
        End Sub
        
        Private Sub OnIDSOpenArtikelDetailansichtOperationCompleted(ByVal arg As Object)
            If (Not (Me.IDSOpenArtikelDetailansichtCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IDSOpenArtikelDetailansichtCompleted(Me, New IDSOpenArtikelDetailansichtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IDS variant of UploadBestellung. It has no OCINachBestellungArt parameter, so its
        ''' outputs shift down by one compared with UploadBestellung. WebHTMLCode is slot 1,
        ''' RequestId 2, optMessage 3, iMillisecPolling 4 and RequestPassword 5.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/IDSUploadBestellung", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IDSUploadBestellung(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal oBestellung As Bestellung, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByRef RequestId As Integer, ByRef optMessage As String, ByRef iMillisecPolling As Integer, ByRef RequestPassword As String) As Boolean
            Dim results() As Object = Me.Invoke("IDSUploadBestellung", New Object() {Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, oBestellung, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, RequestId, optMessage, iMillisecPolling, RequestPassword})
            WebHTMLCode = CType(results(1),String)
            ' Slot 2 here versus slot 3 in UploadBestellung is the difference that matters when
            ' copying code between the two.
            RequestId = CType(results(2),Integer)
            optMessage = CType(results(3),String)
            iMillisecPolling = CType(results(4),Integer)
            RequestPassword = CType(results(5),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' All five former outputs arrive only through IDSUploadBestellungCompleted when called
        ''' this way.
        ''' </summary>
        Public Overloads Sub IDSUploadBestellungAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal oBestellung As Bestellung, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByVal RequestId As Integer, ByVal optMessage As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String)
            Me.IDSUploadBestellungAsync(Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, oBestellung, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, RequestId, optMessage, iMillisecPolling, RequestPassword, Nothing)
        End Sub
        
        Public Overloads Sub IDSUploadBestellungAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal oBestellung As Bestellung, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByVal RequestId As Integer, ByVal optMessage As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.IDSUploadBestellungOperationCompleted Is Nothing) Then
                Me.IDSUploadBestellungOperationCompleted = AddressOf Me.OnIDSUploadBestellungOperationCompleted
            End If
            Me.InvokeAsync("IDSUploadBestellung", New Object() {Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, oBestellung, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, RequestId, optMessage, iMillisecPolling, RequestPassword}, Me.IDSUploadBestellungOperationCompleted, userState)
        End Sub
        
        Private Sub OnIDSUploadBestellungOperationCompleted(ByVal arg As Object)
            If (Not (Me.IDSUploadBestellungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IDSUploadBestellungCompleted(Me, New IDSUploadBestellungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a SearchTerm and returns the same four outputs as IDSGetRequestIdWKE, in the same
        ''' slots. The RequestId and RequestPassword it yields can be passed to the IDS position
        ''' calls below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/IDSArtikelsuche", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IDSArtikelsuche(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal SearchTerm As String, ByRef RequestId As Integer, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByRef iMillisecPolling As Integer, ByRef RequestPassword As String) As Boolean
            Dim results() As Object = Me.Invoke("IDSArtikelsuche", New Object() {Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, SearchTerm, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword})
            ' SearchTerm is ByVal and is only sent, so RequestId starts at slot 1 exactly as in
            ' IDSGetRequestIdWKE.
            RequestId = CType(results(1),Integer)
            WebHTMLCode = CType(results(2),String)
            iMillisecPolling = CType(results(3),Integer)
            RequestPassword = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' ByVal mirror. The RequestId and RequestPassword sent here are the caller's values, not
        ''' the ones the server will return.
        ''' </summary>
        Public Overloads Sub IDSArtikelsucheAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal SearchTerm As String, ByVal RequestId As Integer, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String)
            Me.IDSArtikelsucheAsync(Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, SearchTerm, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword, Nothing)
        End Sub
        
        Public Overloads Sub IDSArtikelsucheAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal shaKdNr As String, ByVal shaBenutzer As String, ByVal shaPasswort As String, ByVal shaURL As String, ByVal SearchTerm As String, ByVal RequestId As Integer, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal iMillisecPolling As Integer, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.IDSArtikelsucheOperationCompleted Is Nothing) Then
                Me.IDSArtikelsucheOperationCompleted = AddressOf Me.OnIDSArtikelsucheOperationCompleted
            End If
            Me.InvokeAsync("IDSArtikelsuche", New Object() {Serial, User, dHaendlerId, shaKdNr, shaBenutzer, shaPasswort, shaURL, SearchTerm, RequestId, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, iMillisecPolling, RequestPassword}, Me.IDSArtikelsucheOperationCompleted, userState)
        End Sub
        
        Private Sub OnIDSArtikelsucheOperationCompleted(ByVal arg As Object)
            If (Not (Me.IDSArtikelsucheCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IDSArtikelsucheCompleted(Me, New IDSArtikelsucheCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes RequestId as Long, while the IDS calls above return it as Integer. Visual Basic
        ''' widens Integer to Long implicitly, so a stored Integer can be passed straight in. A
        ''' stored Long above Integer.MaxValue cannot be passed to the Integer-based calls without
        ''' an overflow.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/GetPositionsDatenIDS", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPositionsDatenIDS(ByVal RequestId As Long, ByVal RequestPassword As String) As WarenkorbContainerIDS
            Dim results() As Object = Me.Invoke("GetPositionsDatenIDS", New Object() {RequestId, RequestPassword})
            ' The whole response body becomes one WarenkorbContainerIDS object. If the element is
            ' absent, the conversion yields Nothing.
            Return CType(results(0),WarenkorbContainerIDS)
        End Function
        
        Public Overloads Sub GetPositionsDatenIDSAsync(ByVal RequestId As Long, ByVal RequestPassword As String)
            Me.GetPositionsDatenIDSAsync(RequestId, RequestPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Boxes the Long into the request array, so XmlSerializer writes it as a 64-bit value.
        ''' Passing an Integer variable widens it before boxing.
        ''' </summary>
        Public Overloads Sub GetPositionsDatenIDSAsync(ByVal RequestId As Long, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.GetPositionsDatenIDSOperationCompleted Is Nothing) Then
                Me.GetPositionsDatenIDSOperationCompleted = AddressOf Me.OnGetPositionsDatenIDSOperationCompleted
            End If
            Me.InvokeAsync("GetPositionsDatenIDS", New Object() {RequestId, RequestPassword}, Me.GetPositionsDatenIDSOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPositionsDatenIDSOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPositionsDatenIDSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPositionsDatenIDSCompleted(Me, New GetPositionsDatenIDSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IDS counterpart of CheckPositionsDatenReady. It uses the Long RequestId like
        ''' GetPositionsDatenIDS, so both can share one stored pair.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/CheckPositionsDatenReadyIDS", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckPositionsDatenReadyIDS(ByVal RequestId As Long, ByVal RequestPassword As String) As Boolean
            Dim results() As Object = Me.Invoke("CheckPositionsDatenReadyIDS", New Object() {RequestId, RequestPassword})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckPositionsDatenReadyIDSAsync(ByVal RequestId As Long, ByVal RequestPassword As String)
            Me.CheckPositionsDatenReadyIDSAsync(RequestId, RequestPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same single-request behaviour as the non-IDS readiness check. Any repetition is up to
        ''' the caller.
        ''' </summary>
        Public Overloads Sub CheckPositionsDatenReadyIDSAsync(ByVal RequestId As Long, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.CheckPositionsDatenReadyIDSOperationCompleted Is Nothing) Then
                Me.CheckPositionsDatenReadyIDSOperationCompleted = AddressOf Me.OnCheckPositionsDatenReadyIDSOperationCompleted
            End If
            Me.InvokeAsync("CheckPositionsDatenReadyIDS", New Object() {RequestId, RequestPassword}, Me.CheckPositionsDatenReadyIDSOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckPositionsDatenReadyIDSOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckPositionsDatenReadyIDSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckPositionsDatenReadyIDSCompleted(Me, New CheckPositionsDatenReadyIDSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uploads a bnHeatingLabel object. Unlike the other IDS calls, it has no sha* credentials
        ''' or URL. bDebug is a ByVal Boolean placed between ByRef parameters, so it is sent but has
        ''' no output slot.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/IDSUploadHeatingLabel", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IDSUploadHeatingLabel(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal oBnHeatingLabel As bnHeatingLabel, ByRef WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByRef RequestId As Integer, ByRef optMessage As String, ByRef iMillisecPolling As Integer, ByVal bDebug As Boolean, ByRef RequestPassword As String) As Boolean
            Dim results() As Object = Me.Invoke("IDSUploadHeatingLabel", New Object() {Serial, User, dHaendlerId, oBnHeatingLabel, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, RequestId, optMessage, iMillisecPolling, bDebug, RequestPassword})
            ' Worked mapping: WebHTMLCode is slot 1 and RequestId slot 2. optMessage and
            ' iMillisecPolling fill slots 3 and 4. bDebug is skipped because it is ByVal, which
            ' leaves RequestPassword in slot 5 even though it is the sixteenth argument.
            WebHTMLCode = CType(results(1),String)
            RequestId = CType(results(2),Integer)
            optMessage = CType(results(3),String)
            iMillisecPolling = CType(results(4),Integer)
            RequestPassword = CType(results(5),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' ByVal mirror of sixteen arguments. bDebug sits in the same position as in the blocking
        ''' version, so the request arrays match.
        ''' </summary>
        Public Overloads Sub IDSUploadHeatingLabelAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal oBnHeatingLabel As bnHeatingLabel, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByVal RequestId As Integer, ByVal optMessage As String, ByVal iMillisecPolling As Integer, ByVal bDebug As Boolean, ByVal RequestPassword As String)
            Me.IDSUploadHeatingLabelAsync(Serial, User, dHaendlerId, oBnHeatingLabel, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, RequestId, optMessage, iMillisecPolling, bDebug, RequestPassword, Nothing)
        End Sub
        
        Public Overloads Sub IDSUploadHeatingLabelAsync(ByVal Serial As String, ByVal User As String, ByVal dHaendlerId As Double, ByVal oBnHeatingLabel As bnHeatingLabel, ByVal WebHTMLCode As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal sParam As String, ByVal RequestId As Integer, ByVal optMessage As String, ByVal iMillisecPolling As Integer, ByVal bDebug As Boolean, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.IDSUploadHeatingLabelOperationCompleted Is Nothing) Then
                Me.IDSUploadHeatingLabelOperationCompleted = AddressOf Me.OnIDSUploadHeatingLabelOperationCompleted
            End If
            Me.InvokeAsync("IDSUploadHeatingLabel", New Object() {Serial, User, dHaendlerId, oBnHeatingLabel, WebHTMLCode, Param1, Param2, Param3, Param4, Param5, sParam, RequestId, optMessage, iMillisecPolling, bDebug, RequestPassword}, Me.IDSUploadHeatingLabelOperationCompleted, userState)
        End Sub
        
        Private Sub OnIDSUploadHeatingLabelOperationCompleted(ByVal arg As Object)
            If (Not (Me.IDSUploadHeatingLabelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IDSUploadHeatingLabelCompleted(Me, New IDSUploadHeatingLabelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns one bnHeatingLabel for a Long RequestId and RequestPassword, with the bDebug
        ''' flag passed through to the server. It is the read-back side of IDSUploadHeatingLabel,
        ''' which returns the Integer RequestId that widens into this parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/GetHeatingLabelDatenIDS", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHeatingLabelDatenIDS(ByVal RequestId As Long, ByVal bDebug As Boolean, ByVal RequestPassword As String) As bnHeatingLabel
            Dim results() As Object = Me.Invoke("GetHeatingLabelDatenIDS", New Object() {RequestId, bDebug, RequestPassword})
            ' A missing response element yields Nothing rather than an empty bnHeatingLabel.
            Return CType(results(0),bnHeatingLabel)
        End Function
        
        Public Overloads Sub GetHeatingLabelDatenIDSAsync(ByVal RequestId As Long, ByVal bDebug As Boolean, ByVal RequestPassword As String)
            Me.GetHeatingLabelDatenIDSAsync(RequestId, bDebug, RequestPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' The bDebug value travels inside the request array in the same position as in the
        ''' blocking version.
        ''' </summary>
        Public Overloads Sub GetHeatingLabelDatenIDSAsync(ByVal RequestId As Long, ByVal bDebug As Boolean, ByVal RequestPassword As String, ByVal userState As Object)
            If (Me.GetHeatingLabelDatenIDSOperationCompleted Is Nothing) Then
                Me.GetHeatingLabelDatenIDSOperationCompleted = AddressOf Me.OnGetHeatingLabelDatenIDSOperationCompleted
            End If
            Me.InvokeAsync("GetHeatingLabelDatenIDS", New Object() {RequestId, bDebug, RequestPassword}, Me.GetHeatingLabelDatenIDSOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetHeatingLabelDatenIDSOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetHeatingLabelDatenIDSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetHeatingLabelDatenIDSCompleted(Me, New GetHeatingLabelDatenIDSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns a single string. A missing response element becomes
        ''' Nothing after the conversion.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/GetLieferantenIDZuordnungWebSite", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLieferantenIDZuordnungWebSite() As String
            ' Empty argument array, as in GetGrosshaendler. The method name string is again the
            ' key Invoke uses to look up this function's metadata.
            Dim results() As Object = Me.Invoke("GetLieferantenIDZuordnungWebSite", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetLieferantenIDZuordnungWebSiteAsync()
            Me.GetLieferantenIDZuordnungWebSiteAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetLieferantenIDZuordnungWebSiteAsync(ByVal userState As Object)
            If (Me.GetLieferantenIDZuordnungWebSiteOperationCompleted Is Nothing) Then
                Me.GetLieferantenIDZuordnungWebSiteOperationCompleted = AddressOf Me.OnGetLieferantenIDZuordnungWebSiteOperationCompleted
            End If
            Me.InvokeAsync("GetLieferantenIDZuordnungWebSite", New Object(-1) {}, Me.GetLieferantenIDZuordnungWebSiteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLieferantenIDZuordnungWebSiteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLieferantenIDZuordnungWebSiteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLieferantenIDZuordnungWebSiteCompleted(Me, New GetLieferantenIDZuordnungWebSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the Integer RequestId, with no password. The Boolean result is whatever the
        ''' server reports; the proxy adds no meaning to it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/ClearDatabase", RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request", ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ClearDatabase(ByVal RequestId As Integer) As Boolean
            Dim results() As Object = Me.Invoke("ClearDatabase", New Object() {RequestId})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ClearDatabaseAsync(ByVal RequestId As Integer)
            Me.ClearDatabaseAsync(RequestId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends only the RequestId; completion and any error are reported through
        ''' ClearDatabaseCompleted.
        ''' </summary>
        Public Overloads Sub ClearDatabaseAsync(ByVal RequestId As Integer, ByVal userState As Object)
            If (Me.ClearDatabaseOperationCompleted Is Nothing) Then
                Me.ClearDatabaseOperationCompleted = AddressOf Me.OnClearDatabaseOperationCompleted
            End If
            Me.InvokeAsync("ClearDatabase", New Object() {RequestId}, Me.ClearDatabaseOperationCompleted, userState)
        End Sub
        
        Private Sub OnClearDatabaseOperationCompleted(ByVal arg As Object)
            If (Not (Me.ClearDatabaseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ClearDatabaseCompleted(Me, New ClearDatabaseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels a pending InvokeAsync started with the same userState object. The matching
        ''' Completed event then fires with Cancelled set, provided a handler is attached. Calls
        ''' started with the convenience overloads used Nothing as their state and cannot be singled
        ''' out this way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL counts as not local, which keeps the constructor's first Url
            ' assignment from switching credentials off.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed string.
            ' That exception escapes through the constructor or the Url setter, and in the setter
            ' it is raised before the new value is stored.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
