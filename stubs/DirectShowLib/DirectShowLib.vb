' Stand-in for DirectShowLib (the DirectShow interop library; its package is COM-only and there
' is no COM under Mono): a filter graph with the interfaces the program uses, keeping the
' graph's state. The device enumerator finds no video input device (S_FALSE, no enumerator), as
' DirectShow reports on a machine without one; the blank-frame camera is Intel.Healthcare.Device.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Public Interface IBaseFilter
End Interface

Public Interface IGraphBuilder
    Function AddFilter(ByVal filter As IBaseFilter, ByVal name As String) As Integer
End Interface

Public Interface IMediaControl
    Function Run() As Integer
    Function Pause() As Integer
    Function StopWhenReady() As Integer
End Interface

Public Interface IVideoWindow
    Function put_Owner(ByVal owner As IntPtr) As Integer
    Function put_WindowStyle(ByVal style As WindowStyle) As Integer
    Function put_Visible(ByVal visible As OABool) As Integer
    Function SetWindowPosition(ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer) As Integer
    Function NotifyOwnerMessage(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
End Interface

Public Interface IMediaEventEx
    Function SetNotifyWindow(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal instanceData As IntPtr) As Integer
    Function GetEvent(ByRef eventCode As EventCode, ByRef param1 As Integer, ByRef param2 As Integer, ByVal timeout As Integer) As Integer
    Function FreeEventParams(ByVal eventCode As EventCode, ByVal param1 As Integer, ByVal param2 As Integer) As Integer
End Interface

Public Interface ICaptureGraphBuilder2
    Function SetFiltergraph(ByVal graph As IGraphBuilder) As Integer
    Function RenderStream(ByVal category As Guid, ByVal type As Guid, ByVal source As Object, ByVal compressor As IBaseFilter, ByVal renderer As IBaseFilter) As Integer
End Interface

Public Interface ICreateDevEnum
    Function CreateClassEnumerator(ByVal category As Guid, ByRef enumerator As IEnumMoniker, ByVal flags As CDef) As Integer
End Interface

''' <summary>The filter graph: builder, media control, video window and event source in one.</summary>
Public Class FilterGraph
    Implements IGraphBuilder, IMediaControl, IVideoWindow, IMediaEventEx

    Private ReadOnly _filter As New List(Of IBaseFilter)
    Private _zustand As String = "Stopped"
    Private _owner As IntPtr
    Private _sichtbar As Boolean
    Private _notifyWindow As IntPtr

    Public Function AddFilter(filter As IBaseFilter, name As String) As Integer Implements IGraphBuilder.AddFilter
        If filter Is Nothing Then Return DsError.E_POINTER
        _filter.Add(filter)
        Return DsError.S_OK
    End Function

    ''' <summary>A graph without a source filter has nothing to run.</summary>
    Public Function Run() As Integer Implements IMediaControl.Run
        If _filter.Count = 0 Then Return DsError.VFW_E_NOT_CONNECTED
        _zustand = "Running"
        Return DsError.S_OK
    End Function

    Public Function Pause() As Integer Implements IMediaControl.Pause
        If _filter.Count = 0 Then Return DsError.VFW_E_NOT_CONNECTED
        _zustand = "Paused"
        Return DsError.S_OK
    End Function

    Public Function StopWhenReady() As Integer Implements IMediaControl.StopWhenReady
        _zustand = "Stopped"
        Return DsError.S_OK
    End Function

    Public Function put_Owner(owner As IntPtr) As Integer Implements IVideoWindow.put_Owner
        _owner = owner
        Return DsError.S_OK
    End Function

    ''' <summary>
    ''' put_WindowStyle, SetWindowPosition and NotifyOwnerMessage do nothing but return S_OK,
    ''' whereas in DirectShow they style, place and forward window messages to the video renderer's
    ''' window.
    ''' </summary>
    Public Function put_WindowStyle(style As WindowStyle) As Integer Implements IVideoWindow.put_WindowStyle
        Return DsError.S_OK
    End Function

    Public Function put_Visible(visible As OABool) As Integer Implements IVideoWindow.put_Visible
        _sichtbar = (visible = OABool.True)
        Return DsError.S_OK
    End Function

    Public Function SetWindowPosition(left As Integer, top As Integer, width As Integer, height As Integer) As Integer Implements IVideoWindow.SetWindowPosition
        Return DsError.S_OK
    End Function

    Public Function NotifyOwnerMessage(hwnd As IntPtr, msg As Integer, wParam As Integer, lParam As Integer) As Integer Implements IVideoWindow.NotifyOwnerMessage
        Return DsError.S_OK
    End Function

    Public Function SetNotifyWindow(hwnd As IntPtr, msg As Integer, instanceData As IntPtr) As Integer Implements IMediaEventEx.SetNotifyWindow
        _notifyWindow = hwnd
        Return DsError.S_OK
    End Function

    ''' <summary>The stand-in graph queues no events: E_ABORT, as on an empty queue.</summary>
    Public Function GetEvent(ByRef eventCode As EventCode, ByRef param1 As Integer, ByRef param2 As Integer, timeout As Integer) As Integer Implements IMediaEventEx.GetEvent
        Return DsError.E_ABORT
    End Function

    Public Function FreeEventParams(eventCode As EventCode, param1 As Integer, param2 As Integer) As Integer Implements IMediaEventEx.FreeEventParams
        Return DsError.S_OK
    End Function
End Class

Public Class CaptureGraphBuilder2
    Implements ICaptureGraphBuilder2

    Private _graph As IGraphBuilder

    Public Function SetFiltergraph(graph As IGraphBuilder) As Integer Implements ICaptureGraphBuilder2.SetFiltergraph
        If graph Is Nothing Then Return DsError.E_POINTER
        _graph = graph
        Return DsError.S_OK
    End Function

    ''' <summary>
    ''' Connects no pins and adds no filter to the graph, unlike DirectShow's capture graph builder;
    ''' it fails only on a missing graph or source, so Run still depends on earlier AddFilter calls.
    ''' </summary>
    Public Function RenderStream(category As Guid, type As Guid, source As Object, compressor As IBaseFilter, renderer As IBaseFilter) As Integer Implements ICaptureGraphBuilder2.RenderStream
        If _graph Is Nothing OrElse source Is Nothing Then Return DsError.E_POINTER
        Return DsError.S_OK
    End Function
End Class

''' <summary>The system device enumerator: there are no DirectShow devices under the stand-in.</summary>
Public Class CreateDevEnum
    Implements ICreateDevEnum

    Public Function CreateClassEnumerator(category As Guid, ByRef enumerator As IEnumMoniker, flags As CDef) As Integer Implements ICreateDevEnum.CreateClassEnumerator
        enumerator = Nothing
        Return DsError.S_FALSE
    End Function
End Class

''' <summary>Entry of a graph in the running object table.</summary>
Public Class DsROTEntry
    Implements IDisposable

    Private _graph As Object

    ''' <summary>
    ''' Unlike DirectShowLib, which registers the graph in the running object table, this stub only
    ''' holds the reference, and Dispose just drops it.
    ''' </summary>
    Public Sub New(ByVal graph As Object)
        _graph = graph
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _graph = Nothing
    End Sub
End Class

Public NotInheritable Class DsError
    Friend Const S_OK As Integer = 0
    Friend Const S_FALSE As Integer = 1
    Friend Const E_POINTER As Integer = &H80004003
    Friend Const E_ABORT As Integer = &H80004004
    Friend Const VFW_E_NOT_CONNECTED As Integer = &H80040209

    ''' <summary>
    ''' Returns fixed German texts for the few codes declared here and the hex code otherwise,
    ''' whereas DirectShowLib asks DirectShow for the message text.
    ''' </summary>
    Public Shared Function GetErrorText(ByVal hr As Integer) As String
        Select Case hr
            Case S_OK : Return "Kein Fehler."
            Case S_FALSE : Return "Erfolg (S_FALSE)."
            Case E_POINTER : Return "Ungültiger Zeiger."
            Case E_ABORT : Return "Vorgang abgebrochen."
            Case VFW_E_NOT_CONNECTED : Return "Der Filtergraph hat keinen verbundenen Filter."
            Case Else : Return "HRESULT 0x" & hr.ToString("X8")
        End Select
    End Function

    ''' <summary>Throws for failure codes (below zero); success codes pass.</summary>
    Public Shared Sub ThrowExceptionForHR(ByVal hr As Integer)
        If hr < 0 Then Throw New COMException(GetErrorText(hr), hr)
    End Sub
End Class

''' <summary>Category, pin and media type identifiers of the stand-in graph.</summary>
Public NotInheritable Class FilterCategory
    Public Shared ReadOnly VideoInputDevice As New Guid("FCC5FAAB-A951-4AFB-A102-8F5188402A8F")
End Class

Public NotInheritable Class PinCategory
    Public Shared ReadOnly Preview As New Guid("9F728D06-ACFE-4514-8DA7-CAA77081F0A3")
End Class

Public NotInheritable Class MediaType
    Public Shared ReadOnly Video As New Guid("C1B9FF8F-1BBB-46F0-A072-D5E9295A781E")
End Class

Public Enum CDef
    None = 0
End Enum

<Flags>
Public Enum WindowStyle
    ClipChildren = &H2000000
    Child = &H40000000
End Enum

Public Enum OABool
    [False] = 0
    [True] = -1
End Enum

Public Enum EventCode
    None = 0
End Enum
