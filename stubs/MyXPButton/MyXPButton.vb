' Stand-in for MyXPButton, a third-party XP-style button control the forms were designed with.
' It is a plain Windows Forms Button that keeps the properties the designers set; the shapes and
' styles are not drawn.

''' <summary>The shapes and styles the designers choose from.</summary>
Public Class emunType
    Public Enum BtnShape
        Rectangle
    End Enum

    Public Enum XPStyle
        [Default]
        DefaultOffice
        DefaultOffice2003
        DotNET
        DropDown
        NoBorder
        Silver
        Standard
        [System]
        UseVS2003Style
        UseVS2005Style
        XPDefault
    End Enum
End Class

Public Class MyXPButton
    Inherits System.Windows.Forms.Button

    Public Property AdjustImageLocation As System.Drawing.Point
    Public Property BtnShape As emunType.BtnShape = emunType.BtnShape.Rectangle
    Public Property BtnStyle As emunType.XPStyle = emunType.XPStyle.Default
End Class
