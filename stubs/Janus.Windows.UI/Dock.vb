' Stand-in for Janus.Windows.UI.Dock (vendor library not available): a panel manager that docks
' its panels (with caption and a splitter to resize them) at the side of the container that the
' panel info names, and saves and loads their layout to and from a stream.
Imports System.ComponentModel
Imports System.IO
Imports Janus.Windows.UI

Namespace Janus.Windows.UI.Dock

    Public Enum PanelVisualStyle
        Standard
        Office2003
        Office2007
        Office2010
    End Enum

    Public Enum PanelDockStyle
        Left
        Right
        Top
        Bottom
        Fill
    End Enum

    Public Class UIPanelCollection
        Inherits System.Collections.ObjectModel.Collection(Of UIPanel)
    End Class

    Public Class UIPanelManager
        Inherits Component
        Implements ISupportInitialize

        Private Class PanelInfo
            Public DockStyle As PanelDockStyle
            Public Size As Size
            Public Visible As Boolean
        End Class

        Private ReadOnly myInfos As New Dictionary(Of Guid, PanelInfo)
        Private ReadOnly mySplitters As New Dictionary(Of UIPanel, Splitter)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' Never read in this stub. Panels are laid out only inside whatever parent they already
        ''' have, whereas Janus places the managed panels in this container itself.
        ''' </summary>
        Public Property ContainerControl As Control
        ''' <summary>
        ''' Stored only. Nothing in this stub paints by it, unlike Janus, where the visual style
        ''' changes how the panels are drawn.
        ''' </summary>
        Public Property VisualStyle As PanelVisualStyle = PanelVisualStyle.Standard
        Public ReadOnly Property Panels As New UIPanelCollection()

        Public Sub BeginPanelInfo()
            myInfos.Clear()
        End Sub

        Public Sub AddDockPanelInfo(ByVal id As Guid, ByVal dockStyle As PanelDockStyle, ByVal size As Size, ByVal visible As Boolean)
            myInfos(id) = New PanelInfo With {.DockStyle = dockStyle, .Size = size, .Visible = visible}
        End Sub

        ''' <summary>Floating panels are not offered; the panel stays docked.</summary>
        Public Sub AddFloatingPanelInfo(ByVal id As Guid, ByVal location As Point, ByVal size As Size, ByVal visible As Boolean)
        End Sub

        Public Sub EndPanelInfo()
        End Sub

        Private Shared Function ToDock(ByVal s As PanelDockStyle) As DockStyle
            Select Case s
                Case PanelDockStyle.Right : Return DockStyle.Right
                Case PanelDockStyle.Top : Return DockStyle.Top
                Case PanelDockStyle.Bottom : Return DockStyle.Bottom
                Case PanelDockStyle.Fill : Return DockStyle.Fill
                Case Else : Return DockStyle.Left
            End Select
        End Function

        ' Docks each panel as its info says, with a splitter on its inner side.
        Private Sub ApplyLayout()
            For Each p As UIPanel In Panels
                Dim info As PanelInfo = Nothing
                If Not myInfos.TryGetValue(p.Id, info) Then Continue For
                p.Dock = ToDock(info.DockStyle)
                If info.Size.Width > 0 AndAlso (p.Dock = DockStyle.Left OrElse p.Dock = DockStyle.Right) Then p.Width = info.Size.Width
                If info.Size.Height > 0 AndAlso (p.Dock = DockStyle.Top OrElse p.Dock = DockStyle.Bottom) Then p.Height = info.Size.Height
                p.Visible = info.Visible
                Dim host As Control = p.Parent
                If host Is Nothing OrElse p.Dock = DockStyle.Fill Then Continue For
                Dim sp As Splitter = Nothing
                If Not mySplitters.TryGetValue(p, sp) Then
                    sp = New Splitter()
                    mySplitters(p) = sp
                    host.Controls.Add(sp)
                    host.Controls.SetChildIndex(sp, host.Controls.GetChildIndex(p))
                End If
                sp.Dock = p.Dock
                sp.Visible = p.Visible
            Next
        End Sub

        ''' <summary>Writes each panel's id, side, size and visibility to the stream.</summary>
        Public Sub SaveLayoutFile(ByVal stream As Stream)
            Using w As New StreamWriter(stream, New System.Text.UTF8Encoding(False), 1024, True)
                For Each p As UIPanel In Panels
                    Dim info As PanelInfo = Nothing
                    If Not myInfos.TryGetValue(p.Id, info) Then info = New PanelInfo With {.DockStyle = PanelDockStyle.Left}
                    Select Case p.Dock
                        Case DockStyle.Right : info.DockStyle = PanelDockStyle.Right
                        Case DockStyle.Top : info.DockStyle = PanelDockStyle.Top
                        Case DockStyle.Bottom : info.DockStyle = PanelDockStyle.Bottom
                        Case DockStyle.Fill : info.DockStyle = PanelDockStyle.Fill
                        Case DockStyle.Left : info.DockStyle = PanelDockStyle.Left
                    End Select
                    w.WriteLine(String.Join(";", p.Id.ToString(), CInt(info.DockStyle).ToString(), p.Width.ToString(), p.Height.ToString(), p.Visible.ToString()))
                Next
            End Using
        End Sub

        ''' <summary>Reads a layout written by SaveLayoutFile and applies it to the panels.</summary>
        Public Sub LoadLayoutFile(ByVal stream As Stream)
            Using r As New StreamReader(stream, System.Text.Encoding.UTF8, False, 1024, True)
                Dim line As String = r.ReadLine()
                While line IsNot Nothing
                    Dim f As String() = line.Split(";"c)
                    If f.Length <> 5 Then Throw New InvalidDataException("Layout line not readable: " & line)
                    myInfos(New Guid(f(0))) = New PanelInfo With {
                        .DockStyle = CType(Integer.Parse(f(1)), PanelDockStyle),
                        .Size = New Size(Integer.Parse(f(2)), Integer.Parse(f(3))),
                        .Visible = Boolean.Parse(f(4))}
                    line = r.ReadLine()
                End While
            End Using
            ApplyLayout()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ApplyLayout()
        End Sub
    End Class

    ''' <summary>A docked panel with a caption (image and text) above its inner container.</summary>
    Public Class UIPanel
        Inherits Panel
        Implements ISupportInitialize

        Private myInner As UIPanelInnerContainer
        Private myCaptionHeight As Integer = 20
        Private myImage As Image

        Public Sub New()
            Padding = New Padding(0, myCaptionHeight, 0, 0)
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Id As Guid
        ''' <summary>
        ''' Both settings are stored only. OnPaint draws no auto-hide or close button in the
        ''' caption, whereas Janus shows or hides these caption buttons by these values.
        ''' </summary>
        Public Property AutoHideButtonVisible As InheritableBoolean = InheritableBoolean.Default
        Public Property CloseButtonVisible As InheritableBoolean = InheritableBoolean.Default

        Public Property CaptionHeight As Integer
            Get
                Return myCaptionHeight
            End Get
            Set(ByVal value As Integer)
                myCaptionHeight = value
                Padding = New Padding(0, value, 0, 0)
                Invalidate()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return myImage
            End Get
            Set(ByVal value As Image)
                myImage = value
                Invalidate()
            End Set
        End Property

        <Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Public Property InnerContainer As UIPanelInnerContainer
            Get
                Return myInner
            End Get
            Set(ByVal value As UIPanelInnerContainer)
                If myInner IsNot Nothing Then Controls.Remove(myInner)
                myInner = value
                If value IsNot Nothing Then
                    value.Dock = DockStyle.Fill
                    Controls.Add(value)
                End If
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As New Rectangle(0, 0, Width, myCaptionHeight)
            e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, r)
            Dim x As Integer = 2
            If myImage IsNot Nothing Then
                Dim s As Integer = Math.Max(1, myCaptionHeight - 4)
                e.Graphics.DrawImage(myImage, New Rectangle(x, 2, s, s))
                x += s + 4
            End If
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(x, 0, Width - x, myCaptionHeight), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UIPanelInnerContainer
        Inherits Panel
    End Class

End Namespace
