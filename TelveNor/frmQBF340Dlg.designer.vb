Partial Class frmQBF340Dlg
    Inherits WINBase.PrintFormBase

    'Form 覆寫 Dispose 以清除元件清單。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txEndItemNo As System.Windows.Forms.TextBox
    Friend WithEvents txBegItemNo As System.Windows.Forms.TextBox
    Friend WithEvents cboEndBidNo As WINBase.ucDropButton
    Friend WithEvents cboBegBidNo As WINBase.ucDropButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkNonEnd As System.Windows.Forms.CheckBox
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents txSiteName As System.Windows.Forms.TextBox
    Friend WithEvents txBidQTY As System.Windows.Forms.TextBox
    Friend WithEvents cboEndItemNo As WINBase.ucDropButton
    Friend WithEvents cboSiteName As WINBase.ucDropButton
    Friend WithEvents cboBegItemNo As WINBase.ucDropButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    'NOTE: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txEndItemNo = New System.Windows.Forms.TextBox
        Me.txBegItemNo = New System.Windows.Forms.TextBox
        Me.cboEndBidNo = New WINBase.ucDropButton
        Me.cboBegBidNo = New WINBase.ucDropButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkNonEnd = New System.Windows.Forms.CheckBox
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.txSiteName = New System.Windows.Forms.TextBox
        Me.txBidQTY = New System.Windows.Forms.TextBox
        Me.cboEndItemNo = New WINBase.ucDropButton
        Me.cboSiteName = New WINBase.ucDropButton
        Me.cboBegItemNo = New WINBase.ucDropButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 216)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 7
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 216)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txEndItemNo)
        Me.GroupBox1.Controls.Add(Me.txBegItemNo)
        Me.GroupBox1.Controls.Add(Me.cboEndBidNo)
        Me.GroupBox1.Controls.Add(Me.cboBegBidNo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.chkNonEnd)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txSiteName)
        Me.GroupBox1.Controls.Add(Me.txBidQTY)
        Me.GroupBox1.Controls.Add(Me.cboEndItemNo)
        Me.GroupBox1.Controls.Add(Me.cboSiteName)
        Me.GroupBox1.Controls.Add(Me.cboBegItemNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 200)
        '
        'txEndItemNo
        '
        Me.txEndItemNo.Location = New System.Drawing.Point(240, 96)
        Me.txEndItemNo.MaxLength = 20
        Me.txEndItemNo.Name = "txEndItemNo"
        Me.txEndItemNo.Size = New System.Drawing.Size(96, 23)
        Me.txEndItemNo.TabIndex = 4
        Me.txEndItemNo.Text = ""
        '
        'txBegItemNo
        '
        Me.txBegItemNo.Location = New System.Drawing.Point(88, 96)
        Me.txBegItemNo.MaxLength = 20
        Me.txBegItemNo.Name = "txBegItemNo"
        Me.txBegItemNo.Size = New System.Drawing.Size(96, 23)
        Me.txBegItemNo.TabIndex = 3
        Me.txBegItemNo.Text = ""
        '
        'cboEndBidNo
        '
        Me.cboEndBidNo.Location = New System.Drawing.Point(336, 32)
        Me.cboEndBidNo.Name = "cboEndBidNo"
        Me.cboEndBidNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndBidNo.TabIndex = 280
        Me.cboEndBidNo.TabStop = False
        Me.cboEndBidNo.Tooltip = "開窗查詢"
        '
        'cboBegBidNo
        '
        Me.cboBegBidNo.Location = New System.Drawing.Point(184, 32)
        Me.cboBegBidNo.Name = "cboBegBidNo"
        Me.cboBegBidNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegBidNo.TabIndex = 279
        Me.cboBegBidNo.TabStop = False
        Me.cboBegBidNo.Tooltip = "開窗查詢"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(208, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 278
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 23)
        Me.Label6.TabIndex = 277
        Me.Label6.Text = "商品代號"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNonEnd
        '
        Me.chkNonEnd.Location = New System.Drawing.Point(88, 160)
        Me.chkNonEnd.Name = "chkNonEnd"
        Me.chkNonEnd.Size = New System.Drawing.Size(272, 24)
        Me.chkNonEnd.TabIndex = 269
        Me.chkNonEnd.Text = "只列印未結束之上架中商品"
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(240, 32)
        Me.txEndID.MaxLength = 12
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 1
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 32)
        Me.txBegID.MaxLength = 12
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 0
        Me.txBegID.Text = ""
        '
        'txSiteName
        '
        Me.txSiteName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txSiteName.Location = New System.Drawing.Point(88, 64)
        Me.txSiteName.MaxLength = 20
        Me.txSiteName.Name = "txSiteName"
        Me.txSiteName.Size = New System.Drawing.Size(248, 23)
        Me.txSiteName.TabIndex = 2
        Me.txSiteName.Text = ""
        '
        'txBidQTY
        '
        Me.txBidQTY.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txBidQTY.Location = New System.Drawing.Point(88, 128)
        Me.txBidQTY.MaxLength = 20
        Me.txBidQTY.Name = "txBidQTY"
        Me.txBidQTY.Size = New System.Drawing.Size(264, 23)
        Me.txBidQTY.TabIndex = 5
        Me.txBidQTY.Text = ""
        Me.txBidQTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboEndItemNo
        '
        Me.cboEndItemNo.Location = New System.Drawing.Point(336, 96)
        Me.cboEndItemNo.Name = "cboEndItemNo"
        Me.cboEndItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndItemNo.TabIndex = 276
        Me.cboEndItemNo.TabStop = False
        Me.cboEndItemNo.Tooltip = "開窗查詢"
        '
        'cboSiteName
        '
        Me.cboSiteName.Location = New System.Drawing.Point(336, 64)
        Me.cboSiteName.Name = "cboSiteName"
        Me.cboSiteName.Size = New System.Drawing.Size(20, 23)
        Me.cboSiteName.TabIndex = 275
        Me.cboSiteName.TabStop = False
        Me.cboSiteName.Tooltip = "開窗查詢"
        '
        'cboBegItemNo
        '
        Me.cboBegItemNo.Location = New System.Drawing.Point(184, 96)
        Me.cboBegItemNo.Name = "cboBegItemNo"
        Me.cboBegItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegItemNo.TabIndex = 274
        Me.cboBegItemNo.TabStop = False
        Me.cboBegItemNo.Tooltip = "開窗查詢"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(208, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 24)
        Me.Label2.TabIndex = 273
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 272
        Me.Label3.Text = "網站名稱"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 271
        Me.Label4.Text = "拍賣編號"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 270
        Me.Label5.Text = "數量 ＞＝"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmQBF340Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 255)
        Me.Name = "frmQBF340Dlg"
        Me.Text = "上架商品資料一覽表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
