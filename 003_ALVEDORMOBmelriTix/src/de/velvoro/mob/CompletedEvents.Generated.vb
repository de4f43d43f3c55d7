' Written by a script for the Completed events of the mob proxy that had no handler type or
' event-args class: the standard wsdl.exe shape (Result at index 0, ByRef parameters after it).

Namespace de.velvoro.mob

    ''' <summary>
    ''' Any method whose parameters are exactly (Object, UpdateTermineCompletedEventArgs) can be
    ''' attached through this delegate. The sender is whatever raised the completion and e carries
    ''' the outcome, so a handler should test e.Error and e.Cancelled before reading any result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateTermineCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateTermineCompletedEventArgs)

    ''' <summary>
    ''' Handlers for InsertTermin completion bind here. The parameter types must match, so a method
    ''' written for another operation's args type will not convert to this delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub InsertTerminCompletedEventHandler(ByVal sender As Object, ByVal e As InsertTerminCompletedEventArgs)

    ''' <summary>
    ''' Signature for UpdateAuftragMOBStatus completion handlers. The sender is typed Object, so a
    ''' handler that needs the raising instance must cast it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateAuftragMOBStatusCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateAuftragMOBStatusCompletedEventArgs)

    ''' <summary>
    ''' Handlers for UpdateAuftragMOBKopfdaten completion. This delegate and the V2 delegate below
    ''' take different args types, so one handler method cannot be attached to both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateAuftragMOBKopfdatenCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateAuftragMOBKopfdatenCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for UpdateAuftragMOBKopfdatenV2 completion, with an args type of its own that
    ''' differs from the unsuffixed operation's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateAuftragMOBKopfdatenV2CompletedEventHandler(ByVal sender As Object, ByVal e As UpdateAuftragMOBKopfdatenV2CompletedEventArgs)

    ''' <summary>
    ''' Handler shape for UpdateAuftragMOBKopfdatenBemerkung completion: the sender first, then the
    ''' matching args instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateAuftragMOBKopfdatenBemerkungCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateAuftragMOBKopfdatenBemerkungCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for InsertAuftragAndTermin completion. When several handlers are combined on
    ''' one event, invoking the combined delegate passes the same e to each of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub InsertAuftragAndTerminCompletedEventHandler(ByVal sender As Object, ByVal e As InsertAuftragAndTerminCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for ReturnBedarfsMeldung completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ReturnBedarfsMeldungCompletedEventHandler(ByVal sender As Object, ByVal e As ReturnBedarfsMeldungCompletedEventArgs)

    ''' <summary>
    ''' The args type differs from ReturnBedarfsMeldungCompletedEventArgs, so handlers for
    ''' ReturnBedarfsMeldung and ReturnBedarfsMeldung2 are not interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ReturnBedarfsMeldung2CompletedEventHandler(ByVal sender As Object, ByVal e As ReturnBedarfsMeldung2CompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetBedarfsmeldungenCheck completion. Its args type is distinct from the
    ''' Check2 args class declared further down.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBedarfsmeldungenCheckCompletedEventHandler(ByVal sender As Object, ByVal e As GetBedarfsmeldungenCheckCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetBedarfsmeldungenCheck2 completion. The e it receives is the args class
    ''' that follows, exposing Result and oStateInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBedarfsmeldungenCheck2CompletedEventHandler(ByVal sender As Object, ByVal e As GetBedarfsmeldungenCheck2CompletedEventArgs)

    ''' <summary>
    ''' Holds the outcome of one GetBedarfsmeldungenCheck2 call. The base AsyncCompletedEventArgs
    ''' keeps the error, the cancelled flag and the caller's token, and the results array keeps the
    ''' return values by position. DebuggerStepThrough makes the debugger step over these getters.
    ''' DesignerCategory("code") keeps Visual Studio from opening the class in a designer view.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBedarfsmeldungenCheck2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Positional return values: slot 0 holds the MobBedarfsMeldungenContainer and slot 1 the
        ''' MobStateInfo. An element of any other type makes the matching getter throw
        ''' InvalidCastException. A shorter array makes it throw IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly builds the args. MyBase.New stores exception,
        ''' cancelled and userState, which come back out as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Only the array reference is stored, not a copy. If the creator changes an element
            ' afterwards, the getters return the changed value.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobBedarfsMeldungenContainer
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' Error is set, and an InvalidOperationException when Cancelled is true. It runs
                ' before the array is indexed, so a failed or cancelled call reports its own cause
                ' instead of touching results.
                Me.RaiseExceptionIfNecessary
                ' CType passes Nothing through for a reference type, so Result can be Nothing even
                ' when no error was raised. Example: results = {container, info} gives container
                ' here.
                Return CType(Me.results(0),MobBedarfsMeldungenContainer)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                ' The same guard applies here, so after a failure or cancellation the state info
                ' cannot be read either. A handler must check e.Error and e.Cancelled first if it
                ' wants the state info regardless.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetBedarfsmeldungenFuerVorgang completion, receiving the args class
    ''' declared just below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBedarfsmeldungenFuerVorgangCompletedEventHandler(ByVal sender As Object, ByVal e As GetBedarfsmeldungenFuerVorgangCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetBedarfsmeldungenFuerVorgang call, with the same layout as the Check2 args: a
    ''' MobBedarfsMeldungenContainer in slot 0 and a MobStateInfo in slot 1. Both are readable only
    ''' when the call neither failed nor was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBedarfsmeldungenFuerVorgangCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobBedarfsMeldungenContainer
            Get
                ' The check runs on every read, not once. A handler that reads Result twice after
                ' a failure gets the exception twice.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MobBedarfsMeldungenContainer)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                ' Example: results = {container, Nothing} on a successful call gives Nothing here
                ' without an exception, because CType passes Nothing through.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetBedarfsmeldungenFuerVorgang2 completion. It is not interchangeable with
    ''' the unsuffixed delegate above, because the args types differ.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBedarfsmeldungenFuerVorgang2CompletedEventHandler(ByVal sender As Object, ByVal e As GetBedarfsmeldungenFuerVorgang2CompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetBedarfsmeldungenFuerVorgang2 call. The container sits at index 0 and the
    ''' state info at index 1, as in the two preceding args classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBedarfsmeldungenFuerVorgang2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobBedarfsMeldungenContainer
            Get
                ' Error is checked before Cancelled, so when both are set the caller sees a
                ' TargetInvocationException whose InnerException is Error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MobBedarfsMeldungenContainer)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetLagerbestandinformationen completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetLagerbestandinformationenCompletedEventHandler(ByVal sender As Object, ByVal e As GetLagerbestandinformationenCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetLagerbestandinformationen call. Slot 0 holds an array of
    ''' MOBLagerbestandsinfo rather than a single object, and slot 1 the MobStateInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLagerbestandinformationenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MOBLagerbestandsinfo()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the stored array instance itself, not a copy, so every reader shares it
                ' and editing its elements changes what later reads see. It may also be Nothing or
                ' empty, and callers must handle both before iterating.
                Return CType(Me.results(0),MOBLagerbestandsinfo())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetLagerinventurinfos completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetLagerinventurinfosCompletedEventHandler(ByVal sender As Object, ByVal e As GetLagerinventurinfosCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetLagerinventurinfos call. Slot 0 is an array of
    ''' MOBLagerInventurInfoQualifiziert and slot 1 the state info, both guarded by the same error
    ''' and cancellation check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLagerinventurinfosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MOBLagerInventurInfoQualifiziert()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast checks the runtime array type. An element stored as a plain Object()
                ' array throws InvalidCastException, even if every item inside it has the right
                ' type.
                Return CType(Me.results(0),MOBLagerInventurInfoQualifiziert())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetLagerartikelByTextsuche completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetLagerartikelByTextsucheCompletedEventHandler(ByVal sender As Object, ByVal e As GetLagerartikelByTextsucheCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetLagerartikelByTextsuche call. Slot 0 carries an array of
    ''' cls_LagerArtikelQualifikation and slot 1 the state info.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLagerartikelByTextsucheCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cls_LagerArtikelQualifikation()
            Get
                Me.RaiseExceptionIfNecessary
                ' A search with no hits can arrive as Nothing or as a zero-length array depending
                ' on what was stored. Test both before indexing.
                Return CType(Me.results(0),cls_LagerArtikelQualifikation())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetLagerOrte completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetLagerOrteCompletedEventHandler(ByVal sender As Object, ByVal e As GetLagerOrteCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetLagerOrte call. A cls_Lagerorte array sits at index 0 and the MobStateInfo
    ''' at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLagerOrteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cls_Lagerorte()
            Get
                ' Reading Result or oStateInfo raises the same exception after a failure, so
                ' neither can be used to tell a cancelled call from a failed one. Use e.Cancelled
                ' and e.Error instead.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),cls_Lagerorte())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for ReturnBuchungsautomatXML completion. Its args class below carries three
    ''' values instead of two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ReturnBuchungsautomatXMLCompletedEventHandler(ByVal sender As Object, ByVal e As ReturnBuchungsautomatXMLCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a ReturnBuchungsautomatXML call. The results array has three positions: the
    ''' Boolean return value at 0, the state info at 1, and a cls_BuchungsAutomatXML at 2. Each
    ''' position is readable only after a successful, uncancelled call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReturnBuchungsautomatXMLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType of an element holding Nothing to Boolean gives False rather than an
                ' exception. A missing value therefore reads the same as a genuine False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 comes right after the return value, so the state info is the first value
                ' after Result.
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property

        Public ReadOnly Property retBAXML() As cls_BuchungsAutomatXML
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads slot 2, so the array needs at least three elements or this getter throws
                ' IndexOutOfRangeException. Example: results = {True, info, xml} gives Result
                ' True, oStateInfo info and retBAXML xml.
                Return CType(Me.results(2),cls_BuchungsAutomatXML)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetGumvGruppen completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetGumvGruppenCompletedEventHandler(ByVal sender As Object, ByVal e As GetGumvGruppenCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetGumvGruppen call: an array of cls_GumvGeraetegruppen at index 0 and the
    ''' state info at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGumvGruppenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cls_GumvGeraetegruppen()
            Get
                Me.RaiseExceptionIfNecessary
                ' The same array instance comes back on every read, so sorting or editing it in
                ' one handler is visible to other handlers on the same event.
                Return CType(Me.results(0),cls_GumvGeraetegruppen())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetGumvGeräte completion. The umlaut is part of the identifier and must be
    ''' spelled the same wherever the delegate is referenced.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetGumvGeräteCompletedEventHandler(ByVal sender As Object, ByVal e As GetGumvGeräteCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetGumvGeräte call: an array of cls_GumvStammdaten in slot 0 and the state info
    ''' in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGumvGeräteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cls_GumvStammdaten()
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through CType unchanged, so a successful call can still yield
                ' Result = Nothing.
                Return CType(Me.results(0),cls_GumvStammdaten())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetGumvGeräteBySuche completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetGumvGeräteBySucheCompletedEventHandler(ByVal sender As Object, ByVal e As GetGumvGeräteBySucheCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetGumvGeräteBySuche call. It has the same element type and slot layout as
    ''' GetGumvGeräte, but it is a separate class, so the two args types cannot be swapped in a
    ''' handler signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGumvGeräteBySucheCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cls_GumvStammdaten()
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty match set may come through as Nothing or as a zero-length
                ' cls_GumvStammdaten array, so check both.
                Return CType(Me.results(0),cls_GumvStammdaten())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetGumvPruefungen completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetGumvPruefungenCompletedEventHandler(ByVal sender As Object, ByVal e As GetGumvPruefungenCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetGumvPruefungen call. Slot 0 again holds a cls_GumvStammdaten array and slot
    ''' 1 the state info.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGumvPruefungenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cls_GumvStammdaten()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),cls_GumvStammdaten())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                ' This getter throws under the same conditions as Result, because both run the
                ' base-class check first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for SetStatus completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub SetStatusCompletedEventHandler(ByVal sender As Object, ByVal e As SetStatusCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a SetStatus call: a Boolean at index 0 and the state info at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' If slot 0 holds a String, CType to Boolean goes through the runtime conversion:
                ' "True" becomes True and an unparsable text throws InvalidCastException. An
                ' element holding Nothing reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetArtikelkataloge completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetArtikelkatalogeCompletedEventHandler(ByVal sender As Object, ByVal e As GetArtikelkatalogeCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetArtikelkataloge call, holding a single MobArtikelKataloge object rather than
    ''' an array, plus the state info.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetArtikelkatalogeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobArtikelKataloge
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results = {kataloge, info} with Error = Nothing and Cancelled = False
                ' gives kataloge. With Cancelled = True the same read throws
                ' InvalidOperationException.
                Return CType(Me.results(0),MobArtikelKataloge)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetLagerstrukturCount completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetLagerstrukturCountCompletedEventHandler(ByVal sender As Object, ByVal e As GetLagerstrukturCountCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetLagerstrukturCount call: a MOBLagerstrukturCount at index 0 and the state
    ''' info at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLagerstrukturCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MOBLagerstrukturCount
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast only checks the runtime type. A MOBLagerstruktur placed in this slot by
                ' mistake would throw InvalidCastException here.
                Return CType(Me.results(0),MOBLagerstrukturCount)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetLagerstruktur completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetLagerstrukturCompletedEventHandler(ByVal sender As Object, ByVal e As GetLagerstrukturCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetLagerstruktur call: a MOBLagerstruktur in slot 0 and the state info in slot
    ''' 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLagerstrukturCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MOBLagerstruktur
            Get
                ' Throws rather than returning Nothing on failure, so code that reads Result
                ' unguarded must be wrapped in Try, or must check e.Error first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MOBLagerstruktur)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetAufträgeByStatus completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetAufträgeByStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetAufträgeByStatusCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetAufträgeByStatus call: a MobAufträgeContainer at index 0 and the state info
    ''' at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAufträgeByStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobAufträgeContainer
            Get
                Me.RaiseExceptionIfNecessary
                ' UserState on the base class is how a handler can match this result to the
                ' request that started it, since the results array itself carries no request
                ' identity.
                Return CType(Me.results(0),MobAufträgeContainer)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetAdressen completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetAdressenCompletedEventHandler(ByVal sender As Object, ByVal e As GetAdressenCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetAdressen call: a MobAdressen object in slot 0 and the state info in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAdressenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobAdressen
            Get
                Me.RaiseExceptionIfNecessary
                ' The returned object is the one held in the array, so changes a handler makes to
                ' it are visible to any other reader of this args instance.
                Return CType(Me.results(0),MobAdressen)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetAdressenByAdrNrGes completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetAdressenByAdrNrGesCompletedEventHandler(ByVal sender As Object, ByVal e As GetAdressenByAdrNrGesCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetAdressenByAdrNrGes call. It returns the same MobAdressen type as
    ''' GetAdressen, but through a separate args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAdressenByAdrNrGesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobAdressen
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MobAdressen)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetAdresseByAdrNrGes completion, the singular form whose args return one
    ''' MobAdresse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetAdresseByAdrNrGesCompletedEventHandler(ByVal sender As Object, ByVal e As GetAdresseByAdrNrGesCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetAdresseByAdrNrGes call: a single MobAdresse in slot 0, unlike the plural
    ''' MobAdressen of the two classes above, and the state info in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAdresseByAdrNrGesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobAdresse
            Get
                Me.RaiseExceptionIfNecessary
                ' A lookup that finds nothing can surface as Nothing here without an exception, so
                ' callers should test for Nothing before using members.
                Return CType(Me.results(0),MobAdresse)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Outcome of a CheckW2Aktiv call: a Boolean at index 0 and the state info at index 1, with
    ''' both getters guarded by the base-class check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckW2AktivCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' False can mean either a stored False or a Nothing element, since CType turns
                ' Nothing into False. Read the state info if the two cases must be told apart.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetWartungsanlagen completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetWartungsanlagenCompletedEventHandler(ByVal sender As Object, ByVal e As GetWartungsanlagenCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetWartungsanlagen call: a MobWartungsanlagen object at index 0 and the state
    ''' info at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWartungsanlagenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobWartungsanlagen
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results = {anlagen, info} gives anlagen. When results has only one
                ' element, this read still succeeds but oStateInfo throws
                ' IndexOutOfRangeException.
                Return CType(Me.results(0),MobWartungsanlagen)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetW2Anlagen completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetW2AnlagenCompletedEventHandler(ByVal sender As Object, ByVal e As GetW2AnlagenCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetW2Anlagen call. Slot 0 holds an array of MobW2Anlage, not a container
    ''' object, and slot 1 the state info.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetW2AnlagenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobW2Anlage()
            Get
                Me.RaiseExceptionIfNecessary
                ' The array is shared with every other reader of this args instance, so copy it
                ' before modifying it in a handler.
                Return CType(Me.results(0),MobW2Anlage())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetWartungsanlagenExakt completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetWartungsanlagenExaktCompletedEventHandler(ByVal sender As Object, ByVal e As GetWartungsanlagenExaktCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetWartungsanlagenExakt call, with the same MobWartungsanlagen and state-info
    ''' layout as GetWartungsanlagen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWartungsanlagenExaktCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobWartungsanlagen
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MobWartungsanlagen)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetW2AnlagenExakt completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetW2AnlagenExaktCompletedEventHandler(ByVal sender As Object, ByVal e As GetW2AnlagenExaktCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetW2AnlagenExakt call: a MobW2Anlage array at index 0 and the state info at
    ''' index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetW2AnlagenExaktCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobW2Anlage()
            Get
                Me.RaiseExceptionIfNecessary
                ' May be Nothing or a zero-length array, so iterate only after checking.
                Return CType(Me.results(0),MobW2Anlage())
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetWartungsanlage completion, the singular form of the Wartungsanlagen
    ''' operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetWartungsanlageCompletedEventHandler(ByVal sender As Object, ByVal e As GetWartungsanlageCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetWartungsanlage call: one MobWartungsanlage in slot 0 and the state info in
    ''' slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWartungsanlageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobWartungsanlage
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MobWartungsanlage)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetW2Anlage completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetW2AnlageCompletedEventHandler(ByVal sender As Object, ByVal e As GetW2AnlageCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetW2Anlage call. Slot 0 holds a single MobW2Anlage, not an array as in
    ''' GetW2Anlagen, so the array-typed args classes cannot be read the same way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetW2AnlageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobW2Anlage
            Get
                Me.RaiseExceptionIfNecessary
                ' Storing a MobW2Anlage array in this slot would throw InvalidCastException,
                ' because the cast targets the element type.
                Return CType(Me.results(0),MobW2Anlage)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetWartungsauftrag completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetWartungsauftragCompletedEventHandler(ByVal sender As Object, ByVal e As GetWartungsauftragCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetWartungsauftrag call: a MobWartungAuftrag at index 0 and the state info at
    ''' index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWartungsauftragCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobWartungAuftrag
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MobWartungAuftrag)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for UpdateWartungsauftragAnlagenBezug completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateWartungsauftragAnlagenBezugCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateWartungsauftragAnlagenBezugCompletedEventArgs)

    ''' <summary>
    ''' Outcome of an UpdateWartungsauftragAnlagenBezug call: a Boolean return value at index 0 and
    ''' the state info at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateWartungsauftragAnlagenBezugCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 reads as False, so a missing return value is indistinguishable
                ' from a refused update at this level.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for UpdateW2AuftragAnlagenBezug completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateW2AuftragAnlagenBezugCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateW2AuftragAnlagenBezugCompletedEventArgs)

    ''' <summary>
    ''' Outcome of an UpdateW2AuftragAnlagenBezug call, with the same Boolean-plus-state-info layout
    ''' as the Wartungsauftrag variant above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateW2AuftragAnlagenBezugCompletedEventArgs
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

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetRegieauftrag completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetRegieauftragCompletedEventHandler(ByVal sender As Object, ByVal e As GetRegieauftragCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetRegieauftrag call: a MobRegieAuftrag in slot 0 and the state info in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRegieauftragCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobRegieAuftrag
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MobRegieAuftrag)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetProjekte completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProjekteCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjekteCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetProjekte call. Slot 0 is typed Boolean here, not a collection, and slot 1
    ''' holds the state info.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProjekteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Boolean stored in the Object array is boxed, and CType unboxes it. A boxed
                ' Integer would go through the runtime conversion instead: 0 gives False and any
                ' other number gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetProjekteListe completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProjekteListeCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjekteListeCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetProjekteListe call: a Boolean at index 0 and the state info at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProjekteListeCompletedEventArgs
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

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetProjekt completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProjektCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjektCompletedEventArgs)

    ''' <summary>
    ''' Outcome of a GetProjekt call: a MobProjekt at index 0 and the state info at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProjektCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As MobProjekt
            Get
                Me.RaiseExceptionIfNecessary
                ' Checks Error and Cancelled on each read before casting, so a handler can safely
                ' read e.Error first and only then touch Result.
                Return CType(Me.results(0),MobProjekt)
            End Get
        End Property

        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler shape for GetProjektExtended completion. Each numbered Extended variant below takes
    ''' its own args type, so the three are not interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProjektExtendedCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjektExtendedCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetProjektExtended2 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProjektExtended2CompletedEventHandler(ByVal sender As Object, ByVal e As GetProjektExtended2CompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetProjektExtended3 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProjektExtended3CompletedEventHandler(ByVal sender As Object, ByVal e As GetProjektExtended3CompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetTermin completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetTerminCompletedEventHandler(ByVal sender As Object, ByVal e As GetTerminCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetBstLagerBeleg completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBstLagerBelegCompletedEventHandler(ByVal sender As Object, ByVal e As GetBstLagerBelegCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetBstLagerBelegeInclBuchungen completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBstLagerBelegeInclBuchungenCompletedEventHandler(ByVal sender As Object, ByVal e As GetBstLagerBelegeInclBuchungenCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetBstLagerBelegeInclBuchungenReturnQuittung completion. It differs from
    ''' the delegate above only in its args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBstLagerBelegeInclBuchungenReturnQuittungCompletedEventHandler(ByVal sender As Object, ByVal e As GetBstLagerBelegeInclBuchungenReturnQuittungCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for UpdateBstLagerBuchungWithPosNr completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateBstLagerBuchungWithPosNrCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateBstLagerBuchungWithPosNrCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for UpdateBstLagerBuchungWithPosNrAndSplit completion, with a separate args
    ''' type from the plain WithPosNr update.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateBstLagerBuchungWithPosNrAndSplitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateBstLagerBuchungWithPosNrAndSplitCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetBstLagerBelegBuchungen completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBstLagerBelegBuchungenCompletedEventHandler(ByVal sender As Object, ByVal e As GetBstLagerBelegBuchungenCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetBestellLieferavisProjekt completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBestellLieferavisProjektCompletedEventHandler(ByVal sender As Object, ByVal e As GetBestellLieferavisProjektCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetBstLagerKommissionsavisProjekt completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBstLagerKommissionsavisProjektCompletedEventHandler(ByVal sender As Object, ByVal e As GetBstLagerKommissionsavisProjektCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetZeitCachePerson completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetZeitCachePersonCompletedEventHandler(ByVal sender As Object, ByVal e As GetZeitCachePersonCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetZeitCachePersonSonstige completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetZeitCachePersonSonstigeCompletedEventHandler(ByVal sender As Object, ByVal e As GetZeitCachePersonSonstigeCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetZeitCacheVorgang completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetZeitCacheVorgangCompletedEventHandler(ByVal sender As Object, ByVal e As GetZeitCacheVorgangCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetVersionsinfo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetVersionsinfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionsinfoCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetDataServiceAddress completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetDataServiceAddressCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataServiceAddressCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetGrunddaten completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetGrunddatenCompletedEventHandler(ByVal sender As Object, ByVal e As GetGrunddatenCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetMobSettingsAndFormulare completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetMobSettingsAndFormulareCompletedEventHandler(ByVal sender As Object, ByVal e As GetMobSettingsAndFormulareCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for SetGrunddatenInfoPersVerwaltung completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub SetGrunddatenInfoPersVerwaltungCompletedEventHandler(ByVal sender As Object, ByVal e As SetGrunddatenInfoPersVerwaltungCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetAccountUserInfo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetAccountUserInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAccountUserInfoCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for QuerySelectForDataSet completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub QuerySelectForDataSetCompletedEventHandler(ByVal sender As Object, ByVal e As QuerySelectForDataSetCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for QueryDBSelectForDataSet completion. Its args type differs from
    ''' QuerySelectForDataSet's despite the similar name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub QueryDBSelectForDataSetCompletedEventHandler(ByVal sender As Object, ByVal e As QueryDBSelectForDataSetCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetNewAufträge completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetNewAufträgeCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewAufträgeCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetNewAuftragNext completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetNewAuftragNextCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewAuftragNextCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for GetAuftragByMontJournID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetAuftragByMontJournIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAuftragByMontJournIDCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for ReturnAufträge completion, the plural form of the ReturnAuftrag handler
    ''' below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ReturnAufträgeCompletedEventHandler(ByVal sender As Object, ByVal e As ReturnAufträgeCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for ReturnAuftrag completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ReturnAuftragCompletedEventHandler(ByVal sender As Object, ByVal e As ReturnAuftragCompletedEventArgs)

    ''' <summary>
    ''' Handler shape for SynchAuftrag completion. As with every delegate here, a handler must match
    ''' (Object, SynchAuftragCompletedEventArgs) exactly to be attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub SynchAuftragCompletedEventHandler(ByVal sender As Object, ByVal e As SynchAuftragCompletedEventArgs)

End Namespace
