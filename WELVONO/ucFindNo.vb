' Makes a user control that sizes itself to its inner FindNo control, reports clicks on that inner
' control as its own Click event, and exposes a Tooltip property that stores the hint text and
' shows it on FindNo through ToolTip1.
Imports System.ComponentModel

Public Class ucFindNo

    Private _Tooltip As String = "搜尋號碼"
    Private Sub ucFindNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Height = FindNo.Height
        Me.Width = FindNo.Width
    End Sub

    Private Sub FindNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindNo.Click
        ' Passes Me rather than sender, so subscribers receive this control, not the inner FindNo.
        ucFindNo_Click(Me, e)
    End Sub

#Region "點擊事件"
    ''' <summary>
    ''' 宣告 Click 事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Friend Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Friend Event Click As ClickEventHandler

    Private Sub ucFindNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        ''引發 Click 事件
        RaiseEvent Click(sender, e)
    End Sub
#End Region

#Region "設定屬性"
    ''' <summary>
    ''' 提示工具顯示的文字
    ''' </summary>
    ''' <remarks></remarks>
    <CategoryAttribute("FindNo"), _
    DescriptionAttribute("提示工具")> _
    Public Property Tooltip() As String
        Get
            Return Me._Tooltip
        End Get
        Set(ByVal VALUE As String)
            Me._Tooltip = VALUE
            ' Only the setter applies the text to FindNo, so the field's default value is not
            ' shown until a value is assigned.
            ToolTip1.SetToolTip(Me.FindNo, VALUE)
        End Set
    End Property

#End Region
End Class
