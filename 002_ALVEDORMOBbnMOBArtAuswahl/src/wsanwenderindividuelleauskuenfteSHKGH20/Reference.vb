' Calls a remote SOAP service with an individual information request and maps the request and the
' reply to XML-serializable classes. The service class takes its endpoint from application
' settings and sends one request object per call, either synchronously or through an event-based
' asynchronous pattern; the reply carries a status and a process list. The shadowed Url and
' UseDefaultCredentials properties share one flag. That flag lets default credentials that were
' switched on automatically for a localhost endpoint be switched off again when the URL moves
' elsewhere, but not when the caller chose credentials deliberately. The completed event args hand
' the reply back and rethrow any error or cancellation when it is read.
Namespace wsanwenderindividuelleauskuenfteSHKGH20
    
    ''' <summary>
    ''' Client proxy. Each instance keeps its own endpoint, credential choice and cached completion
    ''' callback, set up in the constructor or on the first asynchronous call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AnwenderIndividuelleAuskuenfteBeanBinding", [Namespace]:="http://service.shk-connect.de")>  _
    Public Class anwenderIndividuelleAuskuenfteService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first async call and then reused, so every async request funnels into the
        ''' same completion handler.
        ''' </summary>
        Private GetIndividuelleAuskunftOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller chose credentials, or when the URL was not local at construction.
        ''' False only while default credentials were switched on automatically for a localhost URL.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from the application's settings, so changing the service location
            ' means changing that setting, not this code.
            Me.Url = Global.ALVEDOR.MOB.bnMOBArtAuswahl.My.MySettings.Default.bnMOBArtAuswahl_wsanwenderindividuelleauskuenfteSHKGH20_anwenderIndividuelleAuskuenfteService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets the flag to true, so the next
                ' line must reset it to false to record that this choice was automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint counts as an explicit choice, so later URL changes will not
                ' turn credentials off.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Turns default credentials off only when all three conditions hold: the current
                ' URL is local, credentials were switched on automatically, and the new URL is not
                ' local. Example: moving from localhost on port 8080 to a remote host clears them,
                ' while moving to localhost on port 9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays false.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment by a caller, even of the current value, marks the choice as
                ' explicit. From then on, the automatic reset in the Url setter no longer applies.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event GetIndividuelleAuskunftCompleted As GetIndividuelleAuskunftCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetIndividuelleAuskunft(<System.Xml.Serialization.XmlElementAttribute("GetIndividuelleAuskunft", [Namespace]:="http://service.shk-connect.de")> ByVal GetIndividuelleAuskunft1 As GetIndividuelleAuskunft) As <System.Xml.Serialization.XmlElementAttribute("GetIndividuelleAuskunftAntwort", [Namespace]:="http://service.shk-connect.de")> GetIndividuelleAuskunftResponse
            ' Blocks until the reply arrives. Invoke sends the request as a literal, bare
            ' GetIndividuelleAuskunft element and reads the reply element
            ' GetIndividuelleAuskunftAntwort back as the first entry of results. Transport errors
            ' and SOAP faults surface as exceptions from Invoke.
            Dim results() As Object = Me.Invoke("GetIndividuelleAuskunft", New Object() {GetIndividuelleAuskunft1})
            Return CType(results(0),GetIndividuelleAuskunftResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetIndividuelleAuskunftAsync(ByVal GetIndividuelleAuskunft1 As GetIndividuelleAuskunft)
            ' Convenience overload that passes Nothing as the user state.
            Me.GetIndividuelleAuskunftAsync(GetIndividuelleAuskunft1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetIndividuelleAuskunftAsync(ByVal GetIndividuelleAuskunft1 As GetIndividuelleAuskunft, ByVal userState As Object)
            If (Me.GetIndividuelleAuskunftOperationCompleted Is Nothing) Then
                ' Cached so the delegate is built only once per instance.
                Me.GetIndividuelleAuskunftOperationCompleted = AddressOf Me.OnGetIndividuelleAuskunftOperationCompleted
            End If
            ' Returns at once; the reply arrives later through
            ' OnGetIndividuelleAuskunftOperationCompleted. The userState given here is what
            ' CancelAsync needs to cancel this request.
            Me.InvokeAsync("GetIndividuelleAuskunft", New Object() {GetIndividuelleAuskunft1}, Me.GetIndividuelleAuskunftOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetIndividuelleAuskunftOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached. With no handler, the reply and
            ' any error are dropped.
            If (Not (Me.GetIndividuelleAuskunftCompletedEvent) Is Nothing) Then
                ' The base class passes InvokeCompletedEventArgs as a plain Object. Its raw
                ' results, error, cancel flag and user state are copied into the typed args so
                ' handlers read the reply through Result.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetIndividuelleAuskunftCompleted(Me, New GetIndividuelleAuskunftCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class; pass the same userState that was given to the async call
            ' in order to cancel it.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null or empty URL counts as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes this constructor throw, and the exception
            ' propagates out of the class constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.shk-connect.de")>  _
    Public Class GetIndividuelleAuskunft
        
        ''' <summary>
        ''' Request body. Each field is sent as an unqualified child element, without the service
        ''' namespace.
        ''' </summary>
        Private schnittstellenversionField As String
        
        Private softwarenameField As String
        
        Private softwarepasswortField As String
        
        ''' <summary>
        ''' Integer is a value type, so this field is always written and defaults to 0 when never
        ''' set. The string fields, by contrast, drop out when Nothing.
        ''' </summary>
        Private unternehmensIDField As Integer
        
        Private kundennummerField As String
        
        Private benutzernameField As String
        
        Private passwortField As String
        
        Private prozesscodeField As String
        
        Private versionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Schnittstellenversion() As String
            Get
                Return Me.schnittstellenversionField
            End Get
            Set
                Me.schnittstellenversionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Softwarename() As String
            Get
                Return Me.softwarenameField
            End Get
            Set
                Me.softwarenameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Softwarepasswort() As String
            Get
                Return Me.softwarepasswortField
            End Get
            Set
                Me.softwarepasswortField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property UnternehmensID() As Integer
            Get
                Return Me.unternehmensIDField
            End Get
            Set
                Me.unternehmensIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Kundennummer() As String
            Get
                Return Me.kundennummerField
            End Get
            Set
                Me.kundennummerField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Benutzername() As String
            Get
                Return Me.benutzernameField
            End Get
            Set
                Me.benutzernameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Passwort() As String
            Get
                Return Me.passwortField
            End Get
            Set
                Me.passwortField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Prozesscode() As String
            Get
                Return Me.prozesscodeField
            End Get
            Set
                Me.prozesscodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.shk-connect.de")>  _
    Public Class Status
        
        ''' <summary>
        ''' Status block of the reply: a code and a message as strings. No code values are
        ''' interpreted here, so callers have to inspect Code themselves.
        ''' </summary>
        Private codeField As String
        
        Private meldungField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.shk-connect.de")>  _
    Public Class GetIndividuelleAuskunftResponse
        
        ''' <summary>
        ''' Reply to one request: interface version, server identifier, status block and process
        ''' list.
        ''' </summary>
        Private schnittstellenversionField As String
        
        Private serverkennungField As String
        
        Private statusField As Status
        
        Private prozesslisteField() As Prozess
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Schnittstellenversion() As String
            Get
                Return Me.schnittstellenversionField
            End Get
            Set
                Me.schnittstellenversionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Serverkennung() As String
            Get
                Return Me.serverkennungField
            End Get
            Set
                Me.serverkennungField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Status() As Status
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.Xml.Serialization.XmlArrayItemAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property Prozessliste() As Prozess()
            Get
                ' Prozessliste is wrapped: one Prozessliste element contains item elements named
                ' after the item type. Because IsNullable is false, Nothing entries are skipped
                ' instead of written as nil. If the reply has no list element the property stays
                ' Nothing, while an empty list element gives an empty array.
                Return Me.prozesslisteField
            End Get
            Set
                Me.prozesslisteField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetIndividuelleAuskunftCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array taken from the completed invoke; only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetIndividuelleAuskunftResponse
            Get
                ' Throws before any result is read if the call failed or was cancelled. A failure
                ' raises the stored error wrapped in a TargetInvocationException; a cancellation
                ' raises an InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetIndividuelleAuskunftResponse)
            End Get
        End Property
    End Class
End Namespace
