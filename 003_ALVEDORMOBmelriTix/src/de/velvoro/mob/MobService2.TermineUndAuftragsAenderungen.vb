' Client-side calls to a set of remote SOAP operations, each offered as a blocking method and as
' an event-based asynchronous pair. Each blocking method puts its arguments into an object array
' in signature order and passes it to the inherited Invoke. It then copies values back from the
' returned array: index 0 is the return value, and the following indexes match the ByRef
' parameters in order. The short asynchronous overload forwards to the long one, which creates a
' per-operation callback delegate on first use and starts InvokeAsync. When a call finishes, the
' matching private handler wraps the raw completion data in typed event args and raises that
' operation's Completed event, but only if a handler is attached.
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
        Private Sub OnCheckTerminVerschiebungenOperationCompleted(ByVal arg As Object)
            ' VB creates a hidden backing field for each event, named after the event plus Event,
            ' and this line reads it. When no handler is attached, the finished call's results and
            ' any error are dropped without notice.
            If (Not (Me.CheckTerminVerschiebungenCompletedEvent) Is Nothing) Then
                ' The argument is the InvokeCompletedEventArgs that InvokeAsync passes to the
                ' stored callback. The cast fails at run time if this method is ever wired to a
                ' different source.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. A handler
                ' must therefore check Error and Cancelled before it reads any result from the
                ' typed args.
                RaiseEvent CheckTerminVerschiebungenCompleted(Me, New CheckTerminVerschiebungenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ConfirmTerminVerschiebungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function ConfirmTerminVerschiebungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal confirmVerschiebungAutoIDs() As Integer, ByVal sEdituser As String) As Boolean
            ' Invoke serializes the array by position against this method's parameters, inside a
            ' request element named after the operation. Changing the array order without changing
            ' the signature would send values under the wrong element names. If the server answers
            ' with a SOAP fault, Invoke throws, the lines below never run, and the caller's
            ' oStateInfo keeps the value it was sent with.
            Dim results() As Object = Me.Invoke("ConfirmTerminVerschiebungen", New Object() {AuthCred, oStateInfo, confirmVerschiebungAutoIDs, sEdituser})
            ' results(1) holds the state object from the response. Assigning it to the ByRef
            ' parameter replaces the caller's variable; it does not change the object that
            ' variable pointed to before.
            oStateInfo = CType(results(1),MobStateInfo)
            ' With Option Strict Off this cast is checked only at run time. If results(0) is
            ' Nothing, CType to Boolean yields False, so a missing return value looks the same as
            ' a server reply of False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConfirmTerminVerschiebungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal confirmVerschiebungAutoIDs() As Integer, ByVal sEdituser As String)
            ' This overload only forwards with Nothing as userState, so every completion started
            ' here arrives in the Completed handler with UserState equal to Nothing.
            Me.ConfirmTerminVerschiebungenAsync(AuthCred, oStateInfo, confirmVerschiebungAutoIDs, sEdituser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConfirmTerminVerschiebungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal confirmVerschiebungAutoIDs() As Integer, ByVal sEdituser As String, ByVal userState As Object)
            ' The callback is built on the first asynchronous call and kept in the field. Later
            ' calls on the same proxy instance reuse it instead of creating a new delegate each
            ' time.
            If (Me.ConfirmTerminVerschiebungenOperationCompleted Is Nothing) Then
                Me.ConfirmTerminVerschiebungenOperationCompleted = AddressOf Me.OnConfirmTerminVerschiebungenOperationCompleted
            End If
            ' InvokeAsync returns at once and delivers the outcome later through the stored
            ' callback. oStateInfo is ByVal in this form, so any state the server returns reaches
            ' the caller only through the Completed event args, never through the caller's
            ' variable.
            Me.InvokeAsync("ConfirmTerminVerschiebungen", New Object() {AuthCred, oStateInfo, confirmVerschiebungAutoIDs, sEdituser}, Me.ConfirmTerminVerschiebungenOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnConfirmTerminVerschiebungenOperationCompleted(ByVal arg As Object)
            ' The check and raise mirror the other completion handlers. Only the event and the
            ' typed args class differ, so a change to one handler usually belongs in all of them.
            If (Not (Me.ConfirmTerminVerschiebungenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the whole Results array. The Boolean at index 0 and the
                ' state at index 1 travel together to the handler.
                RaiseEvent ConfirmTerminVerschiebungenCompleted(Me, New ConfirmTerminVerschiebungenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/CheckAuftragsAenderungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function CheckAuftragsAenderungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal checkMontJournIDs() As Integer) As MobTerminVerschiebungCheckLog
            ' The array holds three entries, so the server sees AuthCred, oStateInfo and
            ' checkMontJournIDs in that order. The client does no check on the IDs before sending
            ' them.
            Dim results() As Object = Me.Invoke("CheckAuftragsAenderungen", New Object() {AuthCred, oStateInfo, checkMontJournIDs})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The return type is the same as the confirmCheckLogs parameter of
            ' ConfirmAuftragsAenderungen, so a log returned here can be passed there unchanged. If
            ' results(0) is Nothing, CType to a reference type yields Nothing instead of throwing,
            ' so callers should test the result before using it.
            Return CType(results(0),MobTerminVerschiebungCheckLog)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckAuftragsAenderungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal checkMontJournIDs() As Integer)
            ' Forwards with Nothing as userState, like the other short overloads in this class.
            Me.CheckAuftragsAenderungenAsync(AuthCred, oStateInfo, checkMontJournIDs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckAuftragsAenderungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal checkMontJournIDs() As Integer, ByVal userState As Object)
            ' The per-operation field is filled only once. If it were overwritten with another
            ' delegate, completions from this operation would stop reaching
            ' OnCheckAuftragsAenderungenOperationCompleted.
            If (Me.CheckAuftragsAenderungenOperationCompleted Is Nothing) Then
                Me.CheckAuftragsAenderungenOperationCompleted = AddressOf Me.OnCheckAuftragsAenderungenOperationCompleted
            End If
            ' Unlike the blocking CheckAuftragsAenderungen, nothing is returned here. The check
            ' log arrives later inside the Results array of the completion arguments.
            Me.InvokeAsync("CheckAuftragsAenderungen", New Object() {AuthCred, oStateInfo, checkMontJournIDs}, Me.CheckAuftragsAenderungenOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnCheckAuftragsAenderungenOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to CheckAuftragsAenderungenCompleted, an asynchronous check
            ' runs on the server but its log is never seen on the client.
            If (Not (Me.CheckAuftragsAenderungenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) inside the typed args is the check log, the same value the blocking
                ' method would return.
                RaiseEvent CheckAuftragsAenderungenCompleted(Me, New CheckAuftragsAenderungenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ConfirmAuftragsAenderungen", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function ConfirmAuftragsAenderungen(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal confirmCheckLogs As MobTerminVerschiebungCheckLog, ByVal sEdituser As String) As Boolean
            ' confirmCheckLogs is a single log object, not an array, and is sent as it stands
            ' after AuthCred and oStateInfo.
            Dim results() As Object = Me.Invoke("ConfirmAuftragsAenderungen", New Object() {AuthCred, oStateInfo, confirmCheckLogs, sEdituser})
            oStateInfo = CType(results(1),MobStateInfo)
            ' As in the other Boolean operations, a Nothing at index 0 becomes False, so a missing
            ' confirmation reads as a failed one.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConfirmAuftragsAenderungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal confirmCheckLogs As MobTerminVerschiebungCheckLog, ByVal sEdituser As String)
            ' Forwards with Nothing as userState.
            Me.ConfirmAuftragsAenderungenAsync(AuthCred, oStateInfo, confirmCheckLogs, sEdituser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConfirmAuftragsAenderungenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal confirmCheckLogs As MobTerminVerschiebungCheckLog, ByVal sEdituser As String, ByVal userState As Object)
            ' Same lazy wiring as the other operations: the delegate is created once and then kept
            ' for the proxy's lifetime.
            If (Me.ConfirmAuftragsAenderungenOperationCompleted Is Nothing) Then
                Me.ConfirmAuftragsAenderungenOperationCompleted = AddressOf Me.OnConfirmAuftragsAenderungenOperationCompleted
            End If
            ' The argument order must match the blocking form, because both forms serialize by
            ' position against the same signature.
            Me.InvokeAsync("ConfirmAuftragsAenderungen", New Object() {AuthCred, oStateInfo, confirmCheckLogs, sEdituser}, Me.ConfirmAuftragsAenderungenOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnConfirmAuftragsAenderungenOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when no handler is attached, so a failed asynchronous
            ' confirmation goes unnoticed.
            If (Not (Me.ConfirmAuftragsAenderungenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConfirmAuftragsAenderungenCompleted(Me, New ConfirmAuftragsAenderungenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateTermine", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function UpdateTermine(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal aUpdateTermine() As MobTermin) As Boolean
            ' aUpdateTermine is sent as one array parameter. The client checks neither its length
            ' nor its contents, so an empty or partly filled array reaches the server as given.
            Dim results() As Object = Me.Invoke("UpdateTermine", New Object() {AuthCred, oStateInfo, aUpdateTermine})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Only the Boolean and the state come back here. The MobTermin objects in the array
            ' are not replaced by server copies, unlike in InsertTermin.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateTermineAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal aUpdateTermine() As MobTermin)
            ' Forwards with Nothing as userState.
            Me.UpdateTermineAsync(AuthCred, oStateInfo, aUpdateTermine, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateTermineAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal aUpdateTermine() As MobTermin, ByVal userState As Object)
            If (Me.UpdateTermineOperationCompleted Is Nothing) Then
                Me.UpdateTermineOperationCompleted = AddressOf Me.OnUpdateTermineOperationCompleted
            End If
            ' The appointments are queued for serialization here. If the caller changes the array
            ' before the request is written, the server may receive the changed values.
            Me.InvokeAsync("UpdateTermine", New Object() {AuthCred, oStateInfo, aUpdateTermine}, Me.UpdateTermineOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnUpdateTermineOperationCompleted(ByVal arg As Object)
            ' Completion of UpdateTermine is reported only to subscribers of
            ' UpdateTermineCompleted.
            If (Not (Me.UpdateTermineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateTermineCompleted(Me, New UpdateTermineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/InsertTermin", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function InsertTermin(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oInsertTermin As MobTermin, ByVal iPersonalNr As Integer) As Boolean
            ' For this call the response array has three entries: results(0) is the Boolean,
            ' results(1) is the state, and results(2) is the appointment, following the two ByRef
            ' parameters in signature order.
            Dim results() As Object = Me.Invoke("InsertTermin", New Object() {AuthCred, oStateInfo, oInsertTermin, iPersonalNr})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The caller's variable now points to the appointment built from the response. Other
            ' references to the object that was originally passed in are not updated by this line.
            oInsertTermin = CType(results(2),MobTermin)
            ' The appointment is written back before the Boolean is returned. The caller's
            ' variable is therefore replaced even when the server reports False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertTerminAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oInsertTermin As MobTermin, ByVal iPersonalNr As Integer)
            ' Forwards with Nothing as userState.
            Me.InsertTerminAsync(AuthCred, oStateInfo, oInsertTermin, iPersonalNr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertTerminAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oInsertTermin As MobTermin, ByVal iPersonalNr As Integer, ByVal userState As Object)
            ' The async form takes oInsertTermin ByVal. Any appointment the server returns is
            ' found only at index 2 of the Results array in the completion args.
            If (Me.InsertTerminOperationCompleted Is Nothing) Then
                Me.InsertTerminOperationCompleted = AddressOf Me.OnInsertTerminOperationCompleted
            End If
            ' iPersonalNr is sent as the fourth element, after the appointment, in the same order
            ' as the blocking call.
            Me.InvokeAsync("InsertTermin", New Object() {AuthCred, oStateInfo, oInsertTermin, iPersonalNr}, Me.InsertTerminOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnInsertTerminOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the server-side insert still happens, but the returned
            ' appointment at index 2 is lost on the client.
            If (Not (Me.InsertTerminCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The full Results array is passed on, so the Boolean, the state and the returned
                ' appointment all reach the handler through the typed args.
                RaiseEvent InsertTerminCompleted(Me, New InsertTerminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateAuftragMOBStatus", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function UpdateAuftragMOBStatus(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal sMontJournIDPipeMOBStatusPipeIntBem() As String, ByVal sUserId As String) As Boolean
            ' Each string in the array is sent exactly as given. The client neither splits nor
            ' validates the contents, so building each string in the form the server expects is
            ' left to the caller.
            Dim results() As Object = Me.Invoke("UpdateAuftragMOBStatus", New Object() {AuthCred, oStateInfo, sMontJournIDPipeMOBStatusPipeIntBem, sUserId})
            oStateInfo = CType(results(1),MobStateInfo)
            ' A Nothing at index 0 becomes False through CType, the same as an explicit negative
            ' reply.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateAuftragMOBStatusAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sMontJournIDPipeMOBStatusPipeIntBem() As String, ByVal sUserId As String)
            ' Forwards with Nothing as userState.
            Me.UpdateAuftragMOBStatusAsync(AuthCred, oStateInfo, sMontJournIDPipeMOBStatusPipeIntBem, sUserId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateAuftragMOBStatusAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal sMontJournIDPipeMOBStatusPipeIntBem() As String, ByVal sUserId As String, ByVal userState As Object)
            If (Me.UpdateAuftragMOBStatusOperationCompleted Is Nothing) Then
                Me.UpdateAuftragMOBStatusOperationCompleted = AddressOf Me.OnUpdateAuftragMOBStatusOperationCompleted
            End If
            ' sUserId is sent as the last element, after the string array, matching the blocking
            ' form.
            Me.InvokeAsync("UpdateAuftragMOBStatus", New Object() {AuthCred, oStateInfo, sMontJournIDPipeMOBStatusPipeIntBem, sUserId}, Me.UpdateAuftragMOBStatusOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnUpdateAuftragMOBStatusOperationCompleted(ByVal arg As Object)
            ' Completion of UpdateAuftragMOBStatus is raised only when a handler is attached.
            If (Not (Me.UpdateAuftragMOBStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAuftragMOBStatusCompleted(Me, New UpdateAuftragMOBStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateAuftragMOBKopfdaten", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function UpdateAuftragMOBKopfdaten(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String) As Boolean
            ' UpdateAuftragMOBKopfdaten, its V2 form and its Bemerkung form share parameters and
            ' result handling. They differ only in the operation name given to Invoke and in the
            ' SOAP action, so choosing one over another sends the same payload to a different
            ' server operation.
            Dim results() As Object = Me.Invoke("UpdateAuftragMOBKopfdaten", New Object() {AuthCred, oStateInfo, oMOBAuftrag, sEditUser})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Only the Boolean and the state are read back. Changes the server makes to the order
            ' are not copied into oMOBAuftrag.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateAuftragMOBKopfdatenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String)
            ' Forwards with Nothing as userState.
            Me.UpdateAuftragMOBKopfdatenAsync(AuthCred, oStateInfo, oMOBAuftrag, sEditUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateAuftragMOBKopfdatenAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String, ByVal userState As Object)
            If (Me.UpdateAuftragMOBKopfdatenOperationCompleted Is Nothing) Then
                Me.UpdateAuftragMOBKopfdatenOperationCompleted = AddressOf Me.OnUpdateAuftragMOBKopfdatenOperationCompleted
            End If
            ' The string passed to InvokeAsync must match the operation name of the blocking
            ' method. Otherwise the async call would serialize against a different operation.
            Me.InvokeAsync("UpdateAuftragMOBKopfdaten", New Object() {AuthCred, oStateInfo, oMOBAuftrag, sEditUser}, Me.UpdateAuftragMOBKopfdatenOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnUpdateAuftragMOBKopfdatenOperationCompleted(ByVal arg As Object)
            ' No handler means the result of the header update is discarded.
            If (Not (Me.UpdateAuftragMOBKopfdatenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAuftragMOBKopfdatenCompleted(Me, New UpdateAuftragMOBKopfdatenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateAuftragMOBKopfdatenV2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function UpdateAuftragMOBKopfdatenV2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String) As Boolean
            ' The operation name string carries the V2 suffix. It is the only thing that separates
            ' this request from UpdateAuftragMOBKopfdaten on the client side.
            Dim results() As Object = Me.Invoke("UpdateAuftragMOBKopfdatenV2", New Object() {AuthCred, oStateInfo, oMOBAuftrag, sEditUser})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Result handling is the same as in the other Boolean operations: the state comes from
            ' index 1, and a Nothing at index 0 gives False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateAuftragMOBKopfdatenV2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String)
            ' Forwards with Nothing as userState.
            Me.UpdateAuftragMOBKopfdatenV2Async(AuthCred, oStateInfo, oMOBAuftrag, sEditUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateAuftragMOBKopfdatenV2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String, ByVal userState As Object)
            If (Me.UpdateAuftragMOBKopfdatenV2OperationCompleted Is Nothing) Then
                Me.UpdateAuftragMOBKopfdatenV2OperationCompleted = AddressOf Me.OnUpdateAuftragMOBKopfdatenV2OperationCompleted
            End If
            ' The V2 operation keeps its own callback field, so its completions never arrive
            ' through the handler of the plain Kopfdaten operation.
            Me.InvokeAsync("UpdateAuftragMOBKopfdatenV2", New Object() {AuthCred, oStateInfo, oMOBAuftrag, sEditUser}, Me.UpdateAuftragMOBKopfdatenV2OperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnUpdateAuftragMOBKopfdatenV2OperationCompleted(ByVal arg As Object)
            ' The V2 completion event is raised only when someone subscribed to
            ' UpdateAuftragMOBKopfdatenV2Completed.
            If (Not (Me.UpdateAuftragMOBKopfdatenV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAuftragMOBKopfdatenV2Completed(Me, New UpdateAuftragMOBKopfdatenV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/UpdateAuftragMOBKopfdatenBemerkung", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function UpdateAuftragMOBKopfdatenBemerkung(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String) As Boolean
            ' The whole MobAuftrag object is sent, as in the other Kopfdaten variants. Which of
            ' its fields the server uses is decided on the server side alone.
            Dim results() As Object = Me.Invoke("UpdateAuftragMOBKopfdatenBemerkung", New Object() {AuthCred, oStateInfo, oMOBAuftrag, sEditUser})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Same result handling as the other Boolean operations: the state from index 1, and
            ' False when index 0 is Nothing.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateAuftragMOBKopfdatenBemerkungAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String)
            ' Forwards with Nothing as userState.
            Me.UpdateAuftragMOBKopfdatenBemerkungAsync(AuthCred, oStateInfo, oMOBAuftrag, sEditUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateAuftragMOBKopfdatenBemerkungAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oMOBAuftrag As MobAuftrag, ByVal sEditUser As String, ByVal userState As Object)
            If (Me.UpdateAuftragMOBKopfdatenBemerkungOperationCompleted Is Nothing) Then
                Me.UpdateAuftragMOBKopfdatenBemerkungOperationCompleted = AddressOf Me.OnUpdateAuftragMOBKopfdatenBemerkungOperationCompleted
            End If
            ' The operation name string selects the Bemerkung variant. Its arguments are identical
            ' to the other two header updates.
            Me.InvokeAsync("UpdateAuftragMOBKopfdatenBemerkung", New Object() {AuthCred, oStateInfo, oMOBAuftrag, sEditUser}, Me.UpdateAuftragMOBKopfdatenBemerkungOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnUpdateAuftragMOBKopfdatenBemerkungOperationCompleted(ByVal arg As Object)
            ' The Bemerkung completion has its own event, so handlers on the other Kopfdaten
            ' events do not see it.
            If (Not (Me.UpdateAuftragMOBKopfdatenBemerkungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAuftragMOBKopfdatenBemerkungCompleted(Me, New UpdateAuftragMOBKopfdatenBemerkungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/InsertAuftragAndTermin", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function InsertAuftragAndTermin(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByRef oInsertAuftrag As MobAuftragContainer, ByRef oInsertTermin As MobTermin, ByVal iPersonalNr As Integer) As Boolean
            ' The order and the appointment travel together in one request, so the server receives
            ' both in a single call rather than through two separate inserts.
            Dim results() As Object = Me.Invoke("InsertAuftragAndTermin", New Object() {AuthCred, oStateInfo, oInsertAuftrag, oInsertTermin, iPersonalNr})
            oStateInfo = CType(results(1),MobStateInfo)
            ' The response array has four entries: index 0 is the Boolean, 1 the state, 2 the
            ' order container and 3 the appointment. This follows the three ByRef parameters in
            ' signature order.
            oInsertAuftrag = CType(results(2),MobAuftragContainer)
            ' Both inserted objects are replaced from the response before the Boolean is returned,
            ' even when that Boolean is False.
            oInsertTermin = CType(results(3),MobTermin)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertAuftragAndTerminAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oInsertAuftrag As MobAuftragContainer, ByVal oInsertTermin As MobTermin, ByVal iPersonalNr As Integer)
            ' Forwards with Nothing as userState.
            Me.InsertAuftragAndTerminAsync(AuthCred, oStateInfo, oInsertAuftrag, oInsertTermin, iPersonalNr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertAuftragAndTerminAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal oInsertAuftrag As MobAuftragContainer, ByVal oInsertTermin As MobTermin, ByVal iPersonalNr As Integer, ByVal userState As Object)
            If (Me.InsertAuftragAndTerminOperationCompleted Is Nothing) Then
                Me.InsertAuftragAndTerminOperationCompleted = AddressOf Me.OnInsertAuftragAndTerminOperationCompleted
            End If
            ' Both objects are passed ByVal here, so what the server returns for them is reachable
            ' only at indexes 2 and 3 of the completion Results.
            Me.InvokeAsync("InsertAuftragAndTermin", New Object() {AuthCred, oStateInfo, oInsertAuftrag, oInsertTermin, iPersonalNr}, Me.InsertAuftragAndTerminOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnInsertAuftragAndTerminOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the returned order container and appointment are discarded along
            ' with the Boolean.
            If (Not (Me.InsertAuftragAndTerminCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive all four result entries, so handlers can read the
                ' returned container and appointment as well as the success flag.
                RaiseEvent InsertAuftragAndTerminCompleted(Me, New InsertAuftragAndTerminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ReturnBedarfsMeldung", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function ReturnBedarfsMeldung(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retBedarfsMeldung As MobBedarfsMeldungContainer, ByVal sIxvilinUser As String) As MobBedarfsMeldungTransferLog
            ' sIxvilinUser is sent as the element named sIxvilinUser. The result is a transfer log
            ' rather than a Boolean, so results(0) is cast to MobBedarfsMeldungTransferLog.
            Dim results() As Object = Me.Invoke("ReturnBedarfsMeldung", New Object() {AuthCred, oStateInfo, retBedarfsMeldung, sIxvilinUser})
            ' A fault thrown by Invoke skips this assignment, so oStateInfo keeps its outgoing
            ' value when the call fails.
            oStateInfo = CType(results(1),MobStateInfo)
            ' If results(0) is Nothing, the caller gets Nothing instead of a transfer log, because
            ' CType to a reference type does not throw on Nothing.
            Return CType(results(0),MobBedarfsMeldungTransferLog)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReturnBedarfsMeldungAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retBedarfsMeldung As MobBedarfsMeldungContainer, ByVal sIxvilinUser As String)
            ' Forwards with Nothing as userState.
            Me.ReturnBedarfsMeldungAsync(AuthCred, oStateInfo, retBedarfsMeldung, sIxvilinUser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReturnBedarfsMeldungAsync(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retBedarfsMeldung As MobBedarfsMeldungContainer, ByVal sIxvilinUser As String, ByVal userState As Object)
            If (Me.ReturnBedarfsMeldungOperationCompleted Is Nothing) Then
                Me.ReturnBedarfsMeldungOperationCompleted = AddressOf Me.OnReturnBedarfsMeldungOperationCompleted
            End If
            ' The container and the user string are sent in the same positions as in the blocking
            ' form, after AuthCred and oStateInfo.
            Me.InvokeAsync("ReturnBedarfsMeldung", New Object() {AuthCred, oStateInfo, retBedarfsMeldung, sIxvilinUser}, Me.ReturnBedarfsMeldungOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnReturnBedarfsMeldungOperationCompleted(ByVal arg As Object)
            ' The transfer log of an asynchronous return reaches the client only when a handler is
            ' attached to ReturnBedarfsMeldungCompleted.
            If (Not (Me.ReturnBedarfsMeldungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) inside the typed args holds the transfer log, the same value the
                ' blocking method returns.
                RaiseEvent ReturnBedarfsMeldungCompleted(Me, New ReturnBedarfsMeldungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.velvoro.de/MobService2/ReturnBedarfsMeldung2", RequestNamespace:="http://www.velvoro.de/MobService2", ResponseNamespace:="http://www.velvoro.de/MobService2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function ReturnBedarfsMeldung2(ByVal AuthCred As MobCredentials, ByRef oStateInfo As MobStateInfo, ByVal retBedarfsMeldung As MobBedarfsMeldungContainer, ByVal sIxvilinUser As String) As MobBedarfsMeldungTransferLog
            ' Apart from the operation name and the SOAP action, this call sends exactly what
            ' ReturnBedarfsMeldung sends and reads back the same result types.
            Dim results() As Object = Me.Invoke("ReturnBedarfsMeldung2", New Object() {AuthCred, oStateInfo, retBedarfsMeldung, sIxvilinUser})
            oStateInfo = CType(results(1),MobStateInfo)
            ' Index 0 is cast to the transfer log type, so a response carrying anything else fails
            ' at run time under Option Strict Off.
            Return CType(results(0),MobBedarfsMeldungTransferLog)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReturnBedarfsMeldung2Async(ByVal AuthCred As MobCredentials, ByVal oStateInfo As MobStateInfo, ByVal retBedarfsMeldung As MobBedarfsMeldungContainer, ByVal sIxvilinUser As String)
            ' Forwards to the userState overload with Nothing, so completions of calls started
            ' here carry Nothing as UserState.
            Me.ReturnBedarfsMeldung2Async(AuthCred, oStateInfo, retBedarfsMeldung, sIxvilinUser, Nothing)
        End Sub
        
    End Class
    
End Namespace
