Partial Public Class frmQBF110Dlg
    Inherits WINBase.PrintFormBase

    '窗體覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cboEndCustomerID As WINBase.ucDropButton
    Friend WithEvents cboCustomerName As WINBase.ucDropButton
    Friend WithEvents cboBegCustomerID As WINBase.ucDropButton
    Friend WithEvents txAddress As System.Windows.Forms.TextBox
    Friend WithEvents txEmail As System.Windows.Forms.TextBox
    Friend WithEvents txMobile As System.Windows.Forms.TextBox
    Friend WithEvents txTEL As System.Windows.Forms.TextBox
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents txCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboEndCustomerID = New WINBase.ucDropButton
        Me.cboCustomerName = New WINBase.ucDropButton
        Me.cboBegCustomerID = New WINBase.ucDropButton
        Me.txAddress = New System.Windows.Forms.TextBox
        Me.txEmail = New System.Windows.Forms.TextBox
        Me.txMobile = New System.Windows.Forms.TextBox
        Me.txTEL = New System.Windows.Forms.TextBox
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.txCustomerName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.cboRankNo = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboRankNo)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cboEndCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboCustomerName)
        Me.GroupBox1.Controls.Add(Me.cboBegCustomerID)
        Me.GroupBox1.Controls.Add(Me.txAddress)
        Me.GroupBox1.Controls.Add(Me.txEmail)
        Me.GroupBox1.Controls.Add(Me.txMobile)
        Me.GroupBox1.Controls.Add(Me.txTEL)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txCustomerName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 256)
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 272)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 8
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 272)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 9
        '
        'cboEndCustomerID
        '
        Me.cboEndCustomerID.Location = New System.Drawing.Point(338, 25)
        Me.cboEndCustomerID.Name = "cboEndCustomerID"
        Me.cboEndCustomerID.Size = New System.Drawing.Size(20, 23)
        Me.cboEndCustomerID.TabIndex = 175
        Me.cboEndCustomerID.Tooltip = "開窗查詢"
        '
        'cboCustomerName
        '
        Me.cboCustomerName.Location = New System.Drawing.Point(338, 57)
        Me.cboCustomerName.Name = "cboCustomerName"
        Me.cboCustomerName.Size = New System.Drawing.Size(20, 23)
        Me.cboCustomerName.TabIndex = 174
        Me.cboCustomerName.Tooltip = "開窗查詢"
        '
        'cboBegCustomerID
        '
        Me.cboBegCustomerID.Location = New System.Drawing.Point(186, 25)
        Me.cboBegCustomerID.Name = "cboBegCustomerID"
        Me.cboBegCustomerID.Size = New System.Drawing.Size(20, 23)
        Me.cboBegCustomerID.TabIndex = 173
        Me.cboBegCustomerID.Tooltip = "開窗查詢"
        '
        'txAddress
        '
        Me.txAddress.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txAddress.Location = New System.Drawing.Point(90, 185)
        Me.txAddress.MaxLength = 100
        Me.txAddress.Name = "txAddress"
        Me.txAddress.Size = New System.Drawing.Size(264, 23)
        Me.txAddress.TabIndex = 6
        Me.txAddress.Text = ""
        '
        'txEmail
        '
        Me.txEmail.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txEmail.Location = New System.Drawing.Point(90, 153)
        Me.txEmail.MaxLength = 100
        Me.txEmail.Name = "txEmail"
        Me.txEmail.Size = New System.Drawing.Size(264, 23)
        Me.txEmail.TabIndex = 5
        Me.txEmail.Text = ""
        '
        'txMobile
        '
        Me.txMobile.Location = New System.Drawing.Point(90, 121)
        Me.txMobile.MaxLength = 10
        Me.txMobile.Name = "txMobile"
        Me.txMobile.Size = New System.Drawing.Size(96, 23)
        Me.txMobile.TabIndex = 4
        Me.txMobile.Text = ""
        '
        'txTEL
        '
        Me.txTEL.Location = New System.Drawing.Point(90, 89)
        Me.txTEL.MaxLength = 20
        Me.txTEL.Name = "txTEL"
        Me.txTEL.Size = New System.Drawing.Size(96, 23)
        Me.txTEL.TabIndex = 3
        Me.txTEL.Text = ""
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(242, 25)
        Me.txEndID.MaxLength = 16
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 1
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(90, 25)
        Me.txBegID.MaxLength = 16
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 0
        Me.txBegID.Text = ""
        '
        'txCustomerName
        '
        Me.txCustomerName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txCustomerName.Location = New System.Drawing.Point(90, 57)
        Me.txCustomerName.MaxLength = 20
        Me.txCustomerName.Name = "txCustomerName"
        Me.txCustomerName.Size = New System.Drawing.Size(248, 23)
        Me.txCustomerName.TabIndex = 2
        Me.txCustomerName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(210, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 168
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(26, 153)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 23)
        Me.Label8.TabIndex = 164
        Me.Label8.Text = "ＥＭAIL"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(26, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 163
        Me.Label2.Text = "行動電話"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(26, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 23)
        Me.Label7.TabIndex = 161
        Me.Label7.Text = "電        話"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(26, 185)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 162
        Me.Label9.Text = "地　   址"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(26, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 160
        Me.Label5.Text = "客戶名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(26, 25)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 23)
        Me.lbCustomerID.TabIndex = 159
        Me.lbCustomerID.Text = "客戶帳號"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRankNo
        '
        Me.cboRankNo.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboRankNo.Location = New System.Drawing.Point(90, 216)
        Me.cboRankNo.Name = "cboRankNo"
        Me.cboRankNo.Size = New System.Drawing.Size(264, 23)
        Me.cboRankNo.TabIndex = 7
        Me.cboRankNo.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(26, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 23)
        Me.Label10.TabIndex = 336
        Me.Label10.Text = "等  　 級"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmQBF110Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 311)
        Me.Name = "frmQBF110Dlg"
        Me.Text = "客戶資料一覽表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboRankNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
