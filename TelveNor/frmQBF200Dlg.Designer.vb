Partial Class frmQBF200Dlg
  Inherits WINBase.PrintFormBase
#Region " Component Vars & Properties"
  Friend WithEvents txEndID As System.Windows.Forms.TextBox
  Friend WithEvents txBegID As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents lbCategoryID As System.Windows.Forms.Label
  Friend WithEvents cboEndCategoryNo As WINBase.ucDropButton
  Friend WithEvents cboCategoryName As WINBase.ucDropButton
  Friend WithEvents cboBegCategoryNo As WINBase.ucDropButton
  Friend WithEvents txCategoryName As System.Windows.Forms.TextBox
  Private components As System.ComponentModel.IContainer
#End Region

#Region " Windows Form Designer generated code "

    '覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboEndCategoryNo = New WINBase.ucDropButton
        Me.cboCategoryName = New WINBase.ucDropButton
        Me.cboBegCategoryNo = New WINBase.ucDropButton
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.txCategoryName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbCategoryID = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboEndCategoryNo)
        Me.GroupBox1.Controls.Add(Me.cboCategoryName)
        Me.GroupBox1.Controls.Add(Me.cboBegCategoryNo)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txCategoryName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbCategoryID)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 112)
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 128)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 3
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 128)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 4
        '
        'cboEndCategoryNo
        '
        Me.cboEndCategoryNo.Location = New System.Drawing.Point(336, 32)
        Me.cboEndCategoryNo.Name = "cboEndCategoryNo"
        Me.cboEndCategoryNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndCategoryNo.TabIndex = 201
        Me.cboEndCategoryNo.TabStop = False
        Me.cboEndCategoryNo.Tooltip = "開窗查詢"
        '
        'cboCategoryName
        '
        Me.cboCategoryName.Location = New System.Drawing.Point(336, 64)
        Me.cboCategoryName.Name = "cboCategoryName"
        Me.cboCategoryName.Size = New System.Drawing.Size(20, 23)
        Me.cboCategoryName.TabIndex = 200
        Me.cboCategoryName.TabStop = False
        Me.cboCategoryName.Tooltip = "開窗查詢"
        '
        'cboBegCategoryNo
        '
        Me.cboBegCategoryNo.Location = New System.Drawing.Point(184, 32)
        Me.cboBegCategoryNo.Name = "cboBegCategoryNo"
        Me.cboBegCategoryNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegCategoryNo.TabIndex = 199
        Me.cboBegCategoryNo.TabStop = False
        Me.cboBegCategoryNo.Tooltip = "開窗查詢"
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(240, 32)
        Me.txEndID.MaxLength = 10
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 1
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 32)
        Me.txBegID.MaxLength = 10
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 0
        Me.txBegID.Text = ""
        '
        'txCategoryName
        '
        Me.txCategoryName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txCategoryName.Location = New System.Drawing.Point(88, 64)
        Me.txCategoryName.MaxLength = 100
        Me.txCategoryName.Name = "txCategoryName"
        Me.txCategoryName.Size = New System.Drawing.Size(248, 23)
        Me.txCategoryName.TabIndex = 2
        Me.txCategoryName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(208, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 198
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 194
        Me.Label5.Text = "類別名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCategoryID
        '
        Me.lbCategoryID.Location = New System.Drawing.Point(24, 32)
        Me.lbCategoryID.Name = "lbCategoryID"
        Me.lbCategoryID.Size = New System.Drawing.Size(64, 23)
        Me.lbCategoryID.TabIndex = 193
        Me.lbCategoryID.Text = "類別代號"
        Me.lbCategoryID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmQBF200Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 167)
        Me.Name = "frmQBF200Dlg"
        Me.Text = "類別資料一覽表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
