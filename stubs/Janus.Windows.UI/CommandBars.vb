' Stand-in for Janus.Windows.UI.CommandBars (vendor library not available): a command manager
' whose commands appear in their context menus (ContextMenuStrip) and raise CommandClick with the
' command that was clicked. A command in a menu is a copy of the manager's command with the same
' Key and takes its text, image, Enabled and Visible from it unless it sets them itself.
Imports System.ComponentModel
Imports Janus.Windows.UI

Namespace Janus.Windows.UI.CommandBars

    Public Enum CommandType
        Command
        Separator
    End Enum

    Public Class CommandEventArgs
        Inherits EventArgs

        Private ReadOnly myCommand As UICommand

        Public Sub New(ByVal command As UICommand)
            myCommand = command
        End Sub

        Public ReadOnly Property Command As UICommand
            Get
                Return myCommand
            End Get
        End Property
    End Class

    Public Delegate Sub CommandEventHandler(ByVal sender As Object, ByVal e As CommandEventArgs)

    Public Class UICommand
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub

        Public Property Key As String = ""
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property CommandType As CommandType = CommandType.Command
        Public Property Icon As Icon
        Public Property Image As Image
        Public Property Enabled As InheritableBoolean = InheritableBoolean.Default
        Public Property Visible As InheritableBoolean = InheritableBoolean.Default
        Public Property TagString As String = ""

        ' The command manager that holds the master of this command (the command with the same key).
        Friend Property CommandManager As UICommandManager

        Private Function Master() As UICommand
            If CommandManager Is Nothing Then Return Nothing
            Dim m As UICommand = CommandManager.Commands(Key)
            If m Is Me Then Return Nothing
            Return m
        End Function

        Friend Function ShownText() As String
            Dim m As UICommand = Master()
            If String.IsNullOrEmpty(Text) AndAlso m IsNot Nothing Then Return m.Text
            Return Text
        End Function

        Friend Function ShownImage() As Image
            Dim own As Image = If(Image, If(Icon IsNot Nothing, Icon.ToBitmap(), Nothing))
            If own Is Nothing AndAlso Master() IsNot Nothing Then Return Master().ShownImage()
            Return own
        End Function

        Friend Function IsEnabled() As Boolean
            If Enabled <> InheritableBoolean.Default Then Return Enabled = InheritableBoolean.True
            Dim m As UICommand = Master()
            Return m Is Nothing OrElse m.IsEnabled()
        End Function

        Friend Function IsVisible() As Boolean
            If Visible <> InheritableBoolean.Default Then Return Visible = InheritableBoolean.True
            Dim m As UICommand = Master()
            Return m Is Nothing OrElse m.IsVisible()
        End Function

        Public Overrides Function ToString() As String
            Return Key
        End Function
    End Class

    Public Class UICommandCollection
        Inherits System.Collections.ObjectModel.Collection(Of UICommand)

        Private ReadOnly myManager As UICommandManager
        Private ReadOnly myMenu As UIContextMenu

        Friend Sub New(ByVal manager As UICommandManager, ByVal menu As UIContextMenu)
            myManager = manager
            myMenu = menu
        End Sub

        ''' <summary>The command with this key, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal key As String) As UICommand
            Get
                For Each c As UICommand In Me
                    If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Public Sub AddRange(ByVal commands As UICommand())
            For Each c As UICommand In commands
                Add(c)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UICommand)
            MyBase.InsertItem(index, item)
            If myManager IsNot Nothing Then item.CommandManager = myManager
            If myMenu IsNot Nothing AndAlso myMenu.CommandManager IsNot Nothing Then item.CommandManager = myMenu.CommandManager
        End Sub
    End Class

    Public Class UIContextMenu
        Inherits Component
        Implements ISupportInitialize

        Private myCommandManager As UICommandManager
        Private myStrip As ContextMenuStrip

        Public Sub New()
            Commands = New UICommandCollection(Nothing, Me)
        End Sub

        Public Event CommandClick As CommandEventHandler

        Public ReadOnly Property Commands As UICommandCollection
        Public Property Key As String = ""
        Public Property SmallImageSize As Size = New Size(16, 16)
        ''' <summary>
        ''' LargeImageSize is never read in this stub, and only SmallImageSize reaches the strip, as
        ''' ImageScalingSize when it opens.
        ''' </summary>
        Public Property LargeImageSize As Size = New Size(32, 32)
        ''' <summary>
        ''' UseThemes and VisualStyle are only stored and nothing reads them, so the menu always
        ''' draws as a default ContextMenuStrip; in Janus they choose the theme and painting style
        ''' of the menu.
        ''' </summary>
        Public Property UseThemes As InheritableBoolean = InheritableBoolean.Default
        Public Property VisualStyle As VisualStyle = VisualStyle.Standard

        Public Property CommandManager As UICommandManager
            Get
                Return myCommandManager
            End Get
            Set(ByVal value As UICommandManager)
                myCommandManager = value
                For Each c As UICommand In Commands
                    c.CommandManager = value
                Next
            End Set
        End Property

        ''' <summary>The menu strip that shows the visible commands; it is filled each time it opens.</summary>
        Friend ReadOnly Property Strip As ContextMenuStrip
            Get
                If myStrip Is Nothing Then
                    myStrip = New ContextMenuStrip()
                    myStrip.Items.Add(New ToolStripSeparator()) ' lets the strip open; replaced on Opening
                    AddHandler myStrip.Opening, AddressOf Strip_Opening
                End If
                Return myStrip
            End Get
        End Property

        Public Sub Show(ByVal control As Control, ByVal position As Point)
            Strip.Show(control, position)
        End Sub

        Private Sub Strip_Opening(ByVal sender As Object, ByVal e As CancelEventArgs)
            myStrip.Items.Clear()
            myStrip.ImageScalingSize = SmallImageSize
            For Each c As UICommand In Commands
                If Not c.IsVisible() Then Continue For
                If c.CommandType = CommandType.Separator Then
                    If myStrip.Items.Count > 0 AndAlso Not TypeOf myStrip.Items(myStrip.Items.Count - 1) Is ToolStripSeparator Then
                        myStrip.Items.Add(New ToolStripSeparator())
                    End If
                Else
                    Dim item As New ToolStripMenuItem(c.ShownText(), c.ShownImage())
                    item.Enabled = c.IsEnabled()
                    item.Tag = c
                    AddHandler item.Click, AddressOf Item_Click
                    myStrip.Items.Add(item)
                End If
            Next
            If myStrip.Items.Count > 0 AndAlso TypeOf myStrip.Items(myStrip.Items.Count - 1) Is ToolStripSeparator Then
                myStrip.Items.RemoveAt(myStrip.Items.Count - 1)
            End If
            e.Cancel = myStrip.Items.Count = 0
        End Sub

        Private Sub Item_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CommandClick(Me, New CommandEventArgs(CType(CType(sender, ToolStripItem).Tag, UICommand)))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso myStrip IsNot Nothing Then myStrip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class UIContextMenuCollection
        Inherits System.Collections.ObjectModel.Collection(Of UIContextMenu)

        Private ReadOnly myManager As UICommandManager

        Friend Sub New(ByVal manager As UICommandManager)
            myManager = manager
        End Sub

        Public Sub AddRange(ByVal menus As UIContextMenu())
            For Each m As UIContextMenu In menus
                Add(m)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UIContextMenu)
            MyBase.InsertItem(index, item)
            If item.CommandManager Is Nothing Then item.CommandManager = myManager
        End Sub
    End Class

    Public Class UICommandManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
            Commands = New UICommandCollection(Me, Nothing)
            ContextMenus = New UIContextMenuCollection(Me)
            EditContextMenu = New UIContextMenu()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public ReadOnly Property Commands As UICommandCollection
        Public ReadOnly Property ContextMenus As UIContextMenuCollection
        Public ReadOnly Property EditContextMenu As UIContextMenu
        ''' <summary>
        ''' ContainerControl, Id and the four rebars are kept here but no code reads them, so no
        ''' command bars are built or docked; in Janus the manager lays out its command bars in
        ''' these rebars on the container.
        ''' </summary>
        Public Property ContainerControl As Control
        Public Property Id As Guid
        Public Property TopRebar As UIRebar
        Public Property BottomRebar As UIRebar
        Public Property LeftRebar As UIRebar
        Public Property RightRebar As UIRebar

        ''' <summary>Shows the menu when the control is right-clicked.</summary>
        Public Sub SetContextMenu(ByVal control As Control, ByVal menu As UIContextMenu)
            control.ContextMenuStrip = If(menu Is Nothing, Nothing, menu.Strip)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The docking strip at one side of the container that holds command bars.</summary>
    Public Class UIRebar
        Inherits Panel
        Implements ISupportInitialize

        ''' <summary>
        ''' CommandManager is stored but never used, so the rebar behaves as an empty Panel that
        ''' holds no command bars.
        ''' </summary>
        Public Property CommandManager As UICommandManager

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
