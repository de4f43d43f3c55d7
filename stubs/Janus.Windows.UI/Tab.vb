' Stand-in for Janus.Windows.UI.Tab (vendor library not available): a tab control (TabControl)
' whose pages switch and that raises SelectedTabChanged with the new and the previous page.
Imports System.ComponentModel
Imports Janus.Windows.UI

Namespace Janus.Windows.UI.Tab

    Public Enum TabVisualStyle
        Standard
        Office2003
        Office2007
        Office2010
    End Enum

    Public Class TabEventArgs
        Inherits EventArgs

        Public Sub New(ByVal page As UITabPage, ByVal previousPage As UITabPage)
            Me.Page = page
            Me.PreviousPage = previousPage
        End Sub

        Public ReadOnly Property Page As UITabPage
        Public ReadOnly Property PreviousPage As UITabPage
    End Class

    Public Delegate Sub TabEventHandler(ByVal sender As Object, ByVal e As TabEventArgs)

    Public Class TabStateStyles
        Public ReadOnly Property FormatStyle As New FormatStyle()
        Public ReadOnly Property SelectedFormatStyle As New FormatStyle()
    End Class

    Public Class UITab
        Inherits TabControl
        Implements ISupportInitialize

        Private myPages As UITabPageCollection
        Private myLastPage As UITabPage
        Private myInit As Boolean
        Private ReadOnly myImages As New ImageList()

        Public Sub New()
            ImageList = myImages
        End Sub

        Public Event SelectedTabChanged As TabEventHandler

        ''' <summary>
        ''' These four are stored only and change nothing in how this stub draws its tabs, unlike
        ''' Janus, where the first tab offset, the visual style and the format styles shape the tab
        ''' strip.
        ''' </summary>
        Public Property FirstTabOffset As Integer
        Public Property VisualStyle As TabVisualStyle = TabVisualStyle.Standard
        Public ReadOnly Property TabsStateStyles As New TabStateStyles()
        Public ReadOnly Property TabStripFormatStyle As New FormatStyle()

        Public Property ImageSize As Size
            Get
                Return myImages.ImageSize
            End Get
            Set(ByVal value As Size)
                myImages.ImageSize = value
                RefreshIcons()
            End Set
        End Property

        Public Shadows ReadOnly Property TabPages As UITabPageCollection
            Get
                If myPages Is Nothing Then myPages = New UITabPageCollection(Me)
                Return myPages
            End Get
        End Property

        Public Shadows Property SelectedTab As UITabPage
            Get
                Return TryCast(MyBase.SelectedTab, UITabPage)
            End Get
            Set(ByVal value As UITabPage)
                MyBase.SelectedTab = value
            End Set
        End Property

        ' Each page's icon is shown on its tab.
        Friend Sub RefreshIcons()
            myImages.Images.Clear()
            For Each p As TabPage In MyBase.TabPages
                Dim up As UITabPage = TryCast(p, UITabPage)
                If up IsNot Nothing AndAlso up.Icon IsNot Nothing Then
                    myImages.Images.Add(up.Icon)
                    p.ImageIndex = myImages.Images.Count - 1
                Else
                    p.ImageIndex = -1
                End If
            Next
        End Sub

        Private Sub NotifySelection()
            If myInit OrElse Not IsHandleCreated Then Return
            Dim current As UITabPage = SelectedTab
            If current Is myLastPage Then Return
            Dim previous As UITabPage = myLastPage
            myLastPage = current
            RaiseEvent SelectedTabChanged(Me, New TabEventArgs(current, previous))
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            NotifySelection()
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            RefreshIcons()
            NotifySelection()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            myInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            myInit = False
            RefreshIcons()
        End Sub
    End Class

    ''' <summary>The pages of a UITab, reached by index or by name.</summary>
    Public Class UITabPageCollection
        Implements IEnumerable

        Private ReadOnly myTab As UITab

        Friend Sub New(ByVal tab As UITab)
            myTab = tab
        End Sub

        Private ReadOnly Property Pages As TabControl.TabPageCollection
            Get
                Return CType(myTab, TabControl).TabPages
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UITabPage
            Get
                Return TryCast(Pages(index), UITabPage)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal key As String) As UITabPage
            Get
                For Each p As TabPage In Pages
                    Dim up As UITabPage = TryCast(p, UITabPage)
                    If up IsNot Nothing AndAlso (String.Equals(up.Name, key, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(up.Key, key, StringComparison.OrdinalIgnoreCase)) Then Return up
                Next
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        Public Sub Add(ByVal page As UITabPage)
            Pages.Add(page)
            myTab.RefreshIcons()
        End Sub

        Public Sub AddRange(ByVal pages As UITabPage())
            Me.Pages.AddRange(pages)
            myTab.RefreshIcons()
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            Pages.RemoveAt(index)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Pages.GetEnumerator()
        End Function
    End Class

    Public Class UITabPage
        Inherits TabPage

        Private myIcon As Icon
        Private myTabVisible As Boolean = True
        Private myHiddenFrom As TabControl
        Private myHiddenIndex As Integer

        Public Property Key As String = ""

        Public Property Icon As Icon
            Get
                Return myIcon
            End Get
            Set(ByVal value As Icon)
                myIcon = value
                Dim t As UITab = TryCast(Parent, UITab)
                If t IsNot Nothing Then t.RefreshIcons()
            End Set
        End Property

        ''' <summary>The position of the page in its tab control, or -1.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Dim t As TabControl = TryCast(Parent, TabControl)
                If t Is Nothing Then Return -1
                Return t.TabPages.IndexOf(Me)
            End Get
        End Property

        ''' <summary>A hidden page leaves the tab strip and comes back at its old place.</summary>
        Public Property TabVisible As Boolean
            Get
                Return myTabVisible
            End Get
            Set(ByVal value As Boolean)
                If value = myTabVisible Then Return
                myTabVisible = value
                ' Hiding takes the page out of TabPages. While hidden, Count and indexed access
                ' skip it and Index gives -1, whereas Janus keeps a hidden page in its collection
                ' and only hides its tab.
                If Not value Then
                    myHiddenFrom = TryCast(Parent, TabControl)
                    If myHiddenFrom IsNot Nothing Then
                        myHiddenIndex = myHiddenFrom.TabPages.IndexOf(Me)
                        myHiddenFrom.TabPages.Remove(Me)
                    End If
                ElseIf myHiddenFrom IsNot Nothing Then
                    myHiddenFrom.TabPages.Insert(Math.Min(myHiddenIndex, myHiddenFrom.TabPages.Count), Me)
                    Dim t As UITab = TryCast(myHiddenFrom, UITab)
                    If t IsNot Nothing Then t.RefreshIcons()
                    myHiddenFrom = Nothing
                End If
            End Set
        End Property
    End Class

End Namespace
