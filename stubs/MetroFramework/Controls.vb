' Stand-in for MetroFramework.Controls: each control is its Windows Forms counterpart.
Namespace Controls

    ''' <summary>
    ''' Style, Theme, FontSize and Highlight are only stored; MetroFramework's button paints itself
    ''' from them.
    ''' </summary>
    Public Class MetroButton
        Inherits Button
        Public Property Style As MetroColorStyle
        Public Property Theme As MetroThemeStyle
        Public Property UseSelectable As Boolean
        Public Property UseStyleColors As Boolean
        Public Property FontSize As MetroButtonSize
        Public Property Highlight As Boolean
    End Class

    Public Class MetroLabel
        Inherits Label
        Private _style As MetroColorStyle
        Private _useStyleColors As Boolean

        Public Property Theme As MetroThemeStyle
        Public Property FontWeight As MetroLabelWeight
        Public Property UseCustomBackColor As Boolean
        Public Property UseCustomForeColor As Boolean
        Public Property WrapToLine As Boolean

        Public Property Style As MetroColorStyle
            Get
                Return _style
            End Get
            Set(value As MetroColorStyle)
                _style = value
                Colorea()
            End Set
        End Property

        Public Property UseStyleColors As Boolean
            Get
                Return _useStyleColors
            End Get
            Set(value As Boolean)
                _useStyleColors = value
                Colorea()
            End Set
        End Property

        ' With UseStyleColors the label takes its style's colour as background.
        Private Sub Colorea()
            ' MetroFramework's label uses the style colour for its text instead and leaves the
            ' background alone.
            If _useStyleColors Then BackColor = StyleColor(_style)
        End Sub
    End Class

    Public Class MetroTextBox
        Inherits TextBox
        Public Property Style As MetroColorStyle
        Public Property UseSelectable As Boolean
        Public Property UseStyleColors As Boolean
        ''' <summary>
        ''' Only stored; MetroFramework's text box shows PromptText as a hint while it is empty.
        ''' </summary>
        Public Property PromptText As String
    End Class

    Public Class MetroComboBox
        Inherits ComboBox
        Public Property Style As MetroColorStyle
        Public Property UseSelectable As Boolean

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub
    End Class

    Public Class MetroPanel
        Inherits Panel
        Public Property Style As MetroColorStyle
        Public Property UseStyleColors As Boolean
        Public Property HorizontalScrollbarBarColor As Boolean
        Public Property HorizontalScrollbarHighlightOnWheel As Boolean
        Public Property HorizontalScrollbarSize As Integer
        Public Property VerticalScrollbarBarColor As Boolean
        Public Property VerticalScrollbarHighlightOnWheel As Boolean
        Public Property VerticalScrollbarSize As Integer
    End Class

    ' A tile: a panel in its style's colour that shows its title at the bottom.
    Public Class MetroTile
        Inherits Panel
        Private _style As MetroColorStyle
        Public Property ActiveControl As Control
        Public Property UseSelectable As Boolean

        Public Sub New()
            BackColor = StyleColor(_style)
            ForeColor = Color.White
        End Sub

        Public Property Style As MetroColorStyle
            Get
                Return _style
            End Get
            Set(value As MetroColorStyle)
                _style = value
                BackColor = StyleColor(value)
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Point(3, Height - Font.Height - 4), ForeColor)
        End Sub
    End Class

    ' A toggle: a check box that reads On or Off.
    Public Class MetroToggle
        Inherits CheckBox
        Public Property Style As MetroColorStyle
        Public Property UseSelectable As Boolean
        Public Property DisplayFocus As Boolean

        ''' <summary>
        ''' Text is set only when Checked changes, so a new toggle shows no text; MetroFramework's
        ''' toggle shows Off from the start.
        ''' </summary>
        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            Text = If(Checked, "On", "Off")
            MyBase.OnCheckedChanged(e)
        End Sub
    End Class

End Namespace
