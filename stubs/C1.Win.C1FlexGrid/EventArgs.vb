' Stand-in for the event argument classes and the embedded-editor interface of the ComponentOne grid
' C1.Win.C1FlexGrid, with the members the project's handlers read.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid
    Public Class RowColEventArgs
        Inherits EventArgs
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer
        Public Property Cancel As Boolean

        Public Sub New(row As Integer, col As Integer)
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        ''' <summary>
        ''' Nothing in this stub sets Checkbox, so it always reads CheckEnum.None. In the
        ''' ComponentOne grid it reports the new check state of the check-box cell being edited.
        ''' </summary>
        Public ReadOnly Property Checkbox As CheckEnum

        Public Sub New(row As Integer, col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class

    Public Class KeyEditEventArgs
        Inherits KeyEventArgs
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer

        Public Sub New(row As Integer, col As Integer, e As KeyEventArgs)
            MyBase.New(e.KeyData)
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property
    End Class

    Public Class KeyPressEditEventArgs
        Inherits KeyPressEventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer

        Public Sub New(row As Integer, col As Integer, keyChar As Char)
            MyBase.New(keyChar)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
        Public ReadOnly Property OldRange As CellRange
        Public ReadOnly Property NewRange As CellRange

        Public Sub New(oldRange As CellRange, newRange As CellRange)
            Me.OldRange = oldRange
            Me.NewRange = newRange
        End Sub
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
        Public Property Handled As Boolean
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Order As SortFlags

        Public Sub New(col As Integer, order As SortFlags)
            Me.Col = col
            Me.Order = order
        End Sub
    End Class

    Public Class DragRowColEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Position As Integer

        Public Sub New(row As Integer, col As Integer, position As Integer)
            Me.Row = row
            Me.Col = col
            Me.Position = position
        End Sub
    End Class

    Public Class BeforeMouseDownEventArgs
        Inherits MouseEventArgs
        Public Property Cancel As Boolean

        Public Sub New(e As MouseEventArgs)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
        End Sub
    End Class

    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public Property Text As String
        Public Property Image As Image
        Public Property Style As CellStyle
        Public Property Handled As Boolean

        Public Sub New(row As Integer, col As Integer, g As Graphics, bounds As Rectangle, text As String, style As CellStyle)
            Me.Row = row : Me.Col = col : Me.Graphics = g : Me.Bounds = bounds
            Me.Text = text : Me.Style = style
        End Sub

        ''' <summary>
        ''' The body here is empty, so a handler that calls DrawCell gets nothing painted. In the
        ''' ComponentOne grid, DrawCell paints the cell's default content.
        ''' </summary>
        Public Sub DrawCell()
        End Sub
    End Class

    Public Delegate Sub RowColEventHandler(sender As Object, e As RowColEventArgs)
    Public Delegate Sub ValidateEditEventHandler(sender As Object, e As ValidateEditEventArgs)
    Public Delegate Sub KeyEditEventHandler(sender As Object, e As KeyEditEventArgs)
    Public Delegate Sub KeyPressEditEventHandler(sender As Object, e As KeyPressEditEventArgs)
    Public Delegate Sub RangeEventHandler(sender As Object, e As RangeEventArgs)
    Public Delegate Sub SortColEventHandler(sender As Object, e As SortColEventArgs)
    Public Delegate Sub DragRowColEventHandler(sender As Object, e As DragRowColEventArgs)
    Public Delegate Sub BeforeMouseDownEventHandler(sender As Object, e As BeforeMouseDownEventArgs)
    Public Delegate Sub OwnerDrawCellEventHandler(sender As Object, e As OwnerDrawCellEventArgs)

    ''' <summary>A control that edits grid cells (set as a column's Editor).</summary>
    Public Interface IC1EmbeddedEditor
        Sub C1EditorInitialize(value As Object, editorAttributes As IDictionary)
        Function C1EditorGetValue() As Object
        Function C1EditorValueIsValid() As Boolean
        Sub C1EditorUpdateBounds(rc As Rectangle)
        Function C1EditorKeyDownFinishEdit(e As KeyEventArgs) As Boolean
        Function C1EditorFormat(value As Object, mask As String) As String
        Function C1EditorGetStyle() As System.Drawing.Design.UITypeEditorEditStyle
    End Interface
End Namespace
