Partial Class frmSendMail
    Inherits WINBase.FormBase

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As MyXPButton.MyXPButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button2 As MyXPButton.MyXPButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents HostName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents UserName As System.Windows.Forms.TextBox
    Friend WithEvents Password As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As MyXPButton.MyXPButton
    Friend WithEvents Button4 As MyXPButton.MyXPButton
    Friend WithEvents Button5 As MyXPButton.MyXPButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents StyleList As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Attachment As System.Windows.Forms.TextBox
    Friend WithEvents Port As System.Windows.Forms.TextBox
    Friend WithEvents MyXPButton1 As MyXPButton.MyXPButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FromAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents FromName As System.Windows.Forms.TextBox
    Friend WithEvents ToAddress As System.Windows.Forms.TextBox
    Friend WithEvents ToName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Subject As System.Windows.Forms.TextBox
    Friend WithEvents ddlBodyFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Body As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cboBegBillNo As WINBase.ucDropButton
    Friend WithEvents MustAuth As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txBillNo As System.Windows.Forms.TextBox
    Protected Friend WithEvents bnCancel As MyXPButton.MyXPButton

#Region "Windows 設計工具程式碼 "

    'Form 覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 設計工具所需。
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.HostName = New System.Windows.Forms.TextBox
        Me.UserName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Password = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.FromAddress = New System.Windows.Forms.TextBox
        Me.ToAddress = New System.Windows.Forms.TextBox
        Me.Subject = New System.Windows.Forms.TextBox
        Me.Body = New System.Windows.Forms.TextBox
        Me.Button1 = New MyXPButton.MyXPButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Attachment = New System.Windows.Forms.TextBox
        Me.Button2 = New MyXPButton.MyXPButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.ddlBodyFormat = New System.Windows.Forms.ComboBox
        Me.Port = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.FromName = New System.Windows.Forms.TextBox
        Me.ToName = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Button3 = New MyXPButton.MyXPButton
        Me.Button4 = New MyXPButton.MyXPButton
        Me.Button5 = New MyXPButton.MyXPButton
        Me.txBillNo = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.StyleList = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.MustAuth = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboBegBillNo = New WINBase.ucDropButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.MyXPButton1 = New MyXPButton.MyXPButton
        Me.bnCancel = New MyXPButton.MyXPButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'HostName
        '
        Me.HostName.Location = New System.Drawing.Point(96, 32)
        Me.HostName.Name = "HostName"
        Me.HostName.Size = New System.Drawing.Size(192, 23)
        Me.HostName.TabIndex = 0
        Me.HostName.Text = ""
        '
        'UserName
        '
        Me.UserName.Location = New System.Drawing.Point(96, 56)
        Me.UserName.Name = "UserName"
        Me.UserName.Size = New System.Drawing.Size(88, 23)
        Me.UserName.TabIndex = 1
        Me.UserName.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "SMTP主機"
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(184, 56)
        Me.Password.Name = "Password"
        Me.Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Password.Size = New System.Drawing.Size(104, 23)
        Me.Password.TabIndex = 2
        Me.Password.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "帳號 / 密碼"
        '
        'FromAddress
        '
        Me.FromAddress.Location = New System.Drawing.Point(280, 56)
        Me.FromAddress.Name = "FromAddress"
        Me.FromAddress.Size = New System.Drawing.Size(216, 23)
        Me.FromAddress.TabIndex = 8
        Me.FromAddress.Text = ""
        '
        'ToAddress
        '
        Me.ToAddress.Location = New System.Drawing.Point(280, 80)
        Me.ToAddress.Name = "ToAddress"
        Me.ToAddress.Size = New System.Drawing.Size(216, 23)
        Me.ToAddress.TabIndex = 10
        Me.ToAddress.Text = ""
        '
        'Subject
        '
        Me.Subject.Location = New System.Drawing.Point(96, 104)
        Me.Subject.Name = "Subject"
        Me.Subject.Size = New System.Drawing.Size(400, 23)
        Me.Subject.TabIndex = 11
        Me.Subject.Text = ""
        '
        'Body
        '
        Me.Body.Location = New System.Drawing.Point(96, 128)
        Me.Body.Multiline = True
        Me.Body.Name = "Body"
        Me.Body.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Body.Size = New System.Drawing.Size(400, 96)
        Me.Body.TabIndex = 12
        Me.Body.Text = ""
        '
        'Button1
        '
        Me.Button1.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.Button1.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.Button1.BtnStyle = MyXPButton.emunType.XPStyle.Default
        Me.Button1.Location = New System.Drawing.Point(288, 424)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 26)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "傳送"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "寄  件  人"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 19)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "收  件  人"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 19)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "主        旨"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 19)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "內        容"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Attachment
        '
        Me.Attachment.Location = New System.Drawing.Point(96, 232)
        Me.Attachment.Name = "Attachment"
        Me.Attachment.ReadOnly = True
        Me.Attachment.Size = New System.Drawing.Size(248, 23)
        Me.Attachment.TabIndex = 5
        Me.Attachment.Text = ""
        '
        'Button2
        '
        Me.Button2.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.Button2.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.Button2.BtnStyle = MyXPButton.emunType.XPStyle.DefaultOffice
        Me.Button2.Location = New System.Drawing.Point(352, 232)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 23)
        Me.Button2.TabIndex = 50
        Me.Button2.TabStop = False
        Me.Button2.Text = "新增附件"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 232)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 19)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "附        件"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ddlBodyFormat
        '
        Me.ddlBodyFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlBodyFormat.Items.AddRange(New Object() {"HTML", "純文字"})
        Me.ddlBodyFormat.Location = New System.Drawing.Point(376, 56)
        Me.ddlBodyFormat.Name = "ddlBodyFormat"
        Me.ddlBodyFormat.Size = New System.Drawing.Size(128, 21)
        Me.ddlBodyFormat.TabIndex = 4
        '
        'Port
        '
        Me.Port.Location = New System.Drawing.Point(376, 80)
        Me.Port.Name = "Port"
        Me.Port.Size = New System.Drawing.Size(128, 23)
        Me.Port.TabIndex = 5
        Me.Port.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(304, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 19)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Port"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'FromName
        '
        Me.FromName.Location = New System.Drawing.Point(96, 56)
        Me.FromName.Name = "FromName"
        Me.FromName.Size = New System.Drawing.Size(116, 23)
        Me.FromName.TabIndex = 7
        Me.FromName.Text = ""
        '
        'ToName
        '
        Me.ToName.Location = New System.Drawing.Point(96, 80)
        Me.ToName.Name = "ToName"
        Me.ToName.Size = New System.Drawing.Size(116, 23)
        Me.ToName.TabIndex = 9
        Me.ToName.Text = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        '
        'Button3
        '
        Me.Button3.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.Button3.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.Button3.BtnStyle = MyXPButton.emunType.XPStyle.DefaultOffice
        Me.Button3.Location = New System.Drawing.Point(424, 232)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(72, 23)
        Me.Button3.TabIndex = 9
        Me.Button3.TabStop = False
        Me.Button3.Text = "清除"
        '
        'Button4
        '
        Me.Button4.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.Button4.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.Button4.BtnStyle = MyXPButton.emunType.XPStyle.Default
        Me.Button4.Location = New System.Drawing.Point(200, 424)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 26)
        Me.Button4.TabIndex = 14
        Me.Button4.Text = "寄測試信"
        '
        'Button5
        '
        Me.Button5.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.Button5.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.Button5.BtnStyle = MyXPButton.emunType.XPStyle.DefaultOffice2003
        Me.Button5.Location = New System.Drawing.Point(424, 24)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 26)
        Me.Button5.TabIndex = 10
        Me.Button5.TabStop = False
        Me.Button5.Text = "搜尋訂單"
        Me.Button5.Visible = False
        '
        'txBillNo
        '
        Me.txBillNo.Location = New System.Drawing.Point(96, 32)
        Me.txBillNo.MaxLength = 12
        Me.txBillNo.Name = "txBillNo"
        Me.txBillNo.Size = New System.Drawing.Size(96, 23)
        Me.txBillNo.TabIndex = 6
        Me.txBillNo.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 19)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "訂單編號"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StyleList
        '
        Me.StyleList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleList.Location = New System.Drawing.Point(96, 80)
        Me.StyleList.Name = "StyleList"
        Me.StyleList.Size = New System.Drawing.Size(192, 21)
        Me.StyleList.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.MustAuth)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.ddlBodyFormat)
        Me.GroupBox1.Controls.Add(Me.Port)
        Me.GroupBox1.Controls.Add(Me.UserName)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.HostName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.StyleList)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Password)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(528, 120)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "參數設定"
        '
        'MustAuth
        '
        Me.MustAuth.Location = New System.Drawing.Point(296, 32)
        Me.MustAuth.Name = "MustAuth"
        Me.MustAuth.Size = New System.Drawing.Size(224, 24)
        Me.MustAuth.TabIndex = 281
        Me.MustAuth.Text = "我的外寄伺服器(SMTP)需要驗證"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(304, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 19)
        Me.Label13.TabIndex = 280
        Me.Label13.Text = "郵件格式"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 19)
        Me.Label10.TabIndex = 279
        Me.Label10.Text = "選擇樣式"
        '
        'cboBegBillNo
        '
        Me.cboBegBillNo.Location = New System.Drawing.Point(192, 32)
        Me.cboBegBillNo.Name = "cboBegBillNo"
        Me.cboBegBillNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegBillNo.TabIndex = 278
        Me.cboBegBillNo.Tooltip = "開窗查詢"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.FromName)
        Me.GroupBox2.Controls.Add(Me.ToName)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.txBillNo)
        Me.GroupBox2.Controls.Add(Me.cboBegBillNo)
        Me.GroupBox2.Controls.Add(Me.FromAddress)
        Me.GroupBox2.Controls.Add(Me.ToAddress)
        Me.GroupBox2.Controls.Add(Me.Subject)
        Me.GroupBox2.Controls.Add(Me.Body)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Attachment)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(528, 280)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "寄送帳單"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(216, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 19)
        Me.Label12.TabIndex = 281
        Me.Label12.Text = "郵件信箱"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(216, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 19)
        Me.Label11.TabIndex = 280
        Me.Label11.Text = "郵件信箱"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'MyXPButton1
        '
        Me.MyXPButton1.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.MyXPButton1.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.MyXPButton1.BtnStyle = MyXPButton.emunType.XPStyle.Default
        Me.MyXPButton1.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.MyXPButton1.Location = New System.Drawing.Point(376, 424)
        Me.MyXPButton1.Name = "MyXPButton1"
        Me.MyXPButton1.Size = New System.Drawing.Size(80, 26)
        Me.MyXPButton1.TabIndex = 13
        Me.MyXPButton1.Text = "記住設定"
        '
        'bnCancel
        '
        Me.bnCancel.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.bnCancel.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.bnCancel.BtnStyle = MyXPButton.emunType.XPStyle.XPDefault
        Me.bnCancel.CausesValidation = False
        Me.bnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bnCancel.Location = New System.Drawing.Point(464, 424)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.Size = New System.Drawing.Size(80, 26)
        Me.bnCancel.TabIndex = 16
        Me.bnCancel.Text = "取消"
        '
        'frmSendMail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(562, 463)
        Me.Controls.Add(Me.bnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.MyXPButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSendMail"
        Me.Text = "發送電子帳單"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
