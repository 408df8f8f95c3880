Partial Class frmQBF120Dlg
    Inherits WINBase.PrintFormBase

    Friend WithEvents cboEndSupplierID As WINBase.ucDropButton
    Friend WithEvents cboSupplierName As WINBase.ucDropButton
    Friend WithEvents cboBegSupplierID As WINBase.ucDropButton
    Friend WithEvents txAddress As System.Windows.Forms.TextBox
    Friend WithEvents txEmail As System.Windows.Forms.TextBox
    Friend WithEvents txMobile As System.Windows.Forms.TextBox
    Friend WithEvents txTEL As System.Windows.Forms.TextBox
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents txSupplierName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbSupplierID As System.Windows.Forms.Label

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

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
        '
        'bnOK
        '
        Me.bnOK.Name = "bnOK"
        '
        'bnCancel
        '
        Me.bnCancel.Name = "bnCancel"
        '
        'cboEndSupplierID
        '
        Me.cboEndSupplierID.Location = New System.Drawing.Point(336, 24)
        Me.cboEndSupplierID.Name = "cboEndSupplierID"
        Me.cboEndSupplierID.Size = New System.Drawing.Size(20, 23)
        Me.cboEndSupplierID.TabIndex = 192
        Me.cboEndSupplierID.Tooltip = "開窗查詢"
        '
        'cboSupplierName
        '
        Me.cboSupplierName.Location = New System.Drawing.Point(336, 56)
        Me.cboSupplierName.Name = "cboSupplierName"
        Me.cboSupplierName.Size = New System.Drawing.Size(20, 23)
        Me.cboSupplierName.TabIndex = 191
        Me.cboSupplierName.Tooltip = "開窗查詢"
        '
        'cboBegSupplierID
        '
        Me.cboBegSupplierID.Location = New System.Drawing.Point(184, 24)
        Me.cboBegSupplierID.Name = "cboBegSupplierID"
        Me.cboBegSupplierID.Size = New System.Drawing.Size(20, 23)
        Me.cboBegSupplierID.TabIndex = 190
        Me.cboBegSupplierID.Tooltip = "開窗查詢"
        '
        'txAddress
        '
        Me.txAddress.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txAddress.Location = New System.Drawing.Point(88, 184)
        Me.txAddress.MaxLength = 20
        Me.txAddress.Name = "txAddress"
        Me.txAddress.Size = New System.Drawing.Size(264, 23)
        Me.txAddress.TabIndex = 6
        Me.txAddress.Text = ""
        '
        'txEmail
        '
        Me.txEmail.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txEmail.Location = New System.Drawing.Point(88, 152)
        Me.txEmail.MaxLength = 20
        Me.txEmail.Name = "txEmail"
        Me.txEmail.Size = New System.Drawing.Size(264, 23)
        Me.txEmail.TabIndex = 5
        Me.txEmail.Text = ""
        '
        'txMobile
        '
        Me.txMobile.Location = New System.Drawing.Point(88, 120)
        Me.txMobile.MaxLength = 8
        Me.txMobile.Name = "txMobile"
        Me.txMobile.Size = New System.Drawing.Size(96, 23)
        Me.txMobile.TabIndex = 4
        Me.txMobile.Text = ""
        '
        'txTEL
        '
        Me.txTEL.Location = New System.Drawing.Point(88, 88)
        Me.txTEL.MaxLength = 8
        Me.txTEL.Name = "txTEL"
        Me.txTEL.Size = New System.Drawing.Size(96, 23)
        Me.txTEL.TabIndex = 3
        Me.txTEL.Text = ""
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(240, 24)
        Me.txEndID.MaxLength = 10
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 1
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 24)
        Me.txBegID.MaxLength = 10
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 0
        Me.txBegID.Text = ""
        '
        'txSupplierName
        '
        Me.txSupplierName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txSupplierName.Location = New System.Drawing.Point(88, 56)
        Me.txSupplierName.MaxLength = 50
        Me.txSupplierName.Name = "txSupplierName"
        Me.txSupplierName.Size = New System.Drawing.Size(248, 23)
        Me.txSupplierName.TabIndex = 2
        Me.txSupplierName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(208, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 185
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 23)
        Me.Label8.TabIndex = 181
        Me.Label8.Text = "ＥＭAIL"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 180
        Me.Label2.Text = "行動電話"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 23)
        Me.Label7.TabIndex = 178
        Me.Label7.Text = "電        話"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 184)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 179
        Me.Label9.Text = "地　   址"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 177
        Me.Label5.Text = "廠商名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbSupplierID
        '
        Me.lbSupplierID.Location = New System.Drawing.Point(24, 24)
        Me.lbSupplierID.Name = "lbSupplierID"
        Me.lbSupplierID.Size = New System.Drawing.Size(64, 23)
        Me.lbSupplierID.TabIndex = 176
        Me.lbSupplierID.Text = "廠商代號"
        Me.lbSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmQBF120Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 283)
        Me.Name = "frmQBF120Dlg"
        Me.Text = "廠商資料一覽表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
