' Gives completion handlers typed access to the outcome of asynchronous service calls. Each class
' derives from AsyncCompletedEventArgs and keeps the object array it was built with. Slot 0 holds
' the call's return value and slot 1 a MobStateInfo. The two Insert classes also read slot 2, and
' InsertAuftragAndTermin reads slot 3 as well. Every property first calls
' RaiseExceptionIfNecessary, so a failed or cancelled call throws instead of yielding data; only
' then is the fixed slot cast to the declared type. Option Strict Off permits implicit narrowing
' and late binding in this file, but every cast below is an explicit CType.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    ''' <summary>
    ''' Carries the outcome of the call whose return value is a MobGrunddaten. DebuggerStepThrough
    ''' makes the debugger step over these members, and DesignerCategory("code") makes the designer
    ''' open the file as code rather than as a design surface. Every class in the file carries the
    ''' same three attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGrunddatenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Positional results of the finished call. Slot 0 is the return value and slot 1 the
        ''' MobStateInfo. The array is a reference type and is stored as passed, so later writes to
        ''' it by its creator show through the properties.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can construct these. exception, cancelled and
        ''' userState go to the base class, which exposes them as Error, Cancelled and UserState;
        ''' handlers use UserState to tell concurrent calls apart.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' A base constructor call must come first in a VB constructor. It records the error
            ' and the cancel flag that RaiseExceptionIfNecessary checks later.
            MyBase.New(exception, cancelled, userState)
            ' Nothing is validated here. A Nothing array, or one with fewer entries than the
            ' properties read, is accepted, and it fails only when a property indexes it, with
            ' NullReferenceException or IndexOutOfRangeException.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Return value of the call, taken from slot 0. Reading it is the usual first step in a
        ''' completion handler, after Error and Cancelled have been checked.
        ''' </summary>
        Public ReadOnly Property Result() As MobGrunddaten
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled. Because the guard runs before
                ' the index read, a failed call surfaces its real cause rather than a cast or
                ' index error from a results array that may be empty.
                Me.RaiseExceptionIfNecessary
                ' CType to a reference type: Nothing in slot 0 comes back as Nothing, and an
                ' object of any other type throws InvalidCastException.
                Return CType(Me.results(0),MobGrunddaten)
            End Get
        End Property
        
        ''' <summary>
        ''' Second output of the call, paired with every Result in this file. It uses the same
        ''' guard, so a handler that reads only the state info still sees the exception of a failed
        ''' call.
        ''' </summary>
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is fixed. The array's creator must put the MobStateInfo there for every
                ' class below, or this cast fails or returns the wrong object.
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same two-slot layout as the class above, but slot 0 must hold a MobSettingsAndFormulare.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMobSettingsAndFormulareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the caller's array reference without copying it, as in every class here.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobSettingsAndFormulare
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 yields Nothing, so handlers must check for it before using the
                ' settings.
                Return CType(Me.results(0),MobSettingsAndFormulare)
            End Get
        End Property
        
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads the same slot 1 as the other classes. Handlers can therefore treat the
                ' state info uniformly across calls.
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of a call that answers with a Boolean in slot 0 and a MobStateInfo in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetGrunddatenInfoPersVerwaltungCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The Boolean reply of the call.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Boolean is a value type, so CType turns Nothing in slot 0 into False, and a
                ' missing reply cannot be told apart from a false one. Any other object goes
                ' through VB's runtime conversion rules and may throw InvalidCastException.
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
    ''' Outcome of a call whose return value is an array of ICUser.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAccountUserInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Array result; it can be Nothing or empty, and handlers must allow for both.
        ''' </summary>
        Public ReadOnly Property Result() As ICUser()
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts the array reference in one step without checking each element. The same
                ' array object is returned on every read, so a caller that edits its elements
                ' changes what later reads see.
                Return CType(Me.results(0),ICUser())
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
    ''' Outcome of a call whose return value is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataServiceVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 stays Nothing rather than becoming an empty string. Under
                ' Option Strict Off, a non-string primitive in that slot would be converted to its
                ' text rather than rejected.
                Return CType(Me.results(0),String)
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
    ''' Outcome of a call that returns a System.Data.DataSet in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QuerySelectForDataSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The DataSet the call produced.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet reference is handed out directly. While slot 0 is unchanged, every
                ' read returns the same instance, so changes one handler makes to its tables are
                ' visible to the next reader.
                Return CType(Me.results(0),System.Data.DataSet)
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
    ''' Laid out exactly like QuerySelectForDataSetCompletedEventArgs, with a DataSet in slot 0 and
    ''' a MobStateInfo in slot 1, but it is a distinct type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryDBSelectForDataSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Same cast and the same shared-instance behaviour as the DataSet property of the
                ' previous class.
                Return CType(Me.results(0),System.Data.DataSet)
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
    ''' Outcome of a call returning a MobAufträgeContainer. The identifier contains a non-ASCII
    ''' letter, which VB allows, so the file has to be saved in an encoding that preserves it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNewAufträgeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Container result from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As MobAufträgeContainer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 passes through as Nothing; an object of another type throws
                ' InvalidCastException.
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
    ''' Same shape and the same container type as the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNewAuftragNextCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobAufträgeContainer
            Get
                Me.RaiseExceptionIfNecessary
                ' Uses the same MobAufträgeContainer cast, so handlers for this call and the
                ' previous one can share code that processes the container.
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
    ''' A third class whose slot 0 holds a MobAufträgeContainer, again with the MobStateInfo in slot
    ''' 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAuftragByMontJournIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobAufträgeContainer
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads slot 0 only after the error and cancel checks.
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
    ''' Outcome of a call that replies with a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConfirmNewAufträgeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing reply reads as False here, as in every Boolean Result of this file.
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
    ''' Boolean-returning counterpart laid out like the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConfirmNewAuftragCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Same Boolean cast. Errors are reported through the guard's exception, not
                ' through a False value.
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
    ''' Outcome of a call returning an array of MobAuftragTransferLog. The class below returns a
    ''' single log instead, so here slot 0 must hold an array; a lone log object there fails the
    ''' cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReturnAufträgeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Array of transfer logs; it may be Nothing or empty.
        ''' </summary>
        Public ReadOnly Property Result() As MobAuftragTransferLog()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the stored array itself, so element changes made by a caller persist for
                ' later reads.
                Return CType(Me.results(0),MobAuftragTransferLog())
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
    ''' Single-log variant: slot 0 holds one MobAuftragTransferLog rather than an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReturnAuftragCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' One transfer log taken from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As MobAuftragTransferLog
            Get
                Me.RaiseExceptionIfNecessary
                ' An array placed in slot 0 would throw InvalidCastException here. Nothing yields
                ' Nothing.
                Return CType(Me.results(0),MobAuftragTransferLog)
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
    ''' Same single-log layout as the previous class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SynchAuftragCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobAuftragTransferLog
            Get
                Me.RaiseExceptionIfNecessary
                ' Guarded cast of slot 0 to MobAuftragTransferLog.
                Return CType(Me.results(0),MobAuftragTransferLog)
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
    ''' Another class whose slot 0 holds one MobAuftragTransferLog, with the state info in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DelegiereAuftragCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobAuftragTransferLog
            Get
                Me.RaiseExceptionIfNecessary
                ' Same cast as above. After a cancelled call, this property throws
                ' InvalidOperationException rather than returning Nothing.
                Return CType(Me.results(0),MobAuftragTransferLog)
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
    ''' Same layout as the class above: one MobAuftragTransferLog in slot 0, MobStateInfo in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DelegiereAuftragNurOnlineCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobAuftragTransferLog
            Get
                Me.RaiseExceptionIfNecessary
                ' The log is read only after the guard has cleared the call.
                Return CType(Me.results(0),MobAuftragTransferLog)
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
    ''' Outcome of a call returning a MobAuftragCheckLog in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckAufträgeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Check log returned by the call.
        ''' </summary>
        Public ReadOnly Property Result() As MobAuftragCheckLog
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through; a different type throws InvalidCastException.
                Return CType(Me.results(0),MobAuftragCheckLog)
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
    ''' Same check-log layout as the class above, so both results can feed shared handling code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckAufträgeInclPersNrCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobAuftragCheckLog
            Get
                Me.RaiseExceptionIfNecessary
                ' Identical cast to the previous class's Result.
                Return CType(Me.results(0),MobAuftragCheckLog)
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
    ''' Outcome of a call returning a MobTerminVerschiebungCheckLog in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckTerminVerschiebungenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Check log for this call.
        ''' </summary>
        Public ReadOnly Property Result() As MobTerminVerschiebungCheckLog
            Get
                Me.RaiseExceptionIfNecessary
                ' Guarded cast of slot 0; Nothing yields Nothing.
                Return CType(Me.results(0),MobTerminVerschiebungCheckLog)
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
    ''' Boolean-returning call; the MobStateInfo is in slot 1 as usual.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConfirmTerminVerschiebungenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing becomes False here.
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
    ''' Also returns a MobTerminVerschiebungCheckLog, the same result type as
    ''' CheckTerminVerschiebungenCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckAuftragsAenderungenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobTerminVerschiebungCheckLog
            Get
                Me.RaiseExceptionIfNecessary
                ' Same cast as that class, so a handler can process either result with one
                ' routine.
                Return CType(Me.results(0),MobTerminVerschiebungCheckLog)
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
    ''' Boolean-returning call laid out like ConfirmTerminVerschiebungenCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConfirmAuftragsAenderungenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Guarded Boolean cast; a missing value reads as False.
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
    ''' Outcome of a call that answers with a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateTermineCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 reads as False, the same as an explicit false reply.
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
    ''' Outcome with three slots: a Boolean in slot 0, the MobStateInfo in slot 1 and a MobTermin in
    ''' slot 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertTerminCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array must hold at least three entries for oInsertTermin to work. This
            ' constructor does not check that.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Boolean reply from slot 0, converted as elsewhere.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
        
        ''' <summary>
        ''' Third output of the call, read from slot 2. If the array has only two entries, this
        ''' property throws IndexOutOfRangeException even after a successful call, while Result and
        ''' oStateInfo still work.
        ''' </summary>
        Public ReadOnly Property oInsertTermin() As MobTermin
            Get
                Me.RaiseExceptionIfNecessary
                ' The guard runs first here too, so a failed call reports its own error before the
                ' slot is indexed.
                Return CType(Me.results(2),MobTermin)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean-returning call with the usual two slots.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateAuftragMOBStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing becomes False.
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
    ''' Same two-slot Boolean layout as the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateAuftragMOBKopfdatenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Guarded Boolean cast of slot 0.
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
    ''' Same two-slot Boolean layout as UpdateAuftragMOBKopfdatenCompletedEventArgs; only the type
    ''' name differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateAuftragMOBKopfdatenV2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Identical conversion to the previous class: a Boolean, with Nothing read as
                ' False.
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
    ''' Another two-slot Boolean outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateAuftragMOBKopfdatenBemerkungCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Guarded Boolean cast; a cancelled call throws instead of returning False.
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
    ''' Outcome with four slots. Example: an array of {True, state, auftrag, termin} gives Result
    ''' True, oStateInfo state, oInsertAuftrag auftrag and oInsertTermin termin. Each property reads
    ''' its own fixed index.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertAuftragAndTerminCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is stored without a length check; both extra properties depend on it
            ' having four entries.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Boolean reply; Nothing reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 2 must hold a MobAuftragContainer (singular, unlike the MobAufträgeContainer of
        ''' other classes). An object of the wrong type throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property oInsertAuftrag() As MobAuftragContainer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobAuftragContainer)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 3: with fewer than four entries this throws IndexOutOfRangeException, even when the
        ''' first three slots read fine.
        ''' </summary>
        Public ReadOnly Property oInsertTermin() As MobTermin
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),MobTermin)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of a call returning a MobBedarfsMeldungTransferLog in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReturnBedarfsMeldungCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobBedarfsMeldungTransferLog
            Get
                Me.RaiseExceptionIfNecessary
                ' Guarded cast; Nothing yields Nothing.
                Return CType(Me.results(0),MobBedarfsMeldungTransferLog)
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
    ''' Same layout and result type as ReturnBedarfsMeldungCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReturnBedarfsMeldung2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobBedarfsMeldungTransferLog
            Get
                Me.RaiseExceptionIfNecessary
                ' Identical cast to the previous class, so one handler routine can process both
                ' logs.
                Return CType(Me.results(0),MobBedarfsMeldungTransferLog)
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
    ''' Boolean-returning call with the standard two slots.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConfirmNewBedarfsMeldungCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing reads as False here.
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
    ''' Outcome of a call returning a MobBedarfsMeldungenContainer in slot 0 and the MobStateInfo in
    ''' slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBedarfsmeldungenCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobBedarfsMeldungenContainer
            Get
                Me.RaiseExceptionIfNecessary
                ' Guarded cast of slot 0. An object of another type throws InvalidCastException;
                ' Nothing passes through.
                Return CType(Me.results(0),MobBedarfsMeldungenContainer)
            End Get
        End Property
        
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' The final state-info read follows the same slot-1 rule as every class in the
                ' file.
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class
End Namespace
