' Stand-in for MyXPButton, a third-party XP-style button control the forms were designed with.
' It is a Windows Forms Button that keeps the properties the designers set and draws a plain face with
' its caption; the shapes and styles are not drawn.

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

    ' The button draws its own face, as the control it stands for does: Mono's plain Button leaves
    ' out a caption whose font is a little taller than the button's inside (9pt in 24 pixels).
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        System.Windows.Forms.ControlPaint.DrawButton(e.Graphics, ClientRectangle, If(Enabled, System.Windows.Forms.ButtonState.Normal, System.Windows.Forms.ButtonState.Inactive))
        If Not Image Is Nothing Then e.Graphics.DrawImage(Image, 4, (Height - Image.Height) \ 2)
        System.Windows.Forms.TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, System.Drawing.SystemColors.GrayText), System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.SingleLine)
    End Sub
End Class
