Partial Class frmQBF120Query
    Inherits WINBase.QueryFormBase

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents txAddress As System.Windows.Forms.TextBox
    Friend WithEvents txEmail As System.Windows.Forms.TextBox
    Friend WithEvents txMobile As System.Windows.Forms.TextBox
    Friend WithEvents txTEL As System.Windows.Forms.TextBox
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbSupplierID As System.Windows.Forms.Label
    Friend WithEvents cboEndSupplierID As WINBase.ucDropButton
    Friend WithEvents cboSupplierName As WINBase.ucDropButton
    Friend WithEvents cboBegSupplierID As WINBase.ucDropButton
    Friend WithEvents txSupplierName As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboEndSupplierID = New WINBase.ucDropButton
        Me.cboSupplierName = New WINBase.ucDropButton
        Me.cboBegSupplierID = New WINBase.ucDropButton
        Me.txAddress = New System.Windows.Forms.TextBox
        Me.txEmail = New System.Windows.Forms.TextBox
        Me.txMobile = New System.Windows.Forms.TextBox
        Me.txTEL = New System.Windows.Forms.TextBox
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.txSupplierName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbSupplierID = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(256, 256)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboEndSupplierID)
        Me.GroupBox1.Controls.Add(Me.cboSupplierName)
        Me.GroupBox1.Controls.Add(Me.cboBegSupplierID)
        Me.GroupBox1.Controls.Add(Me.txAddress)
        Me.GroupBox1.Controls.Add(Me.txEmail)
        Me.GroupBox1.Controls.Add(Me.txMobile)
        Me.GroupBox1.Controls.Add(Me.txTEL)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txSupplierName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbSupplierID)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 240)
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(344, 256)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 8
        '
        'cboEndSupplierID
        '
        Me.cboEndSupplierID.Location = New System.Drawing.Point(344, 32)
        Me.cboEndSupplierID.Name = "cboEndSupplierID"
        Me.cboEndSupplierID.Size = New System.Drawing.Size(20, 23)
        Me.cboEndSupplierID.TabIndex = 175
        Me.cboEndSupplierID.Tooltip = "開窗查詢"
        '
        'cboSupplierName
        '
        Me.cboSupplierName.Location = New System.Drawing.Point(344, 64)
        Me.cboSupplierName.Name = "cboSupplierName"
        Me.cboSupplierName.Size = New System.Drawing.Size(20, 23)
        Me.cboSupplierName.TabIndex = 174
        Me.cboSupplierName.Tooltip = "開窗查詢"
        '
        'cboBegSupplierID
        '
        Me.cboBegSupplierID.Location = New System.Drawing.Point(192, 32)
        Me.cboBegSupplierID.Name = "cboBegSupplierID"
        Me.cboBegSupplierID.Size = New System.Drawing.Size(20, 23)
        Me.cboBegSupplierID.TabIndex = 173
        Me.cboBegSupplierID.Tooltip = "開窗查詢"
        '
        'txAddress
        '
        Me.txAddress.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txAddress.Location = New System.Drawing.Point(96, 192)
        Me.txAddress.MaxLength = 100
        Me.txAddress.Name = "txAddress"
        Me.txAddress.Size = New System.Drawing.Size(264, 23)
        Me.txAddress.TabIndex = 6
        Me.txAddress.Text = ""
        '
        'txEmail
        '
        Me.txEmail.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txEmail.Location = New System.Drawing.Point(96, 160)
        Me.txEmail.MaxLength = 100
        Me.txEmail.Name = "txEmail"
        Me.txEmail.Size = New System.Drawing.Size(264, 23)
        Me.txEmail.TabIndex = 5
        Me.txEmail.Text = ""
        '
        'txMobile
        '
        Me.txMobile.Location = New System.Drawing.Point(96, 128)
        Me.txMobile.MaxLength = 10
        Me.txMobile.Name = "txMobile"
        Me.txMobile.Size = New System.Drawing.Size(96, 23)
        Me.txMobile.TabIndex = 4
        Me.txMobile.Text = ""
        '
        'txTEL
        '
        Me.txTEL.Location = New System.Drawing.Point(96, 96)
        Me.txTEL.MaxLength = 20
        Me.txTEL.Name = "txTEL"
        Me.txTEL.Size = New System.Drawing.Size(96, 23)
        Me.txTEL.TabIndex = 3
        Me.txTEL.Text = ""
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(248, 32)
        Me.txEndID.MaxLength = 10
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 1
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(96, 32)
        Me.txBegID.MaxLength = 10
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 0
        Me.txBegID.Text = ""
        '
        'txSupplierName
        '
        Me.txSupplierName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txSupplierName.Location = New System.Drawing.Point(96, 64)
        Me.txSupplierName.MaxLength = 50
        Me.txSupplierName.Name = "txSupplierName"
        Me.txSupplierName.Size = New System.Drawing.Size(248, 23)
        Me.txSupplierName.TabIndex = 2
        Me.txSupplierName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 168
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(32, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 23)
        Me.Label8.TabIndex = 164
        Me.Label8.Text = "ＥＭAIL"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 163
        Me.Label2.Text = "行動電話"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(32, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 23)
        Me.Label7.TabIndex = 161
        Me.Label7.Text = "電        話"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(32, 192)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 162
        Me.Label9.Text = "地　   址"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 160
        Me.Label5.Text = "廠商名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbSupplierID
        '
        Me.lbSupplierID.Location = New System.Drawing.Point(32, 32)
        Me.lbSupplierID.Name = "lbSupplierID"
        Me.lbSupplierID.Size = New System.Drawing.Size(64, 23)
        Me.lbSupplierID.TabIndex = 159
        Me.lbSupplierID.Text = "廠商代號"
        Me.lbSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmQBF120Query
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(442, 295)
        Me.Name = "frmQBF120Query"
        Me.Text = "廠商資料"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
