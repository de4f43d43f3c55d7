' Declares the completion-callback delegates and the AsyncCompletedEventArgs subclasses that carry
' the outcome of asynchronous web service calls, in three namespaces. Each args class receives a
' positional Object array through its Friend constructor and keeps it as it is. Typed read-only
' properties each read one fixed index of that array. Every property first calls
' RaiseExceptionIfNecessary, so a failed or cancelled call shows up as an exception when a
' property is read, not as a default value. The index layout of each class must match the order in
' which the producer fills the results array, because nothing here checks its length or element
' types.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.localservice
    
    ''' <summary>
    ''' Each delegate in this namespace has the same two-parameter shape: the raising object as
    ''' sender, and an args type specific to one operation as e. A handler must therefore be written
    ''' against the exact args type named here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub TestServiceConnectionCompletedEventHandler(ByVal sender As Object, ByVal e As TestServiceConnectionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub TestReadingDataAccessCompletedEventHandler(ByVal sender As Object, ByVal e As TestReadingDataAccessCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub TestSecureDataAccessCompletedEventHandler(ByVal sender As Object, ByVal e As TestSecureDataAccessCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub TestArtikelDBReadingDataAccessCompletedEventHandler(ByVal sender As Object, ByVal e As TestArtikelDBReadingDataAccessCompletedEventArgs)
    
    ''' <summary>
    ''' QuerySelectForDataSet and QueryDBSelectForDataSet are separate delegate types with separate
    ''' args types. A handler written for one cannot be attached where the other is expected, even
    ''' though the parameter lists look alike.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub QuerySelectForDataSetCompletedEventHandler(ByVal sender As Object, ByVal e As QuerySelectForDataSetCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub QueryDBSelectForDataSetCompletedEventHandler(ByVal sender As Object, ByVal e As QueryDBSelectForDataSetCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub QueryMultipleStatementsCompletedEventHandler(ByVal sender As Object, ByVal e As QueryMultipleStatementsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub QueryDBMultipleStatementsCompletedEventHandler(ByVal sender As Object, ByVal e As QueryDBMultipleStatementsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub SendTextMessageCompletedEventHandler(ByVal sender As Object, ByVal e As SendTextMessageCompletedEventArgs)
    
    ''' <summary>
    ''' The operation name keeps its leading lowercase letter as written. VB name lookup ignores
    ''' case, so references to this type still resolve whatever casing they use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getArchivFileCompletedEventHandler(ByVal sender As Object, ByVal e As getArchivFileCompletedEventArgs)
    
End Namespace

Namespace de.velvoro.mob
    
    ''' <summary>
    ''' Carries eleven result slots. Index 0 is the Boolean Result, 1 is the state info and 2 is the
    ''' single project. Indexes 3 through 10 are the eight related arrays (addresses, infos,
    ''' positions, position materials, Aufmass rows, stock receipts, their bookings, Nachtraege), in
    ''' that order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProjektExtendedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the positional payload shared by every property below. Nothing in the class
        ''' resizes or replaces it after construction, so each index means whatever the producer
        ''' placed there.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to code in the same assembly. The exception, cancelled flag
        ''' and user state go to the base class, which exposes them as Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base must receive exception and cancelled before any property is read, because
            ' RaiseExceptionIfNecessary decides whether to throw from exactly these two values.
            MyBase.New(exception, cancelled, userState)
            ' Array assignment copies the reference only. If the caller changes an element of its
            ' array after construction, later property reads see the change.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the Boolean in slot 0. The value goes through VB's Object-to-Boolean conversion:
        ''' Nothing becomes False, an Integer 0 gives False, a 1 gives True, and the string "True"
        ''' also gives True.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' When Error is set, this throws a TargetInvocationException that wraps it.
                ' Otherwise, when Cancelled is True, it throws an InvalidOperationException. Only
                ' a successful, uncancelled call reaches the array read.
                Me.RaiseExceptionIfNecessary
                ' If results itself is Nothing, this line throws a NullReferenceException after
                ' the state check has passed. The same holds for every property in this class.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast to a reference type passes Nothing through unchanged. A slot that holds
                ' some other type throws an InvalidCastException when it is read.
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
        
        Public ReadOnly Property oProjekt() As MobProjekt
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobProjekt)
            End Get
        End Property
        
        Public ReadOnly Property oProjektAdressen() As MobProjektAdresse()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast succeeds only if the stored object really is an array of
                ' MobProjektAdresse, or of a derived element type. An Object array filled with
                ' addresses would fail with an InvalidCastException.
                Return CType(Me.results(3),MobProjektAdresse())
            End Get
        End Property
        
        Public ReadOnly Property oProjektInfos() As MobProjektInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),MobProjektInfo())
            End Get
        End Property
        
        Public ReadOnly Property oProjektPositionen() As Position()
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 5 holds Position elements, not a Mob-prefixed type like its neighbours.
                ' Code that fills the array must put a Position array at this index.
                Return CType(Me.results(5),Position())
            End Get
        End Property
        
        Public ReadOnly Property oProjektPosMat() As MobProjektPosMat()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(6),MobProjektPosMat())
            End Get
        End Property
        
        Public ReadOnly Property oProjektAufmass() As MobProjektAufmass()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(7),MobProjektAufmass())
            End Get
        End Property
        
        Public ReadOnly Property oProjektBstLagerBeleg() As MobBstLagerBeleg()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(8),MobBstLagerBeleg())
            End Get
        End Property
        
        Public ReadOnly Property oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung()
            Get
                Me.RaiseExceptionIfNecessary
                ' The receipts in slot 8 and their bookings in slot 9 come back as two flat
                ' arrays. Nothing in this class links a booking to its receipt.
                Return CType(Me.results(9),MobBstLagerBelegBuchung())
            End Get
        End Property
        
        Public ReadOnly Property oProjektNachtraege() As MobProjektNachtrag()
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 10 is the highest slot read, so the array needs at least eleven elements.
                ' A ten-element array constructs without error and only throws an
                ' IndexOutOfRangeException when this property is read.
                Return CType(Me.results(10),MobProjektNachtrag())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Slots 0 through 10 match GetProjektExtendedCompletedEventArgs exactly. This class adds one
    ''' more slot, index 11, for a single MobProjektAufmassGesamt object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProjektExtended2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' As in the other classes, the array is stored by reference and indexed directly by each
        ''' property without any bounds check.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 0 reads as False here, so a missing flag cannot be told apart
                ' from an explicit False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
        
        Public ReadOnly Property oProjekt() As MobProjekt
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobProjekt)
            End Get
        End Property
        
        Public ReadOnly Property oProjektAdressen() As MobProjektAdresse()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),MobProjektAdresse())
            End Get
        End Property
        
        Public ReadOnly Property oProjektInfos() As MobProjektInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),MobProjektInfo())
            End Get
        End Property
        
        Public ReadOnly Property oProjektPositionen() As Position()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(5),Position())
            End Get
        End Property
        
        Public ReadOnly Property oProjektPosMat() As MobProjektPosMat()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(6),MobProjektPosMat())
            End Get
        End Property
        
        Public ReadOnly Property oProjektAufmass() As MobProjektAufmass()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(7),MobProjektAufmass())
            End Get
        End Property
        
        Public ReadOnly Property oProjektBstLagerBeleg() As MobBstLagerBeleg()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(8),MobBstLagerBeleg())
            End Get
        End Property
        
        Public ReadOnly Property oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(9),MobBstLagerBelegBuchung())
            End Get
        End Property
        
        Public ReadOnly Property oProjektNachtraege() As MobProjektNachtrag()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(10),MobProjektNachtrag())
            End Get
        End Property
        
        ''' <summary>
        ''' Exposes the one non-array aggregate added by this layout. It is a single object rather
        ''' than an array like the Aufmass rows in slot 7.
        ''' </summary>
        Public ReadOnly Property oProjektAufmassGesamt() As MobProjektAufmassGesamt
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading index 11 requires a twelve-element array. An eleven-element array built
                ' for the shorter layout throws an IndexOutOfRangeException here, although every
                ' other property still works.
                Return CType(Me.results(11),MobProjektAufmassGesamt)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Uses the same twelve-slot layout as GetProjektExtended2CompletedEventArgs, slot for slot.
    ''' The two classes are still distinct types, so one cannot be passed where the other is
    ''' declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProjektExtended3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The stored reference is the only result state. Properties recompute their cast on
            ' every read, so a repeated read of an array property returns the same array object,
            ' not a copy.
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
        
        Public ReadOnly Property oProjekt() As MobProjekt
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobProjekt)
            End Get
        End Property
        
        Public ReadOnly Property oProjektAdressen() As MobProjektAdresse()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),MobProjektAdresse())
            End Get
        End Property
        
        Public ReadOnly Property oProjektInfos() As MobProjektInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),MobProjektInfo())
            End Get
        End Property
        
        Public ReadOnly Property oProjektPositionen() As Position()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(5),Position())
            End Get
        End Property
        
        Public ReadOnly Property oProjektPosMat() As MobProjektPosMat()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(6),MobProjektPosMat())
            End Get
        End Property
        
        Public ReadOnly Property oProjektAufmass() As MobProjektAufmass()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(7),MobProjektAufmass())
            End Get
        End Property
        
        Public ReadOnly Property oProjektBstLagerBeleg() As MobBstLagerBeleg()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(8),MobBstLagerBeleg())
            End Get
        End Property
        
        Public ReadOnly Property oProjektBstLagerBelegBuchungen() As MobBstLagerBelegBuchung()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(9),MobBstLagerBelegBuchung())
            End Get
        End Property
        
        Public ReadOnly Property oProjektNachtraege() As MobProjektNachtrag()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(10),MobProjektNachtrag())
            End Get
        End Property
        
        Public ReadOnly Property oProjektAufmassGesamt() As MobProjektAufmassGesamt
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 11 again holds a single aggregate. With a twelve-element array whose last
                ' slot is Nothing, this returns Nothing instead of throwing.
                Return CType(Me.results(11),MobProjektAufmassGesamt)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Slot 0 holds a MobTermin rather than a Boolean flag, and slot 1 holds the state info. There
    ''' are only two slots.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTerminCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MobTermin
            Get
                Me.RaiseExceptionIfNecessary
                ' Unlike the Boolean Result properties elsewhere, a Nothing in slot 0 passes
                ' through as Nothing here instead of turning into False.
                Return CType(Me.results(0),MobTermin)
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
    ''' Four slots: the Boolean flag, the state info, an array of receipts at 2 and an array of
    ''' bookings at 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBstLagerBelegCompletedEventArgs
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
        
        Public ReadOnly Property oMobBstLagerBelege() As MobBstLagerBeleg()
            Get
                Me.RaiseExceptionIfNecessary
                ' The property name uses the plural Belege while the element type is
                ' MobBstLagerBeleg. Slot 2 is expected to hold an array of that type.
                Return CType(Me.results(2),MobBstLagerBeleg())
            End Get
        End Property
        
        Public ReadOnly Property oMobBstLagerBelegBuchungen() As MobBstLagerBelegBuchung()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),MobBstLagerBelegBuchung())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three slots: the flag, the state info and the receipts array at index 2. No property here
    ''' reads a separate bookings array, so any bookings would have to be reachable through the
    ''' receipts themselves.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBstLagerBelegeInclBuchungenCompletedEventArgs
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
        
        Public ReadOnly Property oMobBstLagerBelege() As MobBstLagerBeleg()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobBstLagerBeleg())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Only slots 0 and 1 are read, the flag and the state info. A longer array is accepted, but
    ''' its extra elements are never exposed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBstLagerBelegeInclBuchungenReturnQuittungCompletedEventArgs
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
    ''' Two-slot layout: the Boolean flag at 0 and the state info at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateBstLagerBuchungWithPosNrCompletedEventArgs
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
    ''' Same two-slot layout as UpdateBstLagerBuchungWithPosNrCompletedEventArgs: the flag, then the
    ''' state info.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateBstLagerBuchungWithPosNrAndSplitCompletedEventArgs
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
    ''' Three slots: the flag, the state info and the bookings array at index 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBstLagerBelegBuchungenCompletedEventArgs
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
        
        Public ReadOnly Property oMobBstLagerBelegBuchungen() As MobBstLagerBelegBuchung()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobBstLagerBelegBuchung())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three slots: the flag, the state info and the MobLieferavis array at index 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBestellLieferavisProjektCompletedEventArgs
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
        
        Public ReadOnly Property oMobLieferavis() As MobLieferavis()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobLieferavis())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same three-slot layout as the Lieferavis class above, but slot 2 holds a different element
    ''' type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBstLagerKommissionsavisProjektCompletedEventArgs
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
        
        ''' <summary>
        ''' This property keeps the name oMobLieferavis but returns a MobBstLagerKommissionsavis
        ''' array. Code that reads both args classes gets different element types from the same
        ''' property name.
        ''' </summary>
        Public ReadOnly Property oMobLieferavis() As MobBstLagerKommissionsavis()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobBstLagerKommissionsavis())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Four slots: the flag, the state info and two MobZeitCache arrays at indexes 2 and 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetZeitCachePersonCompletedEventArgs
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
        
        ''' <summary>
        ''' Both cache arrays share the element type MobZeitCache. A producer that swapped indexes 2
        ''' and 3 would still pass every cast, and the two lists would just change places without
        ''' any error.
        ''' </summary>
        Public ReadOnly Property ZeitCachesMontJournItemsContainer() As MobZeitCache()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobZeitCache())
            End Get
        End Property
        
        Public ReadOnly Property ZeitCachesArbeitszeitItemsContainer() As MobZeitCache()
            Get
                Me.RaiseExceptionIfNecessary
                ' With a results array of length 3, this property throws an
                ' IndexOutOfRangeException, while the three properties that read indexes 0 to 2
                ' still work.
                Return CType(Me.results(3),MobZeitCache())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Extends the four-slot GetZeitCachePerson layout with a fifth slot at index 4 for an array of
    ''' MobPersonalJahreswert.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetZeitCachePersonSonstigeCompletedEventArgs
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
        
        Public ReadOnly Property ZeitCachesMontJournItemsContainer() As MobZeitCache()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobZeitCache())
            End Get
        End Property
        
        Public ReadOnly Property ZeitCachesArbeitszeitItemsContainer() As MobZeitCache()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),MobZeitCache())
            End Get
        End Property
        
        Public ReadOnly Property PersonalJahreswerte() As MobPersonalJahreswert()
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 4 requires a five-element array. A four-element array built for
                ' GetZeitCachePersonCompletedEventArgs fails only when this property is read.
                Return CType(Me.results(4),MobPersonalJahreswert())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same four-slot layout as GetZeitCachePersonCompletedEventArgs: the flag, the state info,
    ''' then the two cache arrays at 2 and 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetZeitCacheVorgangCompletedEventArgs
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
        
        Public ReadOnly Property ZeitCachesMontJournItemsContainer() As MobZeitCache()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),MobZeitCache())
            End Get
        End Property
        
        Public ReadOnly Property ZeitCachesArbeitszeitItemsContainer() As MobZeitCache()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),MobZeitCache())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a single slot. The String Result is at index 0, and there is no state info property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckVerbindungstestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' VB's Object-to-String conversion turns Nothing into Nothing and converts other
                ' values to their text. For example, an Integer 5 in slot 0 is returned as "5"
                ' rather than throwing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Three slots in a different order from the other classes: the String Result at 0, the
    ''' connection information string at 1 and the state info at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckVerbindungstestForAccountCompletedEventArgs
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
        
        Public ReadOnly Property sConnectionInformation() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads the second string slot. Both string slots use the same conversion, so
                ' swapping them in the producer would not raise any error.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' The state info sits at index 2 here, not index 1 as in the other classes. Code
                ' that reads it by position must use this class's own layout.
                Return CType(Me.results(2),MobStateInfo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Delegates for the mob namespace follow. Each one takes the raising object as sender and the
    ''' args type of its own operation as e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CheckAppKrzlAndServerForAccountCompletedEventHandler(ByVal sender As Object, ByVal e As CheckAppKrzlAndServerForAccountCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CheckAuftragsAenderungenCompletedEventHandler(ByVal sender As Object, ByVal e As CheckAuftragsAenderungenCompletedEventArgs)
    
    ''' <summary>
    ''' The umlaut is part of the identifier. VB accepts Unicode letters in names, and every
    ''' reference to this delegate must use the same spelling with ä.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CheckAufträgeCompletedEventHandler(ByVal sender As Object, ByVal e As CheckAufträgeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CheckAufträgeInclPersNrCompletedEventHandler(ByVal sender As Object, ByVal e As CheckAufträgeInclPersNrCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CheckTerminVerschiebungenCompletedEventHandler(ByVal sender As Object, ByVal e As CheckTerminVerschiebungenCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the ForAccount one after it take the args classes defined above. Their
    ''' handlers therefore read Result, and for the account variant also sConnectionInformation and
    ''' oStateInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CheckVerbindungstestCompletedEventHandler(ByVal sender As Object, ByVal e As CheckVerbindungstestCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CheckVerbindungstestForAccountCompletedEventHandler(ByVal sender As Object, ByVal e As CheckVerbindungstestForAccountCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CheckW2AktivCompletedEventHandler(ByVal sender As Object, ByVal e As CheckW2AktivCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConfirmAuftragsAenderungenCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmAuftragsAenderungenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConfirmNewAuftragCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmNewAuftragCompletedEventArgs)
    
    ''' <summary>
    ''' ConfirmNewAuftrag and ConfirmNewAufträge are two separate delegate types, told apart only by
    ''' the singular and plural forms of the name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConfirmNewAufträgeCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmNewAufträgeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConfirmNewBedarfsMeldungCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmNewBedarfsMeldungCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConfirmTerminVerschiebungenCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmTerminVerschiebungenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub DataServiceVersionCompletedEventHandler(ByVal sender As Object, ByVal e As DataServiceVersionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub DelegiereAuftragCompletedEventHandler(ByVal sender As Object, ByVal e As DelegiereAuftragCompletedEventArgs)
    
    ''' <summary>
    ''' The NurOnline variant has its own delegate and args type, separate from DelegiereAuftrag, so
    ''' one handler cannot serve both without being written twice.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub DelegiereAuftragNurOnlineCompletedEventHandler(ByVal sender As Object, ByVal e As DelegiereAuftragNurOnlineCompletedEventArgs)
    
End Namespace

Namespace de.velvoro.bubo
    
    ''' <summary>
    ''' Delegates for the bubo namespace follow, with the same sender-and-args shape as the ones
    ''' above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub insertBuBoCompletedEventHandler(ByVal sender As Object, ByVal e As insertBuBoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub insertBuBoEintragTextnachrichtCompletedEventHandler(ByVal sender As Object, ByVal e As insertBuBoEintragTextnachrichtCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub insertBuBoUserAboCompletedEventHandler(ByVal sender As Object, ByVal e As insertBuBoUserAboCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getBuboByGuidCompletedEventHandler(ByVal sender As Object, ByVal e As getBuboByGuidCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getBuboByVorgangCompletedEventHandler(ByVal sender As Object, ByVal e As getBuboByVorgangCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getBuboEintraegeCompletedEventHandler(ByVal sender As Object, ByVal e As getBuboEintraegeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getBuboUserAbosByUserCompletedEventHandler(ByVal sender As Object, ByVal e As getBuboUserAbosByUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getBuboUserAbosByBuBoCompletedEventHandler(ByVal sender As Object, ByVal e As getBuboUserAbosByBuBoCompletedEventArgs)
    
    ''' <summary>
    ''' The delete operation has its own completion delegate, just like the insert and get
    ''' operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub deleteBuBoUserAboCompletedEventHandler(ByVal sender As Object, ByVal e As deleteBuBoUserAboCompletedEventArgs)
    
End Namespace
