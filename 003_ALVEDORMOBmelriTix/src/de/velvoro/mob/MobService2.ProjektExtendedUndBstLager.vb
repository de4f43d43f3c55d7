' Wraps remote SOAP operations for extended Projekt data, a single Termin and BstLager documents
' and bookings, each as a blocking function, an event-based asynchronous pair, or both. A blocking
' call packs its arguments into an object array in declaration order and passes it to Invoke. It
' then copies the returned array back into its ByRef parameters, with element 0 becoming the
' function result. An asynchronous call creates its callback delegate on first use, stores it in a
' per-operation field and hands the same arguments plus an optional userState to InvokeAsync. That
' callback later wraps the outcome in an operation-specific argument object and raises the
' matching Completed event. Every blocking function shown replaces oStateInfo with the value the
' service returns.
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
        
        '''<remarks/>
        Public Overloads Sub GetProjektExtendedAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal oProjekt As MobProjekt, ByVal oProjektAdressen() As MobProjektAdresse, ByVal oProjektInfos() As MobProjektInfo, ByVal oProjektPositionen() As Position, ByVal oProjektPosMat() As MobProjektPosMat, ByVal oProjektAufmass() As MobProjektAufmass, ByVal oProjektBstLagerBeleg() As MobBstLagerBeleg, ByVal oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByVal oProjektNachtraege() As MobProjektNachtrag)
            ' Shorthand overload that forwards every argument unchanged with Nothing as userState,
            ' so the Completed event reports no caller state for this request.
            Me.GetProjektExtendedAsync(AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProjektExtendedAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal oProjekt As MobProjekt, ByVal oProjektAdressen() As MobProjektAdresse, ByVal oProjektInfos() As MobProjektInfo, ByVal oProjektPositionen() As Position, ByVal oProjektPosMat() As MobProjektPosMat, ByVal oProjektAufmass() As MobProjektAufmass, ByVal oProjektBstLagerBeleg() As MobBstLagerBeleg, ByVal oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByVal oProjektNachtraege() As MobProjektNachtrag, ByVal userState As Object)
            ' The delegate is built once and kept in GetProjektExtendedOperationCompleted, so
            ' later calls reuse the same instance instead of allocating a new one per request.
            If (Me.GetProjektExtendedOperationCompleted Is Nothing) Then
                Me.GetProjektExtendedOperationCompleted = AddressOf Me.OnGetProjektExtendedOperationCompleted
            End If
            ' Each array index feeds the parameter at the same position. Because every argument is
            ' ByVal here, any values the service sends back reach the caller only through the
            ' Completed event, never through the variables passed in.
            Me.InvokeAsync("GetProjektExtended", New Object() {AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege}, Me.GetProjektExtendedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync posts this callback through the synchronization context captured when the
        ''' call started, following the event-based asynchronous pattern. In a UI client,
        ''' subscribers therefore run on the thread that issued the request.
        ''' </summary>
        Private Sub OnGetProjektExtendedOperationCompleted(ByVal arg As Object)
            ' GetProjektExtendedCompletedEvent is the backing field of the
            ' GetProjektExtendedCompleted event. With no subscriber, the outcome is dropped
            ' without being raised, including any error or cancellation.
            If (Not (Me.GetProjektExtendedCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes an InvokeCompletedEventArgs to its callback, so this cast
                ' holds for every completion routed here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, and nothing
                ' here throws on failure. Checking for errors and cancellation is left to whoever
                ' handles the event.
                RaiseEvent GetProjektExtendedCompleted(Me, New GetProjektExtendedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetProjektExtended2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjektExtended2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String, ByRef oProjekt As MobProjekt, ByRef oProjektAdressen() As MobProjektAdresse, ByRef oProjektInfos() As MobProjektInfo, ByRef oProjektPositionen() As Position, ByRef oProjektPosMat() As MobProjektPosMat, ByRef oProjektAufmass() As MobProjektAufmass, ByRef oProjektBstLagerBeleg() As MobBstLagerBeleg, ByRef oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByRef oProjektNachtraege() As MobProjektNachtrag, ByRef oProjektAufmassGesamt As MobProjektAufmassGesamt) As Boolean
            ' Invoke finds this function by the name string and reads its SoapDocumentMethod
            ' attribute, so renaming the function without changing the string makes the call fail
            ' at runtime. It blocks until the reply arrives and returns element 0 for the result,
            ' then one element per ByRef parameter in order. AuthCred and sProjNr are ByVal and
            ' get no slot, so oStateInfo lands at 1 and oProjekt at 2, not 3. A fault or transport
            ' error is thrown from Invoke, which leaves all ByRef arguments as passed.
            Dim results() As Object = Me.Invoke("GetProjektExtended2", New Object() {AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege, oProjektAufmassGesamt})
            ' Each assignment replaces the caller's reference rather than filling the object or
            ' array the caller supplied.
            oStateInfo = CType(results(1),MobStateInfo)
            oProjekt = CType(results(2),MobProjekt)
            oProjektAdressen = CType(results(3),MobProjektAdresse())
            oProjektInfos = CType(results(4),MobProjektInfo())
            ' The CType target must match the type declared for this parameter, otherwise the
            ' conversion fails at runtime with an InvalidCastException.
            oProjektPositionen = CType(results(5),Position())
            oProjektPosMat = CType(results(6),MobProjektPosMat())
            oProjektAufmass = CType(results(7),MobProjektAufmass())
            oProjektBstLagerBeleg = CType(results(8),MobBstLagerBeleg())
            oProjektBstLagerBelegBuchungen = CType(results(9),MobBstLagerBelegBuchung())
            oProjektNachtraege = CType(results(10),MobProjektNachtrag())
            ' oProjektAufmassGesamt is the eleventh ByRef parameter, so slot 11 is the last of
            ' twelve: one result plus eleven outputs.
            oProjektAufmassGesamt = CType(results(11),MobProjektAufmassGesamt)
            ' The Boolean result is read only after every output has been stored. CType would turn
            ' a Nothing element into False rather than throwing.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProjektExtended2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal oProjekt As MobProjekt, ByVal oProjektAdressen() As MobProjektAdresse, ByVal oProjektInfos() As MobProjektInfo, ByVal oProjektPositionen() As Position, ByVal oProjektPosMat() As MobProjektPosMat, ByVal oProjektAufmass() As MobProjektAufmass, ByVal oProjektBstLagerBeleg() As MobBstLagerBeleg, ByVal oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByVal oProjektNachtraege() As MobProjektNachtrag, ByVal oProjektAufmassGesamt As MobProjektAufmassGesamt)
            ' Uses no userState. Call the overload below with a distinct state object when several
            ' GetProjektExtended2 requests may be pending and their completions must be matched to
            ' them.
            Me.GetProjektExtended2Async(AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege, oProjektAufmassGesamt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProjektExtended2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal oProjekt As MobProjekt, ByVal oProjektAdressen() As MobProjektAdresse, ByVal oProjektInfos() As MobProjektInfo, ByVal oProjektPositionen() As Position, ByVal oProjektPosMat() As MobProjektPosMat, ByVal oProjektAufmass() As MobProjektAufmass, ByVal oProjektBstLagerBeleg() As MobBstLagerBeleg, ByVal oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByVal oProjektNachtraege() As MobProjektNachtrag, ByVal oProjektAufmassGesamt As MobProjektAufmassGesamt, ByVal userState As Object)
            ' This delegate field belongs to GetProjektExtended2 alone, so its completions never
            ' reach the GetProjektExtended handler.
            If (Me.GetProjektExtended2OperationCompleted Is Nothing) Then
                Me.GetProjektExtended2OperationCompleted = AddressOf Me.OnGetProjektExtended2OperationCompleted
            End If
            ' Thirteen values are sent in parameter order. oProjektAufmassGesamt and the other
            ' arrays go out as request content only, because this overload takes them ByVal.
            Me.InvokeAsync("GetProjektExtended2", New Object() {AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege, oProjektAufmassGesamt}, Me.GetProjektExtended2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Mirrors the other completion handlers but raises GetProjektExtended2Completed. Its
        ''' argument type receives the raw Results array, laid out like the blocking function's
        ''' results.
        ''' </summary>
        Private Sub OnGetProjektExtended2OperationCompleted(ByVal arg As Object)
            ' The event's backing field is Nothing until a handler is attached, so a completion
            ' with no listener does nothing.
            If (Not (Me.GetProjektExtended2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProjektExtended2Completed(Me, New GetProjektExtended2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetProjektExtended3", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjektExtended3(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String, ByRef oProjekt As MobProjekt, ByRef oProjektAdressen() As MobProjektAdresse, ByRef oProjektInfos() As MobProjektInfo, ByRef oProjektPositionen() As Position, ByRef oProjektPosMat() As MobProjektPosMat, ByRef oProjektAufmass() As MobProjektAufmass, ByRef oProjektBstLagerBeleg() As MobBstLagerBeleg, ByRef oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByRef oProjektNachtraege() As MobProjektNachtrag, ByRef oProjektAufmassGesamt As MobProjektAufmassGesamt, ByVal sTeilsteuerung As String) As Boolean
            ' Sends fourteen values. sTeilsteuerung is last and ByVal, so it adds no results slot
            ' and the mapping of slots 0 to 11 matches GetProjektExtended2 exactly. For example,
            ' results(11) is still oProjektAufmassGesamt.
            Dim results() As Object = Me.Invoke("GetProjektExtended3", New Object() {AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege, oProjektAufmassGesamt, sTeilsteuerung})
            oStateInfo = CType(results(1),MobStateInfo)
            oProjekt = CType(results(2),MobProjekt)
            oProjektAdressen = CType(results(3),MobProjektAdresse())
            oProjektInfos = CType(results(4),MobProjektInfo())
            oProjektPositionen = CType(results(5),Position())
            oProjektPosMat = CType(results(6),MobProjektPosMat())
            oProjektAufmass = CType(results(7),MobProjektAufmass())
            oProjektBstLagerBeleg = CType(results(8),MobBstLagerBeleg())
            oProjektBstLagerBelegBuchungen = CType(results(9),MobBstLagerBelegBuchung())
            oProjektNachtraege = CType(results(10),MobProjektNachtrag())
            oProjektAufmassGesamt = CType(results(11),MobProjektAufmassGesamt)
            ' If Invoke succeeded, the caller's eleven ByRef variables already hold the returned
            ' values before this result is handed back.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProjektExtended3Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal oProjekt As MobProjekt, ByVal oProjektAdressen() As MobProjektAdresse, ByVal oProjektInfos() As MobProjektInfo, ByVal oProjektPositionen() As Position, ByVal oProjektPosMat() As MobProjektPosMat, ByVal oProjektAufmass() As MobProjektAufmass, ByVal oProjektBstLagerBeleg() As MobBstLagerBeleg, ByVal oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByVal oProjektNachtraege() As MobProjektNachtrag, ByVal oProjektAufmassGesamt As MobProjektAufmassGesamt, ByVal sTeilsteuerung As String)
            ' Forwards sTeilsteuerung in the same position as the blocking variant, with Nothing
            ' as userState.
            Me.GetProjektExtended3Async(AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege, oProjektAufmassGesamt, sTeilsteuerung, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProjektExtended3Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal oProjekt As MobProjekt, ByVal oProjektAdressen() As MobProjektAdresse, ByVal oProjektInfos() As MobProjektInfo, ByVal oProjektPositionen() As Position, ByVal oProjektPosMat() As MobProjektPosMat, ByVal oProjektAufmass() As MobProjektAufmass, ByVal oProjektBstLagerBeleg() As MobBstLagerBeleg, ByVal oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByVal oProjektNachtraege() As MobProjektNachtrag, ByVal oProjektAufmassGesamt As MobProjektAufmassGesamt, ByVal sTeilsteuerung As String, ByVal userState As Object)
            ' Kept in its own field, so GetProjektExtended3 completions are routed only to
            ' OnGetProjektExtended3OperationCompleted.
            If (Me.GetProjektExtended3OperationCompleted Is Nothing) Then
                Me.GetProjektExtended3OperationCompleted = AddressOf Me.OnGetProjektExtended3OperationCompleted
            End If
            ' The array mirrors GetProjektExtended3's parameter order. Adding a parameter means
            ' extending both this array and the blocking one at the same index.
            Me.InvokeAsync("GetProjektExtended3", New Object() {AuthCred, oStateInfo, sProjNr, oProjekt, oProjektAdressen, oProjektInfos, oProjektPositionen, oProjektPosMat, oProjektAufmass, oProjektBstLagerBeleg, oProjektBstLagerBelegBuchungen, oProjektNachtraege, oProjektAufmassGesamt, sTeilsteuerung}, Me.GetProjektExtended3OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjektExtended3OperationCompleted(ByVal arg As Object)
            ' Completions with no GetProjektExtended3Completed subscriber are discarded here.
            If (Not (Me.GetProjektExtended3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The outcome is passed through without inspecting Error or Cancelled.
                RaiseEvent GetProjektExtended3Completed(Me, New GetProjektExtended3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetTermin", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTermin(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iTerminId As Integer) As MobTermin
            ' Only oStateInfo is ByRef, so results has two elements: the MobTermin at 0 and the
            ' updated state at 1. iTerminId is sent as an Integer and never returned.
            Dim results() As Object = Me.Invoke("GetTermin", New Object() {AuthCred, oStateInfo, iTerminId})
            oStateInfo = CType(results(1),MobStateInfo)
            ' If results(0) is Nothing, the caller receives Nothing rather than an exception, so
            ' callers should test for it before use.
            Return CType(results(0),MobTermin)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTerminAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iTerminId As Integer)
            ' Shorthand with Nothing as userState.
            Me.GetTerminAsync(AuthCred, oStateInfo, iTerminId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTerminAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iTerminId As Integer, ByVal userState As Object)
            ' Lazily binds OnGetTerminOperationCompleted once per client instance.
            If (Me.GetTerminOperationCompleted Is Nothing) Then
                Me.GetTerminOperationCompleted = AddressOf Me.OnGetTerminOperationCompleted
            End If
            ' Sends the same three values as GetTermin. The returned MobTermin is available only
            ' through GetTerminCompleted.
            Me.InvokeAsync("GetTermin", New Object() {AuthCred, oStateInfo, iTerminId}, Me.GetTerminOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTerminOperationCompleted(ByVal arg As Object)
            ' Without a GetTerminCompleted subscriber the completion, including any error, is not
            ' surfaced.
            If (Not (Me.GetTerminCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards all four completion values unchanged.
                RaiseEvent GetTerminCompleted(Me, New GetTerminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBstLagerBeleg", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBstLagerBeleg(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal sKategorie As String, ByVal sBelegNr As String, ByVal sParam1 As String, ByVal sParam2 As String, ByRef oMobBstLagerBelege() As MobBstLagerBeleg, ByRef oMobBstLagerBelegBuchungen() As MobBstLagerBelegBuchung) As Boolean
            ' Sends nine values. The five strings from sProjNr to sParam2 are request-only, while
            ' the two arrays are ByRef, so results holds four elements: Boolean at 0, state at 1,
            ' Belege at 2 and Buchungen at 3.
            Dim results() As Object = Me.Invoke("GetBstLagerBeleg", New Object() {AuthCred, oStateInfo, sProjNr, sKategorie, sBelegNr, sParam1, sParam2, oMobBstLagerBelege, oMobBstLagerBelegBuchungen})
            oStateInfo = CType(results(1),MobStateInfo)
            oMobBstLagerBelege = CType(results(2),MobBstLagerBeleg())
            ' Belege and Buchungen come back as two separate flat arrays. Nothing in this function
            ' links a Buchung to its Beleg, so any pairing is left to the caller.
            oMobBstLagerBelegBuchungen = CType(results(3),MobBstLagerBelegBuchung())
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBstLagerBelegAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal sKategorie As String, ByVal sBelegNr As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobBstLagerBelege() As MobBstLagerBeleg, ByVal oMobBstLagerBelegBuchungen() As MobBstLagerBelegBuchung)
            ' Shorthand with Nothing as userState.
            Me.GetBstLagerBelegAsync(AuthCred, oStateInfo, sProjNr, sKategorie, sBelegNr, sParam1, sParam2, oMobBstLagerBelege, oMobBstLagerBelegBuchungen, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBstLagerBelegAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal sKategorie As String, ByVal sBelegNr As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobBstLagerBelege() As MobBstLagerBeleg, ByVal oMobBstLagerBelegBuchungen() As MobBstLagerBelegBuchung, ByVal userState As Object)
            ' Separate field per operation, so BstLagerBeleg completions cannot be confused with
            ' the other calls.
            If (Me.GetBstLagerBelegOperationCompleted Is Nothing) Then
                Me.GetBstLagerBelegOperationCompleted = AddressOf Me.OnGetBstLagerBelegOperationCompleted
            End If
            ' Both arrays travel as request content here, and their returned counterparts appear
            ' only in the event's results.
            Me.InvokeAsync("GetBstLagerBeleg", New Object() {AuthCred, oStateInfo, sProjNr, sKategorie, sBelegNr, sParam1, sParam2, oMobBstLagerBelege, oMobBstLagerBelegBuchungen}, Me.GetBstLagerBelegOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBstLagerBelegOperationCompleted(ByVal arg As Object)
            ' An unsubscribed GetBstLagerBelegCompleted event means this completion is silently
            ' ignored.
            If (Not (Me.GetBstLagerBelegCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the outcome through unchanged.
                RaiseEvent GetBstLagerBelegCompleted(Me, New GetBstLagerBelegCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBstLagerBelegeInclBuchungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBstLagerBelegeInclBuchungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal sKategorie As String, ByVal sBelegNr As String, ByVal sParam1 As String, ByVal sParam2 As String, ByRef oMobBstLagerBelege() As MobBstLagerBeleg) As Boolean
            ' Sends eight values, the same strings as GetBstLagerBeleg but with a single ByRef
            ' array. Results therefore has three elements and carries no separate Buchungen array.
            Dim results() As Object = Me.Invoke("GetBstLagerBelegeInclBuchungen", New Object() {AuthCred, oStateInfo, sProjNr, sKategorie, sBelegNr, sParam1, sParam2, oMobBstLagerBelege})
            oStateInfo = CType(results(1),MobStateInfo)
            ' oMobBstLagerBelege is overwritten with the array at slot 2, replacing whatever the
            ' caller passed in.
            oMobBstLagerBelege = CType(results(2),MobBstLagerBeleg())
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBstLagerBelegeInclBuchungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal sKategorie As String, ByVal sBelegNr As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobBstLagerBelege() As MobBstLagerBeleg)
            ' Shorthand with Nothing as userState.
            Me.GetBstLagerBelegeInclBuchungenAsync(AuthCred, oStateInfo, sProjNr, sKategorie, sBelegNr, sParam1, sParam2, oMobBstLagerBelege, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBstLagerBelegeInclBuchungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sProjNr As String, ByVal sKategorie As String, ByVal sBelegNr As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal oMobBstLagerBelege() As MobBstLagerBeleg, ByVal userState As Object)
            ' Binds the completion callback on first use only.
            If (Me.GetBstLagerBelegeInclBuchungenOperationCompleted Is Nothing) Then
                Me.GetBstLagerBelegeInclBuchungenOperationCompleted = AddressOf Me.OnGetBstLagerBelegeInclBuchungenOperationCompleted
            End If
            ' The eight request values mirror the blocking variant's order exactly.
            Me.InvokeAsync("GetBstLagerBelegeInclBuchungen", New Object() {AuthCred, oStateInfo, sProjNr, sKategorie, sBelegNr, sParam1, sParam2, oMobBstLagerBelege}, Me.GetBstLagerBelegeInclBuchungenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBstLagerBelegeInclBuchungenOperationCompleted(ByVal arg As Object)
            ' Completions are dropped when no handler is attached to
            ' GetBstLagerBelegeInclBuchungenCompleted.
            If (Not (Me.GetBstLagerBelegeInclBuchungenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Results, Error, Cancelled and UserState unchanged.
                RaiseEvent GetBstLagerBelegeInclBuchungenCompleted(Me, New GetBstLagerBelegeInclBuchungenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/GetBstLagerBelegeInclBuchungenReturnQuitt"& _ 
            "ung", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBstLagerBelegeInclBuchungenReturnQuittung(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal iBstLagerBuchungIDs() As Integer, ByVal sValue As String, ByVal sParam1 As String, ByVal sParam2 As String) As Boolean
            ' The action string on the attribute is joined from two literals with & _ but remains
            ' a single constant. iBstLagerBuchungIDs is a ByVal Integer array that is sent only,
            ' and an empty array is transmitted as given. Results has two elements: the Boolean
            ' and the updated state.
            Dim results() As Object = Me.Invoke("GetBstLagerBelegeInclBuchungenReturnQuittung", New Object() {AuthCred, oStateInfo, iBstLagerBuchungIDs, sValue, sParam1, sParam2})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The Boolean at slot 0 is the only outcome besides oStateInfo. No booking data is
            ' returned by this call.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBstLagerBelegeInclBuchungenReturnQuittungAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iBstLagerBuchungIDs() As Integer, ByVal sValue As String, ByVal sParam1 As String, ByVal sParam2 As String)
            ' Shorthand with Nothing as userState.
            Me.GetBstLagerBelegeInclBuchungenReturnQuittungAsync(AuthCred, oStateInfo, iBstLagerBuchungIDs, sValue, sParam1, sParam2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBstLagerBelegeInclBuchungenReturnQuittungAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal iBstLagerBuchungIDs() As Integer, ByVal sValue As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal userState As Object)
            ' Uses a field dedicated to this operation, so its completions are delivered only to
            ' its own handler.
            If (Me.GetBstLagerBelegeInclBuchungenReturnQuittungOperationCompleted Is Nothing) Then
                Me.GetBstLagerBelegeInclBuchungenReturnQuittungOperationCompleted = AddressOf Me.OnGetBstLagerBelegeInclBuchungenReturnQuittungOperationCompleted
            End If
            ' The ID array is sent as it stands at call time, and nothing in this class copies it
            ' first.
            Me.InvokeAsync("GetBstLagerBelegeInclBuchungenReturnQuittung", New Object() {AuthCred, oStateInfo, iBstLagerBuchungIDs, sValue, sParam1, sParam2}, Me.GetBstLagerBelegeInclBuchungenReturnQuittungOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBstLagerBelegeInclBuchungenReturnQuittungOperationCompleted(ByVal arg As Object)
            ' A missing subscriber means the Boolean outcome and any error are lost.
            If (Not (Me.GetBstLagerBelegeInclBuchungenReturnQuittungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the four completion values straight into the operation-specific argument
                ' object.
                RaiseEvent GetBstLagerBelegeInclBuchungenReturnQuittungCompleted(Me, New GetBstLagerBelegeInclBuchungenReturnQuittungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateBstLagerBuchungWithPosNr", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateBstLagerBuchungWithPosNr(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oBstLagerBuchung As MobBstLagerBelegBuchung, ByVal oPosition As MobPosition, ByVal sUpdateUser As String, ByVal sParam1 As String, ByVal sParam2 As String) As Boolean
            ' oBstLagerBuchung and oPosition are ByVal and only slots 0 and 1 are read back. Any
            ' change the service makes to them is therefore never applied to the caller's objects.
            Dim results() As Object = Me.Invoke("UpdateBstLagerBuchungWithPosNr", New Object() {AuthCred, oStateInfo, oBstLagerBuchung, oPosition, sUpdateUser, sParam1, sParam2})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Only the state and the Boolean outcome return. The caller's Buchung object keeps its
            ' pre-call values.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateBstLagerBuchungWithPosNrAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBstLagerBuchung As MobBstLagerBelegBuchung, ByVal oPosition As MobPosition, ByVal sUpdateUser As String, ByVal sParam1 As String, ByVal sParam2 As String)
            ' Shorthand with Nothing as userState.
            Me.UpdateBstLagerBuchungWithPosNrAsync(AuthCred, oStateInfo, oBstLagerBuchung, oPosition, sUpdateUser, sParam1, sParam2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateBstLagerBuchungWithPosNrAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBstLagerBuchung As MobBstLagerBelegBuchung, ByVal oPosition As MobPosition, ByVal sUpdateUser As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal userState As Object)
            ' Creates the completion delegate once per client instance.
            If (Me.UpdateBstLagerBuchungWithPosNrOperationCompleted Is Nothing) Then
                Me.UpdateBstLagerBuchungWithPosNrOperationCompleted = AddressOf Me.OnUpdateBstLagerBuchungWithPosNrOperationCompleted
            End If
            ' Seven values are sent in parameter order, with sUpdateUser placed between oPosition
            ' and the two parameter strings.
            Me.InvokeAsync("UpdateBstLagerBuchungWithPosNr", New Object() {AuthCred, oStateInfo, oBstLagerBuchung, oPosition, sUpdateUser, sParam1, sParam2}, Me.UpdateBstLagerBuchungWithPosNrOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateBstLagerBuchungWithPosNrOperationCompleted(ByVal arg As Object)
            ' Without an UpdateBstLagerBuchungWithPosNrCompleted subscriber, the result is not
            ' delivered.
            If (Not (Me.UpdateBstLagerBuchungWithPosNrCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome unchanged.
                RaiseEvent UpdateBstLagerBuchungWithPosNrCompleted(Me, New UpdateBstLagerBuchungWithPosNrCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateBstLagerBuchungWithPosNrAndSplit", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateBstLagerBuchungWithPosNrAndSplit(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oBstLagerBuchung As MobBstLagerBelegBuchung, ByVal oPosition As MobPosition, ByVal dMenge As Decimal, ByVal sUpdateUser As String, ByVal sParam1 As String, ByVal sParam2 As String) As Boolean
            ' Sends eight values, with the Decimal dMenge placed between oPosition and
            ' sUpdateUser. Reordering this array without the parameter list would put values under
            ' the wrong element names or fail on a type mismatch.
            Dim results() As Object = Me.Invoke("UpdateBstLagerBuchungWithPosNrAndSplit", New Object() {AuthCred, oStateInfo, oBstLagerBuchung, oPosition, dMenge, sUpdateUser, sParam1, sParam2})
            oStateInfo = CType(results(1),MobStateInfo)
            ' As with UpdateBstLagerBuchungWithPosNr, only the state and the Boolean come back, so
            ' the caller's Buchung is not updated locally.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateBstLagerBuchungWithPosNrAndSplitAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBstLagerBuchung As MobBstLagerBelegBuchung, ByVal oPosition As MobPosition, ByVal dMenge As Decimal, ByVal sUpdateUser As String, ByVal sParam1 As String, ByVal sParam2 As String)
            ' Shorthand with Nothing as userState.
            Me.UpdateBstLagerBuchungWithPosNrAndSplitAsync(AuthCred, oStateInfo, oBstLagerBuchung, oPosition, dMenge, sUpdateUser, sParam1, sParam2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateBstLagerBuchungWithPosNrAndSplitAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oBstLagerBuchung As MobBstLagerBelegBuchung, ByVal oPosition As MobPosition, ByVal dMenge As Decimal, ByVal sUpdateUser As String, ByVal sParam1 As String, ByVal sParam2 As String, ByVal userState As Object)
            ' Binds OnUpdateBstLagerBuchungWithPosNrAndSplitOperationCompleted once, then reuses
            ' it.
            If (Me.UpdateBstLagerBuchungWithPosNrAndSplitOperationCompleted Is Nothing) Then
                Me.UpdateBstLagerBuchungWithPosNrAndSplitOperationCompleted = AddressOf Me.OnUpdateBstLagerBuchungWithPosNrAndSplitOperationCompleted
            End If
            ' dMenge is passed by value in the same position as in the blocking function, so both
            ' paths send identical requests.
            Me.InvokeAsync("UpdateBstLagerBuchungWithPosNrAndSplit", New Object() {AuthCred, oStateInfo, oBstLagerBuchung, oPosition, dMenge, sUpdateUser, sParam1, sParam2}, Me.UpdateBstLagerBuchungWithPosNrAndSplitOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
