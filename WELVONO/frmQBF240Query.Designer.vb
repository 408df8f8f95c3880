Partial Class frmQBF240Query
    Inherits WINBase.QueryFormBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboBegBillNo As WINBase.ucDropButton
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txBegDate As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents lblBillDate As System.Windows.Forms.Label
    Friend WithEvents lbDeliveryID As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtBegDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboCustomerName As WINBase.ucDropButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents txSiteNo As System.Windows.Forms.TextBox
    Friend WithEvents cboSiteNo As WINBase.ucDropButton
    Friend WithEvents cboBillState As System.Windows.Forms.ComboBox
    Friend WithEvents txRTel As System.Windows.Forms.TextBox
    Friend WithEvents txRName As System.Windows.Forms.TextBox
    Friend WithEvents cboEndBillNo As WINBase.ucDropButton
    Friend WithEvents txCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents cboRName As WINBase.ucDropButton
    Friend WithEvents cboRTel As WINBase.ucDropButton

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboEndBillNo = New WINBase.ucDropButton
        Me.cboBegBillNo = New WINBase.ucDropButton
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txEndDate = New System.Windows.Forms.TextBox
        Me.txBegDate = New System.Windows.Forms.TextBox
        Me.txCustomerName = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.lblBillDate = New System.Windows.Forms.Label
        Me.lbDeliveryID = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtBegDate = New System.Windows.Forms.DateTimePicker
        Me.cboCustomerName = New WINBase.ucDropButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.chk = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblSiteName = New System.Windows.Forms.Label
        Me.txSiteNo = New System.Windows.Forms.TextBox
        Me.cboSiteNo = New WINBase.ucDropButton
        Me.cboBillState = New System.Windows.Forms.ComboBox
        Me.txRTel = New System.Windows.Forms.TextBox
        Me.txRName = New System.Windows.Forms.TextBox
        Me.cboRName = New WINBase.ucDropButton
        Me.cboRTel = New WINBase.ucDropButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(328, 312)
        Me.bnCancel.Name = "bnCancel"
        '
        'GroupBox1
        '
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
        Me.GroupBox1.Size = New System.Drawing.Size(392, 296)
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(240, 312)
        Me.bnOK.Name = "bnOK"
        '
        'cboEndBillNo
        '
        Me.cboEndBillNo.Location = New System.Drawing.Point(344, 64)
        Me.cboEndBillNo.Name = "cboEndBillNo"
        Me.cboEndBillNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndBillNo.TabIndex = 278
        Me.cboEndBillNo.Tooltip = "開窗查詢"
        '
        'cboBegBillNo
        '
        Me.cboBegBillNo.Location = New System.Drawing.Point(192, 64)
        Me.cboBegBillNo.Name = "cboBegBillNo"
        Me.cboBegBillNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegBillNo.TabIndex = 277
        Me.cboBegBillNo.Tooltip = "開窗查詢"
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
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 24)
        Me.Label1.TabIndex = 276
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 96)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 24)
        Me.lbCustomerID.TabIndex = 275
        Me.lbCustomerID.Text = "客戶名稱"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBillDate
        '
        Me.lblBillDate.Location = New System.Drawing.Point(24, 32)
        Me.lblBillDate.Name = "lblBillDate"
        Me.lblBillDate.Size = New System.Drawing.Size(64, 24)
        Me.lblBillDate.TabIndex = 274
        Me.lblBillDate.Text = "訂單日期"
        Me.lblBillDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDeliveryID
        '
        Me.lbDeliveryID.Location = New System.Drawing.Point(24, 64)
        Me.lbDeliveryID.Name = "lbDeliveryID"
        Me.lbDeliveryID.Size = New System.Drawing.Size(64, 24)
        Me.lbDeliveryID.TabIndex = 273
        Me.lbDeliveryID.Text = "訂單編號"
        Me.lbDeliveryID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtEndDate
        '
        Me.dtEndDate.Location = New System.Drawing.Point(240, 32)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(124, 23)
        Me.dtEndDate.TabIndex = 280
        '
        'dtBegDate
        '
        Me.dtBegDate.Location = New System.Drawing.Point(88, 32)
        Me.dtBegDate.Name = "dtBegDate"
        Me.dtBegDate.Size = New System.Drawing.Size(124, 23)
        Me.dtBegDate.TabIndex = 279
        '
        'cboCustomerName
        '
        Me.cboCustomerName.Location = New System.Drawing.Point(344, 96)
        Me.cboCustomerName.Name = "cboCustomerName"
        Me.cboCustomerName.Size = New System.Drawing.Size(20, 23)
        Me.cboCustomerName.TabIndex = 281
        Me.cboCustomerName.Tooltip = "開窗查詢"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 24)
        Me.Label2.TabIndex = 282
        Me.Label2.Text = "拍賣網站"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk
        '
        Me.chk.Location = New System.Drawing.Point(88, 256)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(272, 24)
        Me.chk.TabIndex = 9
        Me.chk.Text = "只顯示仍有應收帳款之訂單"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 24)
        Me.Label3.TabIndex = 284
        Me.Label3.Text = "處理進度"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 24)
        Me.Label4.TabIndex = 285
        Me.Label4.Text = "收件人姓名"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 224)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 24)
        Me.Label5.TabIndex = 286
        Me.Label5.Text = "收件人電話"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSiteName
        '
        Me.lblSiteName.Location = New System.Drawing.Point(152, 128)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(224, 23)
        Me.lblSiteName.TabIndex = 290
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
        'cboSiteNo
        '
        Me.cboSiteNo.Location = New System.Drawing.Point(128, 128)
        Me.cboSiteNo.Name = "cboSiteNo"
        Me.cboSiteNo.Size = New System.Drawing.Size(20, 23)
        Me.cboSiteNo.TabIndex = 289
        Me.cboSiteNo.Tooltip = "開窗查詢"
        '
        'cboBillState
        '
        Me.cboBillState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBillState.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboBillState.Items.AddRange(New Object() {"未處理", "已聯絡", "已收款-未寄貨", "未收款-已寄貨", "已收款-已寄貨", "已完成交易", "棄標"})
        Me.cboBillState.Location = New System.Drawing.Point(88, 160)
        Me.cboBillState.Name = "cboBillState"
        Me.cboBillState.Size = New System.Drawing.Size(276, 23)
        Me.cboBillState.TabIndex = 6
        '
        'txRTel
        '
        Me.txRTel.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRTel.Location = New System.Drawing.Point(88, 224)
        Me.txRTel.MaxLength = 20
        Me.txRTel.Name = "txRTel"
        Me.txRTel.Size = New System.Drawing.Size(256, 23)
        Me.txRTel.TabIndex = 8
        Me.txRTel.Text = ""
        '
        'txRName
        '
        Me.txRName.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRName.Location = New System.Drawing.Point(88, 192)
        Me.txRName.MaxLength = 100
        Me.txRName.Name = "txRName"
        Me.txRName.Size = New System.Drawing.Size(256, 23)
        Me.txRName.TabIndex = 7
        Me.txRName.Text = ""
        '
        'cboRName
        '
        Me.cboRName.Location = New System.Drawing.Point(344, 192)
        Me.cboRName.Name = "cboRName"
        Me.cboRName.Size = New System.Drawing.Size(20, 23)
        Me.cboRName.TabIndex = 294
        Me.cboRName.Tooltip = "開窗查詢"
        '
        'cboRTel
        '
        Me.cboRTel.Location = New System.Drawing.Point(344, 224)
        Me.cboRTel.Name = "cboRTel"
        Me.cboRTel.Size = New System.Drawing.Size(20, 23)
        Me.cboRTel.TabIndex = 295
        Me.cboRTel.Tooltip = "開窗查詢"
        '
        'frmQBF240Query
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(426, 351)
        Me.Name = "frmQBF240Query"
        Me.Text = "訂單資料"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
