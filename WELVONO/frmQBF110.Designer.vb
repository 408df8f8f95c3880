Partial Public Class frmQBF110

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txCustomerID As System.Windows.Forms.TextBox
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txFax As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txEmail As System.Windows.Forms.TextBox
    Friend WithEvents cboRankNo As System.Windows.Forms.ComboBox
    Friend WithEvents txMobile As System.Windows.Forms.TextBox
    Friend WithEvents txTEL1 As System.Windows.Forms.TextBox
    Friend WithEvents txTEL2 As System.Windows.Forms.TextBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents txAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents txFM As System.Windows.Forms.TextBox
    Friend WithEvents rMale As System.Windows.Forms.RadioButton
    Friend WithEvents rFemale As System.Windows.Forms.RadioButton
    Friend WithEvents txRankNo As System.Windows.Forms.TextBox
    Friend WithEvents butFindNo As WELVONO.ucFindNo
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.butFindNo = New WELVONO.ucFindNo
        Me.rFemale = New System.Windows.Forms.RadioButton
        Me.rMale = New System.Windows.Forms.RadioButton
        Me.txEmail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboRankNo = New System.Windows.Forms.ComboBox
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txMobile = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txFax = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txTEL1 = New System.Windows.Forms.TextBox
        Me.txTEL2 = New System.Windows.Forms.TextBox
        Me.txAddress2 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txAddress1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txCustomerID = New System.Windows.Forms.TextBox
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.txFM = New System.Windows.Forms.TextBox
        Me.txCustomerName = New System.Windows.Forms.TextBox
        Me.txRankNo = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.butFindNo)
        Me.GroupBox1.Controls.Add(Me.rFemale)
        Me.GroupBox1.Controls.Add(Me.rMale)
        Me.GroupBox1.Controls.Add(Me.txEmail)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboRankNo)
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txMobile)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txFax)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txTEL1)
        Me.GroupBox1.Controls.Add(Me.txTEL2)
        Me.GroupBox1.Controls.Add(Me.txAddress2)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txAddress1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txCustomerID)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Controls.Add(Me.txFM)
        Me.GroupBox1.Controls.Add(Me.txCustomerName)
        Me.GroupBox1.Controls.Add(Me.txRankNo)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 328)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "基本資料"
        '
        'butFindNo
        '
        Me.butFindNo.Location = New System.Drawing.Point(320, 24)
        Me.butFindNo.Name = "butFindNo"
        Me.butFindNo.Size = New System.Drawing.Size(18, 18)
        Me.butFindNo.TabIndex = 130
        Me.butFindNo.Tooltip = "搜尋號碼"
        '
        'rFemale
        '
        Me.rFemale.Location = New System.Drawing.Point(152, 72)
        Me.rFemale.Name = "rFemale"
        Me.rFemale.Size = New System.Drawing.Size(64, 24)
        Me.rFemale.TabIndex = 2
        Me.rFemale.Text = "女性"
        '
        'rMale
        '
        Me.rMale.Location = New System.Drawing.Point(88, 72)
        Me.rMale.Name = "rMale"
        Me.rMale.Size = New System.Drawing.Size(64, 24)
        Me.rMale.TabIndex = 128
        Me.rMale.Text = "男性"
        '
        'txEmail
        '
        Me.txEmail.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txEmail.Location = New System.Drawing.Point(88, 192)
        Me.txEmail.MaxLength = 50
        Me.txEmail.Name = "txEmail"
        Me.txEmail.Size = New System.Drawing.Size(440, 23)
        Me.txEmail.TabIndex = 6
        Me.txEmail.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 23)
        Me.Label8.TabIndex = 124
        Me.Label8.Text = "ＥＭAIL"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 23)
        Me.Label6.TabIndex = 121
        Me.Label6.Text = "性 　  別"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 119
        Me.Label4.Text = "電    話２"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRankNo
        '
        Me.cboRankNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRankNo.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboRankNo.Location = New System.Drawing.Point(88, 264)
        Me.cboRankNo.Name = "cboRankNo"
        Me.cboRankNo.Size = New System.Drawing.Size(224, 23)
        Me.cboRankNo.TabIndex = 9
        Me.cboRankNo.TabStop = False
        '
        'txNotes
        '
        Me.txNotes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txNotes.Location = New System.Drawing.Point(88, 288)
        Me.txNotes.MaxLength = 50
        Me.txNotes.Name = "txNotes"
        Me.txNotes.Size = New System.Drawing.Size(440, 23)
        Me.txNotes.TabIndex = 10
        Me.txNotes.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 144)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "行動電話"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txMobile
        '
        Me.txMobile.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txMobile.Location = New System.Drawing.Point(88, 144)
        Me.txMobile.MaxLength = 10
        Me.txMobile.Name = "txMobile"
        Me.txMobile.Size = New System.Drawing.Size(112, 23)
        Me.txMobile.TabIndex = 4
        Me.txMobile.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 288)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "備        註"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(24, 264)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 23)
        Me.Label10.TabIndex = 112
        Me.Label10.Text = "等  　 級"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "傳        真"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txFax
        '
        Me.txFax.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txFax.Location = New System.Drawing.Point(88, 168)
        Me.txFax.MaxLength = 20
        Me.txFax.Name = "txFax"
        Me.txFax.Size = New System.Drawing.Size(112, 23)
        Me.txFax.TabIndex = 5
        Me.txFax.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 23)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "電    話１"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txTEL1
        '
        Me.txTEL1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txTEL1.Location = New System.Drawing.Point(88, 96)
        Me.txTEL1.MaxLength = 20
        Me.txTEL1.Name = "txTEL1"
        Me.txTEL1.Size = New System.Drawing.Size(112, 23)
        Me.txTEL1.TabIndex = 2
        Me.txTEL1.Text = ""
        '
        'txTEL2
        '
        Me.txTEL2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txTEL2.Location = New System.Drawing.Point(88, 120)
        Me.txTEL2.MaxLength = 20
        Me.txTEL2.Name = "txTEL2"
        Me.txTEL2.Size = New System.Drawing.Size(112, 23)
        Me.txTEL2.TabIndex = 3
        Me.txTEL2.Text = ""
        '
        'txAddress2
        '
        Me.txAddress2.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txAddress2.Location = New System.Drawing.Point(88, 240)
        Me.txAddress2.MaxLength = 100
        Me.txAddress2.Name = "txAddress2"
        Me.txAddress2.Size = New System.Drawing.Size(440, 23)
        Me.txAddress2.TabIndex = 8
        Me.txAddress2.Text = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(24, 240)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 23)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "地　址２"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 216)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 77
        Me.Label9.Text = "地　址１"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txAddress1
        '
        Me.txAddress1.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txAddress1.Location = New System.Drawing.Point(88, 216)
        Me.txAddress1.MaxLength = 100
        Me.txAddress1.Name = "txAddress1"
        Me.txAddress1.Size = New System.Drawing.Size(440, 23)
        Me.txAddress1.TabIndex = 7
        Me.txAddress1.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "客戶名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txCustomerID
        '
        Me.txCustomerID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txCustomerID.Location = New System.Drawing.Point(88, 24)
        Me.txCustomerID.MaxLength = 16
        Me.txCustomerID.Name = "txCustomerID"
        Me.txCustomerID.Size = New System.Drawing.Size(208, 23)
        Me.txCustomerID.TabIndex = 0
        Me.txCustomerID.Text = ""
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 24)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 23)
        Me.lbCustomerID.TabIndex = 69
        Me.lbCustomerID.Text = "客戶帳號"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(88, 24)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(224, 23)
        Me.cboID.TabIndex = 120
        Me.cboID.TabStop = False
        '
        'txFM
        '
        Me.txFM.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txFM.Location = New System.Drawing.Point(160, 72)
        Me.txFM.MaxLength = 1
        Me.txFM.Name = "txFM"
        Me.txFM.Size = New System.Drawing.Size(24, 23)
        Me.txFM.TabIndex = 127
        Me.txFM.Text = ""
        '
        'txCustomerName
        '
        Me.txCustomerName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txCustomerName.Location = New System.Drawing.Point(88, 48)
        Me.txCustomerName.MaxLength = 20
        Me.txCustomerName.Name = "txCustomerName"
        Me.txCustomerName.Size = New System.Drawing.Size(224, 23)
        Me.txCustomerName.TabIndex = 1
        Me.txCustomerName.Text = ""
        '
        'txRankNo
        '
        Me.txRankNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRankNo.Location = New System.Drawing.Point(288, 264)
        Me.txRankNo.MaxLength = 1
        Me.txRankNo.Name = "txRankNo"
        Me.txRankNo.Size = New System.Drawing.Size(24, 23)
        Me.txRankNo.TabIndex = 129
        Me.txRankNo.Text = ""
        '
        'frmQBF110
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(594, 415)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF110"
        Me.Text = "客戶帳號資料"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
