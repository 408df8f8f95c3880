<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBR111Dlg
    Inherits WINBase.PrintFormBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents txCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents cboCustomerName As WINBase.ucDropButton
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txBegDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseDate As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtBegDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboEndCustomerID As WINBase.ucDropButton
    Friend WithEvents cboBegCustomerID As WINBase.ucDropButton
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboRTel As WINBase.ucDropButton
    Friend WithEvents cboRName As WINBase.ucDropButton
    Friend WithEvents txRTel As System.Windows.Forms.TextBox
    Friend WithEvents txRName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboPageType As System.Windows.Forms.ComboBox

    'Windows Form 設計工具需要下列程序
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txCustomerName = New System.Windows.Forms.TextBox
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.cboCustomerName = New WINBase.ucDropButton
        Me.txEndDate = New System.Windows.Forms.TextBox
        Me.txBegDate = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPurchaseDate = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtBegDate = New System.Windows.Forms.DateTimePicker
        Me.cboEndCustomerID = New WINBase.ucDropButton
        Me.cboBegCustomerID = New WINBase.ucDropButton
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboRTel = New WINBase.ucDropButton
        Me.cboRName = New WINBase.ucDropButton
        Me.txRTel = New System.Windows.Forms.TextBox
        Me.txRName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chk = New System.Windows.Forms.CheckBox
        Me.cboPageType = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 264)
        Me.bnOK.Name = "bnOK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboPageType)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.chk)
        Me.GroupBox1.Controls.Add(Me.cboRTel)
        Me.GroupBox1.Controls.Add(Me.cboRName)
        Me.GroupBox1.Controls.Add(Me.txRTel)
        Me.GroupBox1.Controls.Add(Me.txRName)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txCustomerName)
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.GroupBox1.Controls.Add(Me.txBegDate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboEndCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboBegCustomerID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboCustomerName)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblPurchaseDate)
        Me.GroupBox1.Controls.Add(Me.dtEndDate)
        Me.GroupBox1.Controls.Add(Me.dtBegDate)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 248)
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 264)
        Me.bnCancel.Name = "bnCancel"
        '
        'txCustomerName
        '
        Me.txCustomerName.Location = New System.Drawing.Point(88, 120)
        Me.txCustomerName.MaxLength = 100
        Me.txCustomerName.Name = "txCustomerName"
        Me.txCustomerName.Size = New System.Drawing.Size(248, 23)
        Me.txCustomerName.TabIndex = 335
        Me.txCustomerName.Text = ""
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 120)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 24)
        Me.lbCustomerID.TabIndex = 336
        Me.lbCustomerID.Text = "客戶名稱"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCustomerName
        '
        Me.cboCustomerName.Location = New System.Drawing.Point(336, 120)
        Me.cboCustomerName.Name = "cboCustomerName"
        Me.cboCustomerName.Size = New System.Drawing.Size(20, 23)
        Me.cboCustomerName.TabIndex = 337
        Me.cboCustomerName.Tooltip = "開窗查詢"
        '
        'txEndDate
        '
        Me.txEndDate.Location = New System.Drawing.Point(240, 56)
        Me.txEndDate.MaxLength = 10
        Me.txEndDate.Name = "txEndDate"
        Me.txEndDate.Size = New System.Drawing.Size(96, 23)
        Me.txEndDate.TabIndex = 330
        Me.txEndDate.Text = ""
        '
        'txBegDate
        '
        Me.txBegDate.Location = New System.Drawing.Point(88, 56)
        Me.txBegDate.MaxLength = 10
        Me.txBegDate.Name = "txBegDate"
        Me.txBegDate.Size = New System.Drawing.Size(96, 23)
        Me.txBegDate.TabIndex = 329
        Me.txBegDate.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(208, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 24)
        Me.Label7.TabIndex = 332
        Me.Label7.Text = "～"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPurchaseDate
        '
        Me.lblPurchaseDate.Location = New System.Drawing.Point(24, 56)
        Me.lblPurchaseDate.Name = "lblPurchaseDate"
        Me.lblPurchaseDate.Size = New System.Drawing.Size(64, 24)
        Me.lblPurchaseDate.TabIndex = 331
        Me.lblPurchaseDate.Text = "訂單日期"
        Me.lblPurchaseDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtEndDate
        '
        Me.dtEndDate.Location = New System.Drawing.Point(240, 56)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(114, 23)
        Me.dtEndDate.TabIndex = 334
        '
        'dtBegDate
        '
        Me.dtBegDate.Location = New System.Drawing.Point(88, 56)
        Me.dtBegDate.Name = "dtBegDate"
        Me.dtBegDate.Size = New System.Drawing.Size(114, 23)
        Me.dtBegDate.TabIndex = 333
        '
        'cboEndCustomerID
        '
        Me.cboEndCustomerID.Location = New System.Drawing.Point(336, 88)
        Me.cboEndCustomerID.Name = "cboEndCustomerID"
        Me.cboEndCustomerID.Size = New System.Drawing.Size(20, 23)
        Me.cboEndCustomerID.TabIndex = 343
        Me.cboEndCustomerID.Tooltip = "開窗查詢"
        '
        'cboBegCustomerID
        '
        Me.cboBegCustomerID.Location = New System.Drawing.Point(184, 88)
        Me.cboBegCustomerID.Name = "cboBegCustomerID"
        Me.cboBegCustomerID.Size = New System.Drawing.Size(20, 23)
        Me.cboBegCustomerID.TabIndex = 342
        Me.cboBegCustomerID.Tooltip = "開窗查詢"
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(240, 88)
        Me.txEndID.MaxLength = 8
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 340
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 88)
        Me.txBegID.MaxLength = 8
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 339
        Me.txBegID.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(208, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 341
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 338
        Me.Label2.Text = "客戶帳號"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRTel
        '
        Me.cboRTel.Location = New System.Drawing.Point(336, 184)
        Me.cboRTel.Name = "cboRTel"
        Me.cboRTel.Size = New System.Drawing.Size(20, 23)
        Me.cboRTel.TabIndex = 349
        Me.cboRTel.Tooltip = "開窗查詢"
        '
        'cboRName
        '
        Me.cboRName.Location = New System.Drawing.Point(336, 152)
        Me.cboRName.Name = "cboRName"
        Me.cboRName.Size = New System.Drawing.Size(20, 23)
        Me.cboRName.TabIndex = 348
        Me.cboRName.Tooltip = "開窗查詢"
        '
        'txRTel
        '
        Me.txRTel.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRTel.Location = New System.Drawing.Point(88, 184)
        Me.txRTel.Name = "txRTel"
        Me.txRTel.Size = New System.Drawing.Size(248, 23)
        Me.txRTel.TabIndex = 347
        Me.txRTel.Text = ""
        '
        'txRName
        '
        Me.txRName.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRName.Location = New System.Drawing.Point(88, 152)
        Me.txRName.Name = "txRName"
        Me.txRName.Size = New System.Drawing.Size(248, 23)
        Me.txRName.TabIndex = 346
        Me.txRName.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 24)
        Me.Label5.TabIndex = 345
        Me.Label5.Text = "收件人電話"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 24)
        Me.Label4.TabIndex = 344
        Me.Label4.Text = "收件人姓名"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk
        '
        Me.chk.Location = New System.Drawing.Point(88, 216)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(216, 24)
        Me.chk.TabIndex = 350
        Me.chk.Text = "只列印仍有應收帳款之訂單明細"
        '
        'cboPageType
        '
        Me.cboPageType.Items.AddRange(New Object() {"郵寄帳單", "名條標籤（4 * 1.5 英吋）", "名條標籤（自訂大小）"})
        Me.cboPageType.Location = New System.Drawing.Point(88, 24)
        Me.cboPageType.MaxLength = 1
        Me.cboPageType.Name = "cboPageType"
        Me.cboPageType.Size = New System.Drawing.Size(264, 21)
        Me.cboPageType.TabIndex = 351
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 24)
        Me.Label6.TabIndex = 352
        Me.Label6.Text = "報表種類"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmQBR111Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 295)
        Me.Name = "frmQBR111Dlg"
        Me.Text = "客戶郵寄帳單"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
