' Stand-in for MetroFramework.Forms: a plain Windows Forms window.
Namespace Forms

    Public Enum MetroFormBorderStyle
        None
        FixedSingle
    End Enum

    Public Enum MetroFormShadowType
        None
        Flat
        DropShadow
        SystemShadow
        AeroShadow
    End Enum

    Public Class MetroForm
        Inherits Form

        ''' <summary>
        ''' These five are only stored; MetroFramework's form draws its own frame and shadow from
        ''' them.
        ''' </summary>
        Public Property Style As MetroColorStyle
        Public Property Theme As MetroThemeStyle
        Public Property BorderStyle As MetroFormBorderStyle
        Public Property Movable As Boolean = True
        Public Property ShadowType As MetroFormShadowType

        Public Property Resizable As Boolean
            Get
                Return FormBorderStyle = FormBorderStyle.Sizable
            End Get
            Set(value As Boolean)
                FormBorderStyle = If(value, FormBorderStyle.Sizable, FormBorderStyle.FixedSingle)
                MaximizeBox = value
            End Set
        End Property
    End Class

End Namespace
