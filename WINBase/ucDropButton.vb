''' <summary>
''' The small drop-arrow button beside a text box that opens a lookup list; the forms open the
''' list from its MouseDown.
''' </summary>
Public Class ucDropButton
    Inherits UserControl

    Private mTooltip As String = ""
    Private mTip As ToolTip

    Public Sub New()
        MyBase.New()
        ' ResizeRedraw repaints the whole arrow after each resize, and double buffering stops it
        ' flickering.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        Me.Size = New Size(20, 23)
    End Sub

    Public Property Tooltip() As String
        Get
            Return mTooltip
        End Get
        Set(ByVal value As String)
            mTooltip = value
            ' The ToolTip is made only on the first set, so a button never given a tooltip owns
            ' none.
            If mTip Is Nothing Then mTip = New ToolTip
            mTip.SetToolTip(Me, value)
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' A disabled button draws the arrow greyed out (Inactive).
        ControlPaint.DrawComboButton(e.Graphics, Me.ClientRectangle, IIf(Me.Enabled, ButtonState.Normal, ButtonState.Inactive))
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        ' OnPaint picks the arrow's state from Enabled, so it must repaint when Enabled changes.
        Me.Invalidate()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not mTip Is Nothing Then mTip.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
