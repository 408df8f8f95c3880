<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFindNo
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents FindNo As System.Windows.Forms.PictureBox

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ucFindNo))
        Me.FindNo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'FindNo
        '
        Me.FindNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.FindNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FindNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FindNo.Image = CType(resources.GetObject("FindNo.Image"), System.Drawing.Image)
        Me.FindNo.Location = New System.Drawing.Point(0, 0)
        Me.FindNo.Name = "FindNo"
        Me.FindNo.Size = New System.Drawing.Size(18, 18)
        Me.FindNo.TabIndex = 105
        Me.FindNo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.FindNo, "搜尋號碼")
        '
        'ucFindNo
        '
        Me.Controls.Add(Me.FindNo)
        Me.Name = "ucFindNo"
        Me.Size = New System.Drawing.Size(32, 32)
        Me.ResumeLayout(False)

    End Sub

End Class
