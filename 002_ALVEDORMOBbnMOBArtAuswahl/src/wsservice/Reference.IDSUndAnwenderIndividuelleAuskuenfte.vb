' Holds result containers for finished asynchronous SOAP calls, plus a client proxy for one query
' service. In the first namespace, each event-args class keeps the object array of a completed
' call and exposes its entries as typed read-only properties. Every getter first calls
' RaiseExceptionIfNecessary, so a failed or cancelled call throws instead of yielding values. In
' the second namespace, GetIndividuelleAuskunftAsync passes the request to InvokeAsync with a
' cached callback. OnGetIndividuelleAuskunftOperationCompleted then wraps the outcome in event
' args and raises the event. The Url and UseDefaultCredentials properties share one flag that
' decides whether moving to a non-local address turns default credentials off.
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
    ''' Outcome of IDSGetRequestIdWKE: Result is at index 0, followed by RequestId, WebHTMLCode,
    ''' iMillisecPolling and RequestPassword at indexes 1 to 4. Reading RequestPassword needs at
    ''' least five entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IDSGetRequestIdWKECompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stored by reference and read only by fixed position, so the order of its entries must
        ''' match the indexes used by the getters.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to this assembly. Error, cancellation flag and user state
        ''' go to AsyncCompletedEventArgs, where RaiseExceptionIfNecessary checks them later.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws InvalidOperationException if the call was cancelled, or
                ' TargetInvocationException wrapping Error if it failed, before the array is
                ' touched.
                Me.RaiseExceptionIfNecessary
                ' CType of a Nothing entry to Boolean yields False rather than throwing, so a
                ' missing value reads the same as a false result.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property RequestId() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry converts to 0, but a string that is not a number throws
                ' InvalidCastException.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        Public ReadOnly Property WebHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Read from index 3. For results {True, 42, "x", 500, "p"} this returns 500, while
        ''' RequestId returns 42.
        ''' </summary>
        Public ReadOnly Property iMillisecPolling() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),Integer)
            End Get
        End Property
        
        Public ReadOnly Property RequestPassword() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of IDSOpenArtikelDetailansicht with three entries: Result, WebHTMLCode and
    ''' iMillisecPolling. Here WebHTMLCode sits at index 1, not at index 2 as in the
    ''' IDSGetRequestIdWKE class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IDSOpenArtikelDetailansichtCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property WebHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Index 2 in this class, so the same property name points to a different slot than in the
        ''' five-entry classes.
        ''' </summary>
        Public ReadOnly Property iMillisecPolling() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of IDSUploadBestellung with six entries in the order Result, WebHTMLCode, RequestId,
    ''' optMessage, iMillisecPolling, RequestPassword. This order differs from IDSGetRequestIdWKE,
    ''' so code that handles both must not assume shared indexes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IDSUploadBestellungCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property WebHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Index 2 here, but index 1 in IDSGetRequestIdWKE and IDSArtikelsuche.
        ''' </summary>
        Public ReadOnly Property RequestId() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Integer)
            End Get
        End Property
        
        ''' <summary>
        ''' Exists only in the six-entry upload classes. A Nothing entry comes back as Nothing.
        ''' </summary>
        Public ReadOnly Property optMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),String)
            End Get
        End Property
        
        Public ReadOnly Property iMillisecPolling() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),Integer)
            End Get
        End Property
        
        Public ReadOnly Property RequestPassword() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The highest index read in this class, so the results array must hold six
                ' entries.
                Return CType(Me.results(5),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of IDSArtikelsuche, using the same five-entry layout as IDSGetRequestIdWKE: Result,
    ''' RequestId, WebHTMLCode, iMillisecPolling, RequestPassword.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IDSArtikelsucheCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property RequestId() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        Public ReadOnly Property WebHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        Public ReadOnly Property iMillisecPolling() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),Integer)
            End Get
        End Property
        
        Public ReadOnly Property RequestPassword() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of GetPositionsDatenIDS, holding only one WarenkorbContainerIDS object at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPositionsDatenIDSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WarenkorbContainerIDS
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry passes through as Nothing, but an object of another type throws
                ' InvalidCastException.
                Return CType(Me.results(0),WarenkorbContainerIDS)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of CheckPositionsDatenReadyIDS, holding a single Boolean at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckPositionsDatenReadyIDSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of IDSUploadHeatingLabel, using the same six-entry order as IDSUploadBestellung.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IDSUploadHeatingLabelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property WebHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property RequestId() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Integer)
            End Get
        End Property
        
        Public ReadOnly Property optMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),String)
            End Get
        End Property
        
        Public ReadOnly Property iMillisecPolling() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),Integer)
            End Get
        End Property
        
        Public ReadOnly Property RequestPassword() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(5),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of GetHeatingLabelDatenIDS, holding a single bnHeatingLabel object at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetHeatingLabelDatenIDSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As bnHeatingLabel
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),bnHeatingLabel)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of GetLieferantenIDZuordnungWebSite, holding a single String at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLieferantenIDZuordnungWebSiteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of ClearDatabase, holding a single Boolean at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ClearDatabaseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
End Namespace

