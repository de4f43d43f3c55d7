' A SOAP client for a geocoding web service, plus the XML-serialized types it sends and receives.
' GeoCode offers two operations: turning an address record into a point with coordinates, and
' getting HTML that shows a location on a map. Each operation has a blocking form that unpacks the
' reply array by position: the return value comes first, then each ByRef value in parameter order.
' Each also has an async form that routes the same array through a cached callback into typed
' event args, which read the same positions. The Url and UseDefaultCredentials setters share a
' flag that decides whether credentials switched on automatically for a local endpoint are dropped
' when the endpoint moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.alvedor_online.webservice
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GeoCodeSoap", [Namespace]:="http://webservice.alvedor-online.de/")>  _
    Partial Public Class GeoCode
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' This callback is created on the first GeoCodeAddressAsync call and reused afterwards, so
        ''' every async call passes the same delegate to InvokeAsync.
        ''' </summary>
        Private GeoCodeAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This callback is created on the first openAddressInMapAsync call and reused afterwards,
        ''' in the same way as the GeoCodeAddress callback.
        ''' </summary>
        Private openAddressInMapOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is False only while default credentials were switched on automatically for a
        ''' local endpoint. In that state the Url setter may switch them off again; in any other
        ''' state the Url setter leaves credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from the application settings and is assigned through the
            ' shadowed Url setter below. The flag still has its default False value at this point.
            Me.Url = My.MySettings.Default.bnMOBBrowser_de_alvedor_online_webservice_GeoCode
            ' A local endpoint, such as localhost on port 8080, gets default credentials. The flag
            ' is left False, so a later move to a remote URL undoes this.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any non-local endpoint the flag is set True, so later Url changes never
                ' alter the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Base Url is shadowed so that changing the endpoint can undo the automatic credential
        ''' choice made in the constructor.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, credentials were not
                ' set explicitly, and the new URL is not local. For example, moving from
                ' localhost:8080 to a remote host switches credentials off. MyBase.Url must be
                ' read before it is overwritten below.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Base UseDefaultCredentials is shadowed so that any explicit assignment sets the flag.
        ''' After that, the Url setter no longer overrides the caller's choice.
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
        
        '''<remarks/>
        Public Event GeoCodeAddressCompleted As GeoCodeAddressCompletedEventHandler
        
        '''<remarks/>
        Public Event openAddressInMapCompleted As openAddressInMapCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/GeoCodeAddress", RequestNamespace:="http://webservice.alvedor-online.de/", ResponseNamespace:="http://webservice.alvedor-online.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GeoCodeAddress(ByVal oAddress As GeoCodeAddress, ByVal sParam As String, ByRef sMessage As String) As GeoCodePoint
            ' The three arguments are sent under the operation name, and sMessage travels both
            ' ways. The reply array holds the GeoCodePoint at index 0 and the returned message at
            ' index 1.
            Dim results() As Object = Me.Invoke("GeoCodeAddress", New Object() {oAddress, sParam, sMessage})
            ' The returned message is copied back into the caller's ByRef variable.
            sMessage = CType(results(1),String)
            Return CType(results(0),GeoCodePoint)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GeoCodeAddressAsync(ByVal oAddress As GeoCodeAddress, ByVal sParam As String, ByVal sMessage As String)
            ' This overload forwards with userState Nothing.
            Me.GeoCodeAddressAsync(oAddress, sParam, sMessage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GeoCodeAddressAsync(ByVal oAddress As GeoCodeAddress, ByVal sParam As String, ByVal sMessage As String, ByVal userState As Object)
            ' The completion delegate is created lazily, once per client instance.
            If (Me.GeoCodeAddressOperationCompleted Is Nothing) Then
                Me.GeoCodeAddressOperationCompleted = AddressOf Me.OnGeoCodeAddressOperationCompleted
            End If
            ' Here sMessage is sent only as an input value. The server's returned message reaches
            ' the caller through the completed event args, not through this parameter.
            Me.InvokeAsync("GeoCodeAddress", New Object() {oAddress, sParam, sMessage}, Me.GeoCodeAddressOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this when the request finishes, passing an InvokeCompletedEventArgs as
        ''' arg.
        ''' </summary>
        Private Sub OnGeoCodeAddressOperationCompleted(ByVal arg As Object)
            ' GeoCodeAddressCompletedEvent is the backing field Visual Basic creates for the
            ' event. With no subscribers, the outcome is dropped.
            If (Not (Me.GeoCodeAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results, any error, the cancel state and the caller's userState are
                ' wrapped in typed args, so handlers can read Result and sMessage by name.
                RaiseEvent GeoCodeAddressCompleted(Me, New GeoCodeAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/openAddressInMap", RequestNamespace:="http://webservice.alvedor-online.de/", ResponseNamespace:="http://webservice.alvedor-online.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function openAddressInMap(ByVal oLocation As GeoCodeLocation, ByRef sHTMLCode As String, ByVal sParam As String, ByRef sMessage As String) As Boolean
            ' sHTMLCode and sMessage both travel both ways. The reply array holds the Boolean at
            ' 0, the HTML at 1 and the message at 2.
            Dim results() As Object = Me.Invoke("openAddressInMap", New Object() {oLocation, sHTMLCode, sParam, sMessage})
            ' The HTML and the message are copied back into the caller's ByRef variables, in reply
            ' order.
            sHTMLCode = CType(results(1),String)
            sMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub openAddressInMapAsync(ByVal oLocation As GeoCodeLocation, ByVal sHTMLCode As String, ByVal sParam As String, ByVal sMessage As String)
            ' This overload forwards with userState Nothing.
            Me.openAddressInMapAsync(oLocation, sHTMLCode, sParam, sMessage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub openAddressInMapAsync(ByVal oLocation As GeoCodeLocation, ByVal sHTMLCode As String, ByVal sParam As String, ByVal sMessage As String, ByVal userState As Object)
            ' The completion delegate is created lazily and reused on later calls.
            If (Me.openAddressInMapOperationCompleted Is Nothing) Then
                Me.openAddressInMapOperationCompleted = AddressOf Me.OnopenAddressInMapOperationCompleted
            End If
            ' sHTMLCode and sMessage are sent as input values only. Their returned values arrive
            ' in openAddressInMapCompletedEventArgs.
            Me.InvokeAsync("openAddressInMap", New Object() {oLocation, sHTMLCode, sParam, sMessage}, Me.openAddressInMapOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this when an openAddressInMap request finishes.
        ''' </summary>
        Private Sub OnopenAddressInMapOperationCompleted(ByVal arg As Object)
            ' The completion is delivered only if a handler is attached to
            ' openAddressInMapCompleted.
            If (Not (Me.openAddressInMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, error, cancel state and userState are wrapped so handlers read Result,
                ' sHTMLCode and sMessage by name.
                RaiseEvent openAddressInMapCompleted(Me, New openAddressInMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' userState picks out which pending async call the base class should cancel.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' This decides whether a URL is a local endpoint, which controls the automatic
        ''' default-credentials rule.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False here, before any Uri parsing is attempted.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for a relative or malformed string. Nothing here catches
            ' it, so the exception reaches the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.alvedor-online.de/")>  _
    Partial Public Class GeoCodeAddress
        
        ''' <summary>
        ''' These address fields are passed to the service as set. No property checks or trims its
        ''' value.
        ''' </summary>
        Private strasseField As String
        
        Private pLZField As String
        
        Private ortField As String
        
        Private countryField As String
        
        Private adrNrGesField As String
        
        Private nameField As String
        
        Private betreffField As String
        
        '''<remarks/>
        Public Property Strasse() As String
            Get
                Return Me.strasseField
            End Get
            Set
                Me.strasseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PLZ() As String
            Get
                Return Me.pLZField
            End Get
            Set
                Me.pLZField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ort() As String
            Get
                Return Me.ortField
            End Get
            Set
                Me.ortField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AdrNrGes() As String
            Get
                Return Me.adrNrGesField
            End Get
            Set
                Me.adrNrGesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Betreff() As String
            Get
                Return Me.betreffField
            End Get
            Set
                Me.betreffField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.alvedor-online.de/")>  _
    Partial Public Class GeoCodeLocation
        
        ''' <summary>
        ''' A location pairs an address with its point, and either one may be Nothing.
        ''' </summary>
        Private addressField As GeoCodeAddress
        
        Private pointField As GeoCodePoint
        
        '''<remarks/>
        Public Property Address() As GeoCodeAddress
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Point() As GeoCodePoint
            Get
                Return Me.pointField
            End Get
            Set
                Me.pointField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.alvedor-online.de/")>  _
    Partial Public Class GeoCodePoint
        
        ''' <summary>
        ''' Each coordinate is held twice: as a decimal value and as separate degrees, minutes and
        ''' seconds. The setters do not keep the two forms in step, so each holds whatever was last
        ''' assigned or deserialized.
        ''' </summary>
        Private latitudeField As Double
        
        Private latitudeDegreesField As Integer
        
        Private latitudeMinutesField As Integer
        
        Private latitudeSecondsField As Double
        
        Private longitudeField As Double
        
        Private longitudeDegreesField As Integer
        
        Private longitudeMinutesField As Integer
        
        Private longitudeSecondsField As Double
        
        '''<remarks/>
        Public Property Latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LatitudeDegrees() As Integer
            Get
                Return Me.latitudeDegreesField
            End Get
            Set
                Me.latitudeDegreesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LatitudeMinutes() As Integer
            Get
                Return Me.latitudeMinutesField
            End Get
            Set
                Me.latitudeMinutesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LatitudeSeconds() As Double
            Get
                Return Me.latitudeSecondsField
            End Get
            Set
                Me.latitudeSecondsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LongitudeDegrees() As Integer
            Get
                Return Me.longitudeDegreesField
            End Get
            Set
                Me.longitudeDegreesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LongitudeMinutes() As Integer
            Get
                Return Me.longitudeMinutesField
            End Get
            Set
                Me.longitudeMinutesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LongitudeSeconds() As Double
            Get
                Return Me.longitudeSecondsField
            End Get
            Set
                Me.longitudeSecondsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GeoCodeAddressCompletedEventHandler(ByVal sender As Object, ByVal e As GeoCodeAddressCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GeoCodeAddressCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This is the raw reply array from the async call, read by position in the properties
        ''' below.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly, such as the client's
        ''' completion callback, builds these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GeoCodePoint
            Get
                ' RaiseExceptionIfNecessary throws if the call failed or was cancelled, so the
                ' array is read only after a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GeoCodePoint)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds the sMessage value returned by the server.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub openAddressInMapCompletedEventHandler(ByVal sender As Object, ByVal e As openAddressInMapCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class openAddressInMapCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This is the raw reply array from openAddressInMap: the Boolean, then the HTML, then the
        ''' message.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only code in this assembly can create these args, and the error and cancel state pass to
        ''' the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' The Boolean return value is at index 0. A failed or cancelled call throws before
                ' this read.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds the HTML returned in the sHTMLCode parameter.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 holds the returned sMessage, the last of the two values sent back by
                ' reference.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
End Namespace
