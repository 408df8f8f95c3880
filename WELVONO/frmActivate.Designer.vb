Partial Class frmActivate
    Inherits WINBase.FormBase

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
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSerBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox5 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents MyXPButton4 As MyXPButton.MyXPButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents UserMail1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox10 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox9 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox8 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox7 As System.Windows.Forms.TextBox
    Friend WithEvents txtSerBox6 As System.Windows.Forms.TextBox
    Friend WithEvents UserMail2 As System.Windows.Forms.TextBox
    Friend WithEvents KeyCode As System.Windows.Forms.TextBox
    Friend WithEvents MyXPButton6 As MyXPButton.MyXPButton
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents butActivate As MyXPButton.MyXPButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmActivate))
        Me.butActivate = New MyXPButton.MyXPButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSerBox1 = New System.Windows.Forms.TextBox()
        Me.txtSerBox2 = New System.Windows.Forms.TextBox()
        Me.txtSerBox3 = New System.Windows.Forms.TextBox()
        Me.txtSerBox4 = New System.Windows.Forms.TextBox()
        Me.txtSerBox5 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.UserMail1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSerBox10 = New System.Windows.Forms.TextBox()
        Me.txtSerBox9 = New System.Windows.Forms.TextBox()
        Me.txtSerBox8 = New System.Windows.Forms.TextBox()
        Me.txtSerBox7 = New System.Windows.Forms.TextBox()
        Me.txtSerBox6 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.UserMail2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.KeyCode = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.MyXPButton4 = New MyXPButton.MyXPButton()
        Me.MyXPButton6 = New MyXPButton.MyXPButton()
        Me.pbIcon = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'butActivate
        '
        Me.butActivate.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butActivate.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butActivate.BtnStyle = MyXPButton.emunType.XPStyle.Default
        Me.butActivate.Enabled = False
        Me.butActivate.Location = New System.Drawing.Point(344, 176)
        Me.butActivate.Name = "butActivate"
        Me.butActivate.Size = New System.Drawing.Size(80, 26)
        Me.butActivate.TabIndex = 6
        Me.butActivate.Text = "啟動"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.Location = New System.Drawing.Point(328, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 23)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "-"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(256, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 23)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "-"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(184, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 23)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "-"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.Location = New System.Drawing.Point(112, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 23)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "-"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSerBox1
        '
        Me.txtSerBox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox1.Location = New System.Drawing.Point(56, 32)
        Me.txtSerBox1.MaxLength = 5
        Me.txtSerBox1.Name = "txtSerBox1"
        Me.txtSerBox1.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox1.TabIndex = 0
        Me.txtSerBox1.Text = ""
        '
        'txtSerBox2
        '
        Me.txtSerBox2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox2.Location = New System.Drawing.Point(128, 32)
        Me.txtSerBox2.MaxLength = 5
        Me.txtSerBox2.Name = "txtSerBox2"
        Me.txtSerBox2.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox2.TabIndex = 1
        Me.txtSerBox2.Text = ""
        '
        'txtSerBox3
        '
        Me.txtSerBox3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox3.Location = New System.Drawing.Point(200, 32)
        Me.txtSerBox3.MaxLength = 5
        Me.txtSerBox3.Name = "txtSerBox3"
        Me.txtSerBox3.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox3.TabIndex = 2
        Me.txtSerBox3.Text = ""
        '
        'txtSerBox4
        '
        Me.txtSerBox4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox4.Location = New System.Drawing.Point(272, 32)
        Me.txtSerBox4.MaxLength = 5
        Me.txtSerBox4.Name = "txtSerBox4"
        Me.txtSerBox4.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox4.TabIndex = 3
        Me.txtSerBox4.Text = ""
        '
        'txtSerBox5
        '
        Me.txtSerBox5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox5.Location = New System.Drawing.Point(344, 32)
        Me.txtSerBox5.MaxLength = 5
        Me.txtSerBox5.Name = "txtSerBox5"
        Me.txtSerBox5.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox5.TabIndex = 4
        Me.txtSerBox5.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtSerBox5)
        Me.GroupBox1.Controls.Add(Me.txtSerBox4)
        Me.GroupBox1.Controls.Add(Me.txtSerBox3)
        Me.GroupBox1.Controls.Add(Me.txtSerBox2)
        Me.GroupBox1.Controls.Add(Me.txtSerBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.UserMail1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 104)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "啟動"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 19)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "序號"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UserMail1
        '
        Me.UserMail1.Location = New System.Drawing.Point(56, 64)
        Me.UserMail1.Name = "UserMail1"
        Me.UserMail1.Size = New System.Drawing.Size(344, 23)
        Me.UserMail1.TabIndex = 5
        Me.UserMail1.Text = ""
        Me.ToolTip1.SetToolTip(Me.UserMail1, "請輸入正確的 Eamil 信箱")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 19)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Email"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtSerBox10)
        Me.GroupBox2.Controls.Add(Me.txtSerBox9)
        Me.GroupBox2.Controls.Add(Me.txtSerBox8)
        Me.GroupBox2.Controls.Add(Me.txtSerBox7)
        Me.GroupBox2.Controls.Add(Me.txtSerBox6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.UserMail2)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.KeyCode)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 208)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(424, 144)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "重新啟動"
        Me.GroupBox2.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 19)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "序號"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSerBox10
        '
        Me.txtSerBox10.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox10.Location = New System.Drawing.Point(344, 32)
        Me.txtSerBox10.MaxLength = 5
        Me.txtSerBox10.Name = "txtSerBox10"
        Me.txtSerBox10.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox10.TabIndex = 11
        Me.txtSerBox10.Text = ""
        '
        'txtSerBox9
        '
        Me.txtSerBox9.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox9.Location = New System.Drawing.Point(272, 32)
        Me.txtSerBox9.MaxLength = 5
        Me.txtSerBox9.Name = "txtSerBox9"
        Me.txtSerBox9.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox9.TabIndex = 10
        Me.txtSerBox9.Text = ""
        '
        'txtSerBox8
        '
        Me.txtSerBox8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox8.Location = New System.Drawing.Point(200, 32)
        Me.txtSerBox8.MaxLength = 5
        Me.txtSerBox8.Name = "txtSerBox8"
        Me.txtSerBox8.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox8.TabIndex = 9
        Me.txtSerBox8.Text = ""
        '
        'txtSerBox7
        '
        Me.txtSerBox7.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox7.Location = New System.Drawing.Point(128, 32)
        Me.txtSerBox7.MaxLength = 5
        Me.txtSerBox7.Name = "txtSerBox7"
        Me.txtSerBox7.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox7.TabIndex = 8
        Me.txtSerBox7.Text = ""
        '
        'txtSerBox6
        '
        Me.txtSerBox6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerBox6.Location = New System.Drawing.Point(56, 32)
        Me.txtSerBox6.MaxLength = 5
        Me.txtSerBox6.Name = "txtSerBox6"
        Me.txtSerBox6.Size = New System.Drawing.Size(56, 23)
        Me.txtSerBox6.TabIndex = 7
        Me.txtSerBox6.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.Location = New System.Drawing.Point(112, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 23)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "-"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.Location = New System.Drawing.Point(184, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 23)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "-"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.Location = New System.Drawing.Point(256, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 23)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "-"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label9.Location = New System.Drawing.Point(328, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 23)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "-"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UserMail2
        '
        Me.UserMail2.Location = New System.Drawing.Point(56, 64)
        Me.UserMail2.Name = "UserMail2"
        Me.UserMail2.Size = New System.Drawing.Size(344, 23)
        Me.UserMail2.TabIndex = 12
        Me.UserMail2.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 19)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Email"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'KeyCode
        '
        Me.KeyCode.Location = New System.Drawing.Point(56, 96)
        Me.KeyCode.Name = "KeyCode"
        Me.KeyCode.Size = New System.Drawing.Size(344, 23)
        Me.KeyCode.TabIndex = 13
        Me.KeyCode.Text = ""
        Me.ToolTip1.SetToolTip(Me.KeyCode, "請至原 Email 收取授權碼，再將授權碼""複製""後，再到此授權碼欄位""貼上""")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 19)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "授權碼"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MyXPButton4
        '
        Me.MyXPButton4.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.MyXPButton4.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.MyXPButton4.BtnStyle = MyXPButton.emunType.XPStyle.Default
        Me.MyXPButton4.Enabled = False
        Me.MyXPButton4.Location = New System.Drawing.Point(344, 360)
        Me.MyXPButton4.Name = "MyXPButton4"
        Me.MyXPButton4.Size = New System.Drawing.Size(80, 26)
        Me.MyXPButton4.TabIndex = 14
        Me.MyXPButton4.Text = "重新啟動"
        '
        'MyXPButton6
        '
        Me.MyXPButton6.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.MyXPButton6.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.MyXPButton6.BtnStyle = MyXPButton.emunType.XPStyle.Default
        Me.MyXPButton6.Location = New System.Drawing.Point(8, 168)
        Me.MyXPButton6.Name = "MyXPButton6"
        Me.MyXPButton6.Size = New System.Drawing.Size(88, 32)
        Me.MyXPButton6.TabIndex = 26
        Me.MyXPButton6.Text = "是否是原機器"
        Me.MyXPButton6.Visible = False
        '
        'pbIcon
        '
        Me.pbIcon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbIcon.Image = CType(resources.GetObject("pbIcon.Image"), System.Drawing.Image)
        Me.pbIcon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbIcon.Location = New System.Drawing.Point(0, 0)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.Size = New System.Drawing.Size(440, 60)
        Me.pbIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbIcon.TabIndex = 27
        Me.pbIcon.TabStop = False
        '
        'frmActivate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(440, 207)
        Me.Controls.Add(Me.pbIcon)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MyXPButton6)
        Me.Controls.Add(Me.butActivate)
        Me.Controls.Add(Me.MyXPButton4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmActivate"
        Me.Text = "產品啟動"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