Namespace wsanwenderindividuelleauskuenfte
    
    ''' <summary>
    ''' Client proxy for one SOAP binding. SoapHttpClientProtocol carries out the HTTP transport and
    ''' the XML serialization behind Invoke and InvokeAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AnwenderIndividuelleAuskuenfteSoap", [Namespace]:="http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/")>  _
    Public Class AnwenderIndividuelleAuskuenfte
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first asynchronous call and reused for every later one. InvokeAsync runs
        ''' it when the call finishes.
        ''' </summary>
        Private GetIndividuelleAuskunftOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on automatically because the URL is
        ''' local. Once false, a later move to a non-local Url may turn them off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Me.Url runs the shadowing setter below. At this point MyBase.Url is not yet set, so
            ' the local check there returns false and credentials are left alone.
            Me.Url = My.MySettings.Default.bnMOBArtAuswahl_ws_AnwenderIndividuelleAuskuenfte
            ' A localhost URL on port 1024 or higher turns default credentials on. The flag stays
            ' false so this automatic choice can be undone.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other URL the flag is set to true, so later Url changes never alter the
                ' credentials setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the constructor sets a localhost URL on port 8080, which turns
                ' credentials on with the flag false. Setting Url to a remote host then passes all
                ' three tests and turns credentials off. A move from one local URL to another
                ' leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Uses MyBase so the flag stays false. Going through this class's property
                    ' would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned after the check, because the check compares the old address with the
                ' new value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any caller assignment, even one repeating the current value, marks credentials
                ' as chosen explicitly, and this stops the Url setter from changing them.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only through OnGetIndividuelleAuskunftOperationCompleted, after an asynchronous
        ''' call started by GetIndividuelleAuskunftAsync finishes.
        ''' </summary>
        Public Event GetIndividuelleAuskunftCompleted As GetIndividuelleAuskunftCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/GetIndividuelleAuskunft",  _
            RequestNamespace:="http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/",  _
            ResponseNamespace:="http://webservice.alvedor-online.de/OCI_Request/AnwenderIndividuelleAuskuenfte/",  _
            Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetIndividuelleAuskunft(ByVal myParam As GetIndividuelleAuskunft) As GetIndividuelleAuskunftResponse
            ' Blocks until the reply arrives. The operation name ties this call to the
            ' SoapDocumentMethod attribute on this method, which fixes the SOAP action and the
            ' wrapped literal message layout.
            Dim results() As Object = Me.Invoke("GetIndividuelleAuskunft", New Object() {myParam})
            ' The return value is the first element of the results array. Faults from the server
            ' surface as exceptions from Invoke, not through this array.
            Return CType(results(0),GetIndividuelleAuskunftResponse)
        End Function
        
        Public Overloads Sub GetIndividuelleAuskunftAsync(ByVal myParam As GetIndividuelleAuskunft)
            ' Passes Nothing as the user state. CancelAsync can then only target this call by
            ' passing Nothing as well.
            Me.GetIndividuelleAuskunftAsync(myParam, Nothing)
        End Sub
        
        Public Overloads Sub GetIndividuelleAuskunftAsync(ByVal myParam As GetIndividuelleAuskunft, ByVal userState As Object)
            ' Created lazily, so the delegate is allocated once per proxy instance rather than
            ' once per call.
            If (Me.GetIndividuelleAuskunftOperationCompleted Is Nothing) Then
                Me.GetIndividuelleAuskunftOperationCompleted = AddressOf Me.OnGetIndividuelleAuskunftOperationCompleted
            End If
            ' Returns at once. userState identifies this call to CancelAsync and comes back in the
            ' event args.
            Me.InvokeAsync("GetIndividuelleAuskunft", New Object() {myParam}, Me.GetIndividuelleAuskunftOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetIndividuelleAuskunftOperationCompleted(ByVal arg As Object)
            ' GetIndividuelleAuskunftCompletedEvent is the hidden backing field the language
            ' creates for the event. If no handler is attached, the result is dropped without
            ' being read.
            If (Not (Me.GetIndividuelleAuskunftCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, so this cast
                ' matches what the base class supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are passed on unchanged. Any failure therefore only
                ' shows when a handler reads Result.
                RaiseEvent GetIndividuelleAuskunftCompleted(Me, New GetIndividuelleAuskunftCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels only the pending call that was started with this same userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty reference counts as non-local and returns before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for relative or malformed text, so a bad settings
            ' value makes the constructor throw.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: a localhost URL on port 1024 returns true, with the host compared
            ' case-insensitively. Without an explicit port, http defaults to port 80, which fails
            ' the port test and returns false.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Status block inside a response. It uses a different XML namespace from the service binding,
    ''' and its child elements are written without a namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.shk-connect.de"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable()>  _
    Public Class Status
        
        Private codeField As String
        
        Private meldungField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Meldung() As String
            Get
                Return Me.meldungField
            End Get
            Set
                Me.meldungField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response of GetIndividuelleAuskunft. The four properties map to unqualified child elements.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.shk-connect.de"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Serializable()>  _
    Public Class GetIndividuelleAuskunftResponse
        
        Private schnittstellenversionField As String
        
        Private serverkennungField As String
        
        Private statusField As Status
        
        Private prozesslisteField() As Prozess
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Schnittstellenversion() As String
            Get
                Return Me.schnittstellenversionField
            End Get
            Set
                Me.schnittstellenversionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Serverkennung() As String
            Get
                Return Me.serverkennungField
            End Get
            Set
                Me.serverkennungField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Status() As Status
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as a wrapper element with one Prozess child per entry. IsNullable false means
        ''' Nothing entries are not written as nil elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.Xml.Serialization.XmlArrayItemAttribute("Prozess", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Prozessliste() As Prozess()
            Get
                Return Me.prozesslisteField
            End Get
            Set
                Me.prozesslisteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for GetIndividuelleAuskunftCompleted, built in
    ''' OnGetIndividuelleAuskunftOperationCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetIndividuelleAuskunftCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GetIndividuelleAuskunftResponse
            Get
                ' Reading Result after a failed or cancelled call throws here, so handlers should
                ' check Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetIndividuelleAuskunftResponse)
            End Get
        End Property
    End Class
End Namespace
