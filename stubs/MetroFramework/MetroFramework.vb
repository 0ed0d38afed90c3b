' Stand-in for the MetroFramework (MetroModernUI) library: only the members that the program calls,
' doing the plain work with Windows Forms.
Public Enum MetroColorStyle
    [Default]
    Black
    White
    Silver
    Blue
    Green
    Lime
    Teal
    Orange
    Brown
    Pink
    Magenta
    Purple
    Red
    Yellow
End Enum

Public Enum MetroThemeStyle
    [Default]
    Light
    Dark
End Enum

Public Enum MetroButtonSize
    Small
    Medium
    Tall
End Enum

Public Enum MetroLabelWeight
    Light
    Regular
    Bold
End Enum

Public NotInheritable Class MetroMessageBox
    Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(owner, text, caption, buttons, icon)
    End Function
End Class

Friend Module StyleColors
    ' The colour that a style names; the default style is blue.
    Friend Function StyleColor(style As MetroColorStyle) As Color
        If style = MetroColorStyle.Default Then Return Color.SteelBlue
        Return Color.FromName(style.ToString())
    End Function
End Module
