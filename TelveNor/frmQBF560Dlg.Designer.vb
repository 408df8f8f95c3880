Partial Class frmQBF560Dlg
    Inherits WINBase.PrintFormBase

#Region "Windows 窗體設計工具產生的程式碼 "

    '表單覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗體設計工具為必要項
    Private components As System.ComponentModel.IContainer

    '注意！  以下為 Windows 窗體設計工具為必要項
    '可以使用 Windows 窗體設計工具修改    
    '請不要使用程式碼編輯器修改它
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCustomerName As WINBase.ucDropButton
    Friend WithEvents txCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboEndBackNo As WINBase.ucDropButton
    Friend WithEvents cboBegBackNo As WINBase.ucDropButton
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txBegDate As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblBackDate As System.Windows.Forms.Label
    Friend WithEvents lbDeliveryID As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtBegDate As System.Windows.Forms.DateTimePicker
    '注意！  以下為 Windows 窗體設計工具為必要項
    '可以使用 Windows 窗體設計工具修改    
    '請不要使用程式碼編輯器修改它
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboCustomerName = New WINBase.ucDropButton
        Me.txCustomerName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboEndBackNo = New WINBase.ucDropButton
        Me.cboBegBackNo = New WINBase.ucDropButton
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txEndDate = New System.Windows.Forms.TextBox
        Me.txBegDate = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblBackDate = New System.Windows.Forms.Label
        Me.lbDeliveryID = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtBegDate = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboCustomerName)
        Me.GroupBox1.Controls.Add(Me.txCustomerName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboEndBackNo)
        Me.GroupBox1.Controls.Add(Me.cboBegBackNo)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.GroupBox1.Controls.Add(Me.txBegDate)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblBackDate)
        Me.GroupBox1.Controls.Add(Me.lbDeliveryID)
        Me.GroupBox1.Controls.Add(Me.dtEndDate)
        Me.GroupBox1.Controls.Add(Me.dtBegDate)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 144)
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 160)
        Me.bnOK.Name = "bnOK"
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 160)
        Me.bnCancel.Name = "bnCancel"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(216, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 24)
        Me.Label2.TabIndex = 299
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboCustomerName
        '
        Me.cboCustomerName.Location = New System.Drawing.Point(344, 96)
        Me.cboCustomerName.Name = "cboCustomerName"
        Me.cboCustomerName.Size = New System.Drawing.Size(20, 23)
        Me.cboCustomerName.TabIndex = 298
        Me.cboCustomerName.TabStop = False
        Me.cboCustomerName.Tooltip = "開窗查詢"
        '
        'txCustomerName
        '
        Me.txCustomerName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txCustomerName.Location = New System.Drawing.Point(88, 96)
        Me.txCustomerName.MaxLength = 20
        Me.txCustomerName.Name = "txCustomerName"
        Me.txCustomerName.Size = New System.Drawing.Size(256, 23)
        Me.txCustomerName.TabIndex = 4
        Me.txCustomerName.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 297
        Me.Label5.Text = "客戶名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboEndBackNo
        '
        Me.cboEndBackNo.Location = New System.Drawing.Point(344, 64)
        Me.cboEndBackNo.Name = "cboEndBackNo"
        Me.cboEndBackNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndBackNo.TabIndex = 294
        Me.cboEndBackNo.TabStop = False
        Me.cboEndBackNo.Tooltip = "開窗查詢"
        '
        'cboBegBackNo
        '
        Me.cboBegBackNo.Location = New System.Drawing.Point(192, 64)
        Me.cboBegBackNo.Name = "cboBegBackNo"
        Me.cboBegBackNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegBackNo.TabIndex = 293
        Me.cboBegBackNo.TabStop = False
        Me.cboBegBackNo.Tooltip = "開窗查詢"
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(240, 64)
        Me.txEndID.MaxLength = 12
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(104, 23)
        Me.txEndID.TabIndex = 3
        Me.txEndID.Text = ""
        '
        'txEndDate
        '
        Me.txEndDate.Location = New System.Drawing.Point(240, 32)
        Me.txEndDate.MaxLength = 10
        Me.txEndDate.Name = "txEndDate"
        Me.txEndDate.Size = New System.Drawing.Size(106, 23)
        Me.txEndDate.TabIndex = 1
        Me.txEndDate.Text = ""
        '
        'txBegDate
        '
        Me.txBegDate.Location = New System.Drawing.Point(88, 32)
        Me.txBegDate.MaxLength = 10
        Me.txBegDate.Name = "txBegDate"
        Me.txBegDate.Size = New System.Drawing.Size(106, 23)
        Me.txBegDate.TabIndex = 0
        Me.txBegDate.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 64)
        Me.txBegID.MaxLength = 12
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(104, 23)
        Me.txBegID.TabIndex = 2
        Me.txBegID.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 24)
        Me.Label1.TabIndex = 292
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBackDate
        '
        Me.lblBackDate.Location = New System.Drawing.Point(24, 32)
        Me.lblBackDate.Name = "lblBackDate"
        Me.lblBackDate.Size = New System.Drawing.Size(64, 24)
        Me.lblBackDate.TabIndex = 291
        Me.lblBackDate.Text = "退貨日期"
        Me.lblBackDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbDeliveryID
        '
        Me.lbDeliveryID.Location = New System.Drawing.Point(24, 64)
        Me.lbDeliveryID.Name = "lbDeliveryID"
        Me.lbDeliveryID.Size = New System.Drawing.Size(64, 24)
        Me.lbDeliveryID.TabIndex = 290
        Me.lbDeliveryID.Text = "退貨單號"
        Me.lbDeliveryID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtEndDate
        '
        Me.dtEndDate.Location = New System.Drawing.Point(240, 32)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(124, 23)
        Me.dtEndDate.TabIndex = 296
        Me.dtEndDate.TabStop = False
        '
        'dtBegDate
        '
        Me.dtBegDate.Location = New System.Drawing.Point(88, 32)
        Me.dtBegDate.Name = "dtBegDate"
        Me.dtBegDate.Size = New System.Drawing.Size(124, 23)
        Me.dtBegDate.TabIndex = 295
        Me.dtBegDate.TabStop = False
        '
        'frmQBF560Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 199)
        Me.Name = "frmQBF560Dlg"
        Me.Text = "退貨資料一覽表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
