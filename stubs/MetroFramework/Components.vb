' Stand-in for MetroFramework.Components.
Imports System.ComponentModel

Namespace Components

    ' Gives a plain Windows Forms control the light theme's colours.
    Public Class MetroStyleExtender
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetApplyMetroTheme(control As Control, value As Boolean)
            If value Then
                control.BackColor = Color.White
                control.ForeColor = Color.Black
            End If
        End Sub
    End Class

    Public Class MetroStyleManager
        Inherits Component
        Implements ISupportInitialize

        ''' <summary>
        ''' Only stored; MetroFramework's manager applies its style and theme to the owner form.
        ''' </summary>
        Public Property Owner As Form

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
