<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRemind
    Inherits WINBase.FormBase

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkR1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkR2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkR3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkR4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkR5 As System.Windows.Forms.CheckBox
    Protected Friend WithEvents bnOK As MyXPButton.MyXPButton
    Protected Friend WithEvents bnCancel As MyXPButton.MyXPButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkR10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkR9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkR7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkR8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkR6 As System.Windows.Forms.CheckBox

    'Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkR1 = New System.Windows.Forms.CheckBox
        Me.chkR2 = New System.Windows.Forms.CheckBox
        Me.chkR3 = New System.Windows.Forms.CheckBox
        Me.chkR4 = New System.Windows.Forms.CheckBox
        Me.chkR5 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkR10 = New System.Windows.Forms.CheckBox
        Me.chkR9 = New System.Windows.Forms.CheckBox
        Me.chkR7 = New System.Windows.Forms.CheckBox
        Me.chkR8 = New System.Windows.Forms.CheckBox
        Me.bnOK = New MyXPButton.MyXPButton
        Me.bnCancel = New MyXPButton.MyXPButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkR6 = New System.Windows.Forms.CheckBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkR1
        '
        Me.chkR1.Location = New System.Drawing.Point(48, 24)
        Me.chkR1.Name = "chkR1"
        Me.chkR1.Size = New System.Drawing.Size(312, 24)
        Me.chkR1.TabIndex = 0
        Me.chkR1.Text = "今日到期之上架中商品"
        '
        'chkR2
        '
        Me.chkR2.Location = New System.Drawing.Point(48, 24)
        Me.chkR2.Name = "chkR2"
        Me.chkR2.Size = New System.Drawing.Size(144, 24)
        Me.chkR2.TabIndex = 1
        Me.chkR2.Text = "未處理"
        '
        'chkR3
        '
        Me.chkR3.Location = New System.Drawing.Point(48, 48)
        Me.chkR3.Name = "chkR3"
        Me.chkR3.Size = New System.Drawing.Size(144, 24)
        Me.chkR3.TabIndex = 2
        Me.chkR3.Text = "已聯絡"
        '
        'chkR4
        '
        Me.chkR4.Location = New System.Drawing.Point(48, 72)
        Me.chkR4.Name = "chkR4"
        Me.chkR4.Size = New System.Drawing.Size(144, 24)
        Me.chkR4.TabIndex = 3
        Me.chkR4.Text = "已收款-未寄貨"
        '
        'chkR5
        '
        Me.chkR5.Location = New System.Drawing.Point(48, 96)
        Me.chkR5.Name = "chkR5"
        Me.chkR5.Size = New System.Drawing.Size(144, 24)
        Me.chkR5.TabIndex = 4
        Me.chkR5.Text = "未收款-已寄貨"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkR6)
        Me.GroupBox2.Controls.Add(Me.chkR10)
        Me.GroupBox2.Controls.Add(Me.chkR9)
        Me.GroupBox2.Controls.Add(Me.chkR7)
        Me.GroupBox2.Controls.Add(Me.chkR8)
        Me.GroupBox2.Controls.Add(Me.chkR2)
        Me.GroupBox2.Controls.Add(Me.chkR4)
        Me.GroupBox2.Controls.Add(Me.chkR5)
        Me.GroupBox2.Controls.Add(Me.chkR3)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(384, 152)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "訂單"
        '
        'chkR10
        '
        Me.chkR10.Location = New System.Drawing.Point(216, 96)
        Me.chkR10.Name = "chkR10"
        Me.chkR10.Size = New System.Drawing.Size(144, 24)
        Me.chkR10.TabIndex = 8
        Me.chkR10.Text = "客戶未給評價"
        '
        'chkR9
        '
        Me.chkR9.Location = New System.Drawing.Point(216, 72)
        Me.chkR9.Name = "chkR9"
        Me.chkR9.Size = New System.Drawing.Size(144, 24)
        Me.chkR9.TabIndex = 7
        Me.chkR9.Text = "未給客戶評價"
        '
        'chkR7
        '
        Me.chkR7.Location = New System.Drawing.Point(216, 24)
        Me.chkR7.Name = "chkR7"
        Me.chkR7.Size = New System.Drawing.Size(144, 24)
        Me.chkR7.TabIndex = 5
        Me.chkR7.Text = "已完成交易"
        '
        'chkR8
        '
        Me.chkR8.Location = New System.Drawing.Point(216, 48)
        Me.chkR8.Name = "chkR8"
        Me.chkR8.Size = New System.Drawing.Size(144, 24)
        Me.chkR8.TabIndex = 6
        Me.chkR8.Text = "棄標"
        '
        'bnOK
        '
        Me.bnOK.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.bnOK.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.bnOK.BtnStyle = MyXPButton.emunType.XPStyle.Default
        Me.bnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bnOK.Location = New System.Drawing.Point(232, 248)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.Size = New System.Drawing.Size(80, 26)
        Me.bnOK.TabIndex = 17
        Me.bnOK.Text = "確定(&Y)"
        '
        'bnCancel
        '
        Me.bnCancel.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.bnCancel.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.bnCancel.BtnStyle = MyXPButton.emunType.XPStyle.Default
        Me.bnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bnCancel.Location = New System.Drawing.Point(320, 248)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.Size = New System.Drawing.Size(80, 26)
        Me.bnCancel.TabIndex = 18
        Me.bnCancel.Text = "取消(&Z)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkR1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 64)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "上架商品"
        '
        'chkR6
        '
        Me.chkR6.Location = New System.Drawing.Point(48, 120)
        Me.chkR6.Name = "chkR6"
        Me.chkR6.Size = New System.Drawing.Size(144, 24)
        Me.chkR6.TabIndex = 9
        Me.chkR6.Text = "已收款-已寄貨"
        '
        'frmSetRemind
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 287)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.bnOK)
        Me.Controls.Add(Me.bnCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetRemind"
        Me.Text = "每日提醒設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
