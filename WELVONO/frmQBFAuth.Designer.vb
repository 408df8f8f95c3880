Partial Public Class frmQBFAuth
    Inherits WINBase.PrintFormBase

    '覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows Form Designer 所需的項目
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txOriPassword As System.Windows.Forms.TextBox
    Friend WithEvents txNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents txOriUserID As System.Windows.Forms.TextBox
    Friend WithEvents txNewUserID As System.Windows.Forms.TextBox
    Friend WithEvents butOK As MyXPButton.MyXPButton
    Friend WithEvents butCancel As MyXPButton.MyXPButton

    '注意: 以下為 Windows Form 設計工具所需之程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txOriPassword = New System.Windows.Forms.TextBox
        Me.txNewPassword = New System.Windows.Forms.TextBox
        Me.txConfirmPassword = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txOriUserID = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txNewUserID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.butOK = New MyXPButton.MyXPButton
        Me.butCancel = New MyXPButton.MyXPButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(312, 128)
        Me.bnCancel.Name = "bnCancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txOriUserID)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txOriPassword)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 112)
        Me.GroupBox1.Text = "原設定"
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(224, 128)
        Me.bnOK.Name = "bnOK"
        '
        'txOriPassword
        '
        Me.txOriPassword.Location = New System.Drawing.Point(152, 64)
        Me.txOriPassword.MaxLength = 10
        Me.txOriPassword.Name = "txOriPassword"
        Me.txOriPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txOriPassword.Size = New System.Drawing.Size(132, 23)
        Me.txOriPassword.TabIndex = 1
        Me.txOriPassword.Text = ""
        Me.ToolTip1.SetToolTip(Me.txOriPassword, "請注意大小寫之分")
        '
        'txNewPassword
        '
        Me.txNewPassword.Location = New System.Drawing.Point(152, 72)
        Me.txNewPassword.MaxLength = 10
        Me.txNewPassword.Name = "txNewPassword"
        Me.txNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txNewPassword.Size = New System.Drawing.Size(132, 23)
        Me.txNewPassword.TabIndex = 3
        Me.txNewPassword.Text = ""
        '
        'txConfirmPassword
        '
        Me.txConfirmPassword.Location = New System.Drawing.Point(152, 104)
        Me.txConfirmPassword.MaxLength = 10
        Me.txConfirmPassword.Name = "txConfirmPassword"
        Me.txConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txConfirmPassword.Size = New System.Drawing.Size(132, 23)
        Me.txConfirmPassword.TabIndex = 4
        Me.txConfirmPassword.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(72, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 24)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "確認新密碼"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(72, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 24)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "輸入新密碼"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(72, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "輸入原密碼"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(72, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 24)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "輸入原帳號"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txOriUserID
        '
        Me.txOriUserID.Location = New System.Drawing.Point(152, 32)
        Me.txOriUserID.MaxLength = 10
        Me.txOriUserID.Name = "txOriUserID"
        Me.txOriUserID.Size = New System.Drawing.Size(132, 23)
        Me.txOriUserID.TabIndex = 0
        Me.txOriUserID.Text = ""
        Me.ToolTip1.SetToolTip(Me.txOriUserID, "請注意大小寫之分")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txNewUserID)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txNewPassword)
        Me.GroupBox2.Controls.Add(Me.txConfirmPassword)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 160)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 152)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "變更帳號密碼"
        Me.GroupBox2.Visible = False
        '
        'txNewUserID
        '
        Me.txNewUserID.Location = New System.Drawing.Point(152, 40)
        Me.txNewUserID.MaxLength = 10
        Me.txNewUserID.Name = "txNewUserID"
        Me.txNewUserID.Size = New System.Drawing.Size(132, 23)
        Me.txNewUserID.TabIndex = 2
        Me.txNewUserID.Text = ""
        Me.ToolTip1.SetToolTip(Me.txNewUserID, "若不設定新帳號，請輸入原帳號")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(72, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 24)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "輸入新帳號"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butOK
        '
        Me.butOK.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butOK.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butOK.BtnStyle = MyXPButton.emunType.XPStyle.DropDown
        Me.butOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butOK.Location = New System.Drawing.Point(224, 320)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 26)
        Me.butOK.TabIndex = 19
        Me.butOK.Text = "確定(&Y)"
        '
        'butCancel
        '
        Me.butCancel.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butCancel.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butCancel.BtnStyle = MyXPButton.emunType.XPStyle.DropDown
        Me.butCancel.CausesValidation = False
        Me.butCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(312, 320)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(80, 26)
        Me.butCancel.TabIndex = 20
        Me.butCancel.Text = "取消(&Z)"
        '
        'frmQBFAuth
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(410, 359)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "frmQBFAuth"
        Me.Text = "登入設定"
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.bnCancel, 0)
        Me.Controls.SetChildIndex(Me.bnOK, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.butCancel, 0)
        Me.Controls.SetChildIndex(Me.butOK, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
