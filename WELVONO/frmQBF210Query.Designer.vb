Partial Public Class frmQBF210Query

#Region " Windows Form Designer generated code "

    Friend WithEvents cboEndBrandNo As WINBase.ucDropButton
    Friend WithEvents cboBrandName As WINBase.ucDropButton
    Friend WithEvents cboBegBrandNo As WINBase.ucDropButton
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents txBrandName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbBrandID As System.Windows.Forms.Label

    'Form 覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboEndBrandNo = New WINBase.ucDropButton
        Me.cboBrandName = New WINBase.ucDropButton
        Me.cboBegBrandNo = New WINBase.ucDropButton
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.txBrandName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbBrandID = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 128)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboEndBrandNo)
        Me.GroupBox1.Controls.Add(Me.cboBrandName)
        Me.GroupBox1.Controls.Add(Me.cboBegBrandNo)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txBrandName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbBrandID)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 112)
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 128)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 4
        '
        'cboEndBrandNo
        '
        Me.cboEndBrandNo.Location = New System.Drawing.Point(336, 32)
        Me.cboEndBrandNo.Name = "cboEndBrandNo"
        Me.cboEndBrandNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndBrandNo.TabIndex = 219
        Me.cboEndBrandNo.Tooltip = "開窗查詢"
        '
        'cboBrandName
        '
        Me.cboBrandName.Location = New System.Drawing.Point(336, 64)
        Me.cboBrandName.Name = "cboBrandName"
        Me.cboBrandName.Size = New System.Drawing.Size(20, 23)
        Me.cboBrandName.TabIndex = 218
        Me.cboBrandName.Tooltip = "開窗查詢"
        '
        'cboBegBrandNo
        '
        Me.cboBegBrandNo.Location = New System.Drawing.Point(184, 32)
        Me.cboBegBrandNo.Name = "cboBegBrandNo"
        Me.cboBegBrandNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegBrandNo.TabIndex = 217
        Me.cboBegBrandNo.Tooltip = "開窗查詢"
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
        'txBrandName
        '
        Me.txBrandName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txBrandName.Location = New System.Drawing.Point(88, 64)
        Me.txBrandName.MaxLength = 50
        Me.txBrandName.Name = "txBrandName"
        Me.txBrandName.Size = New System.Drawing.Size(248, 23)
        Me.txBrandName.TabIndex = 2
        Me.txBrandName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(208, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 216
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 212
        Me.Label5.Text = "品牌名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbBrandID
        '
        Me.lbBrandID.Location = New System.Drawing.Point(24, 32)
        Me.lbBrandID.Name = "lbBrandID"
        Me.lbBrandID.Size = New System.Drawing.Size(64, 23)
        Me.lbBrandID.TabIndex = 211
        Me.lbBrandID.Text = "品牌代號"
        Me.lbBrandID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmQBF210Query
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 167)
        Me.Name = "frmQBF210Query"
        Me.Text = "品牌資料"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
