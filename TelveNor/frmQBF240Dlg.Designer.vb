Partial Class frmQBF240Dlg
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

    'Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    '注意: Windows Form 設計工具所需的下列程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboRTel = New WINBase.ucDropButton
        Me.cboRName = New WINBase.ucDropButton
        Me.txRTel = New System.Windows.Forms.TextBox
        Me.txRName = New System.Windows.Forms.TextBox
        Me.txSiteNo = New System.Windows.Forms.TextBox
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txEndDate = New System.Windows.Forms.TextBox
        Me.txBegDate = New System.Windows.Forms.TextBox
        Me.txCustomerName = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.cboBillState = New System.Windows.Forms.ComboBox
        Me.lblSiteName = New System.Windows.Forms.Label
        Me.cboSiteNo = New WINBase.ucDropButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chk = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboEndBillNo = New WINBase.ucDropButton
        Me.cboBegBillNo = New WINBase.ucDropButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.lblBillDate = New System.Windows.Forms.Label
        Me.lbDeliveryID = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtBegDate = New System.Windows.Forms.DateTimePicker
        Me.cboCustomerName = New WINBase.ucDropButton
        Me.rAll = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.rFirstTran = New System.Windows.Forms.RadioButton
        Me.rNonFirst = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.rNonFirst)
        Me.GroupBox1.Controls.Add(Me.rFirstTran)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.rAll)
        Me.GroupBox1.Controls.Add(Me.cboRTel)
        Me.GroupBox1.Controls.Add(Me.cboRName)
        Me.GroupBox1.Controls.Add(Me.txRTel)
        Me.GroupBox1.Controls.Add(Me.txRName)
        Me.GroupBox1.Controls.Add(Me.txSiteNo)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.GroupBox1.Controls.Add(Me.txBegDate)
        Me.GroupBox1.Controls.Add(Me.txCustomerName)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.cboBillState)
        Me.GroupBox1.Controls.Add(Me.lblSiteName)
        Me.GroupBox1.Controls.Add(Me.cboSiteNo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.chk)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboEndBillNo)
        Me.GroupBox1.Controls.Add(Me.cboBegBillNo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.lblBillDate)
        Me.GroupBox1.Controls.Add(Me.lbDeliveryID)
        Me.GroupBox1.Controls.Add(Me.dtEndDate)
        Me.GroupBox1.Controls.Add(Me.dtBegDate)
        Me.GroupBox1.Controls.Add(Me.cboCustomerName)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 320)
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 336)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 8
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 336)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 9
        '
        'cboRTel
        '
        Me.cboRTel.Location = New System.Drawing.Point(344, 224)
        Me.cboRTel.Name = "cboRTel"
        Me.cboRTel.Size = New System.Drawing.Size(20, 23)
        Me.cboRTel.TabIndex = 322
        Me.cboRTel.TabStop = False
        Me.cboRTel.Tooltip = "開窗查詢"
        '
        'cboRName
        '
        Me.cboRName.Location = New System.Drawing.Point(344, 192)
        Me.cboRName.Name = "cboRName"
        Me.cboRName.Size = New System.Drawing.Size(20, 23)
        Me.cboRName.TabIndex = 321
        Me.cboRName.TabStop = False
        Me.cboRName.Tooltip = "開窗查詢"
        '
        'txRTel
        '
        Me.txRTel.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRTel.Location = New System.Drawing.Point(88, 224)
        Me.txRTel.Name = "txRTel"
        Me.txRTel.Size = New System.Drawing.Size(256, 23)
        Me.txRTel.TabIndex = 7
        Me.txRTel.Text = ""
        '
        'txRName
        '
        Me.txRName.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRName.Location = New System.Drawing.Point(88, 192)
        Me.txRName.Name = "txRName"
        Me.txRName.Size = New System.Drawing.Size(256, 23)
        Me.txRName.TabIndex = 6
        Me.txRName.Text = ""
        '
        'txSiteNo
        '
        Me.txSiteNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSiteNo.Location = New System.Drawing.Point(88, 128)
        Me.txSiteNo.MaxLength = 1
        Me.txSiteNo.Name = "txSiteNo"
        Me.txSiteNo.Size = New System.Drawing.Size(40, 23)
        Me.txSiteNo.TabIndex = 5
        Me.txSiteNo.Text = ""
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
        'txCustomerName
        '
        Me.txCustomerName.Location = New System.Drawing.Point(88, 96)
        Me.txCustomerName.MaxLength = 100
        Me.txCustomerName.Name = "txCustomerName"
        Me.txCustomerName.Size = New System.Drawing.Size(256, 23)
        Me.txCustomerName.TabIndex = 4
        Me.txCustomerName.Text = ""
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
        'cboBillState
        '
        Me.cboBillState.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboBillState.Items.AddRange(New Object() {"未處理", "已聯絡", "已收款-未寄貨", "未收款-已寄貨", "已收款-已寄貨", "已完成交易", "棄標"})
        Me.cboBillState.Location = New System.Drawing.Point(88, 160)
        Me.cboBillState.Name = "cboBillState"
        Me.cboBillState.Size = New System.Drawing.Size(276, 23)
        Me.cboBillState.TabIndex = 318
        '
        'lblSiteName
        '
        Me.lblSiteName.Location = New System.Drawing.Point(152, 128)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(224, 23)
        Me.lblSiteName.TabIndex = 317
        '
        'cboSiteNo
        '
        Me.cboSiteNo.Location = New System.Drawing.Point(128, 128)
        Me.cboSiteNo.Name = "cboSiteNo"
        Me.cboSiteNo.Size = New System.Drawing.Size(20, 23)
        Me.cboSiteNo.TabIndex = 316
        Me.cboSiteNo.TabStop = False
        Me.cboSiteNo.Tooltip = "開窗查詢"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 224)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 24)
        Me.Label5.TabIndex = 314
        Me.Label5.Text = "收件人電話"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 24)
        Me.Label4.TabIndex = 313
        Me.Label4.Text = "收件人姓名"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 24)
        Me.Label3.TabIndex = 312
        Me.Label3.Text = "處理進度"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk
        '
        Me.chk.Location = New System.Drawing.Point(104, 288)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(216, 24)
        Me.chk.TabIndex = 311
        Me.chk.Text = "只列印仍有應收帳款之訂單"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 24)
        Me.Label2.TabIndex = 310
        Me.Label2.Text = "拍賣網站"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboEndBillNo
        '
        Me.cboEndBillNo.Location = New System.Drawing.Point(344, 64)
        Me.cboEndBillNo.Name = "cboEndBillNo"
        Me.cboEndBillNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndBillNo.TabIndex = 306
        Me.cboEndBillNo.TabStop = False
        Me.cboEndBillNo.Tooltip = "開窗查詢"
        '
        'cboBegBillNo
        '
        Me.cboBegBillNo.Location = New System.Drawing.Point(192, 64)
        Me.cboBegBillNo.Name = "cboBegBillNo"
        Me.cboBegBillNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegBillNo.TabIndex = 305
        Me.cboBegBillNo.TabStop = False
        Me.cboBegBillNo.Tooltip = "開窗查詢"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 24)
        Me.Label1.TabIndex = 304
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 96)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 24)
        Me.lbCustomerID.TabIndex = 303
        Me.lbCustomerID.Text = "客戶名稱"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBillDate
        '
        Me.lblBillDate.Location = New System.Drawing.Point(24, 32)
        Me.lblBillDate.Name = "lblBillDate"
        Me.lblBillDate.Size = New System.Drawing.Size(64, 24)
        Me.lblBillDate.TabIndex = 302
        Me.lblBillDate.Text = "訂單日期"
        Me.lblBillDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDeliveryID
        '
        Me.lbDeliveryID.Location = New System.Drawing.Point(24, 64)
        Me.lbDeliveryID.Name = "lbDeliveryID"
        Me.lbDeliveryID.Size = New System.Drawing.Size(64, 24)
        Me.lbDeliveryID.TabIndex = 301
        Me.lbDeliveryID.Text = "訂單編號"
        Me.lbDeliveryID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtEndDate
        '
        Me.dtEndDate.Location = New System.Drawing.Point(240, 32)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(124, 23)
        Me.dtEndDate.TabIndex = 308
        Me.dtEndDate.TabStop = False
        '
        'dtBegDate
        '
        Me.dtBegDate.Location = New System.Drawing.Point(88, 32)
        Me.dtBegDate.Name = "dtBegDate"
        Me.dtBegDate.Size = New System.Drawing.Size(124, 23)
        Me.dtBegDate.TabIndex = 307
        Me.dtBegDate.TabStop = False
        '
        'cboCustomerName
        '
        Me.cboCustomerName.Location = New System.Drawing.Point(344, 96)
        Me.cboCustomerName.Name = "cboCustomerName"
        Me.cboCustomerName.Size = New System.Drawing.Size(20, 23)
        Me.cboCustomerName.TabIndex = 309
        Me.cboCustomerName.TabStop = False
        Me.cboCustomerName.Tooltip = "開窗查詢"
        '
        'rAll
        '
        Me.rAll.Checked = True
        Me.rAll.Location = New System.Drawing.Point(104, 256)
        Me.rAll.Name = "rAll"
        Me.rAll.Size = New System.Drawing.Size(56, 24)
        Me.rAll.TabIndex = 323
        Me.rAll.TabStop = True
        Me.rAll.Text = "全部"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 256)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 24)
        Me.Label6.TabIndex = 324
        Me.Label6.Text = "客戶回流狀況"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rFirstTran
        '
        Me.rFirstTran.Location = New System.Drawing.Point(168, 256)
        Me.rFirstTran.Name = "rFirstTran"
        Me.rFirstTran.Size = New System.Drawing.Size(80, 24)
        Me.rFirstTran.TabIndex = 325
        Me.rFirstTran.Text = "首次交易"
        '
        'rNonFirst
        '
        Me.rNonFirst.Location = New System.Drawing.Point(256, 256)
        Me.rNonFirst.Name = "rNonFirst"
        Me.rNonFirst.Size = New System.Drawing.Size(80, 24)
        Me.rNonFirst.TabIndex = 326
        Me.rNonFirst.Text = "回流交易"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(216, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 24)
        Me.Label7.TabIndex = 327
        Me.Label7.Text = "～"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmQBF240Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 375)
        Me.Name = "frmQBF240Dlg"
        Me.Text = "訂單一覽表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cboRTel As WINBase.ucDropButton
    Friend WithEvents cboRName As WINBase.ucDropButton
    Friend WithEvents txRTel As System.Windows.Forms.TextBox
    Friend WithEvents txRName As System.Windows.Forms.TextBox
    Friend WithEvents txSiteNo As System.Windows.Forms.TextBox
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txBegDate As System.Windows.Forms.TextBox
    Friend WithEvents txCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents cboBillState As System.Windows.Forms.ComboBox
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents cboSiteNo As WINBase.ucDropButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboEndBillNo As WINBase.ucDropButton
    Friend WithEvents cboBegBillNo As WINBase.ucDropButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents lblBillDate As System.Windows.Forms.Label
    Friend WithEvents lbDeliveryID As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtBegDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboCustomerName As WINBase.ucDropButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rAll As System.Windows.Forms.RadioButton
    Friend WithEvents rFirstTran As System.Windows.Forms.RadioButton
    Friend WithEvents rNonFirst As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
