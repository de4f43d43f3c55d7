' Stand-in for C1CommandHolder of the ComponentOne assembly C1.Win.C1Command: the component that holds
' a form's commands. The project only places it on a form and sets its Owner.
Imports System.ComponentModel

Namespace C1.Win.C1Command
    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>The form whose commands this holder keeps.</summary>
        Public Property Owner As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
