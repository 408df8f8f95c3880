Partial Class frmQBF120
    Inherits WINBase.SingleFormBase

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents butFindNo As WELVONO.ucFindNo
    Friend WithEvents txEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txFax As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txTEL1 As System.Windows.Forms.TextBox
    Friend WithEvents txTEL2 As System.Windows.Forms.TextBox
    Friend WithEvents txAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbSupplierID As System.Windows.Forms.Label
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents txSupplierID As System.Windows.Forms.TextBox
    Friend WithEvents txSupplierName As System.Windows.Forms.TextBox
    'Windows Form Designer 需要下列程序
    'Windows Form Designer 需要下列程序
    Private components As System.ComponentModel.IContainer
    '注意: 以下的程序為 Windows Form 設計工具所需的
    '可以使用 Windows Form 設計工具
    '不要使用程式碼編輯器加以修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.butFindNo = New WELVONO.ucFindNo
        Me.txEmail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txMobile = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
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
        Me.txSupplierID = New System.Windows.Forms.TextBox
        Me.lbSupplierID = New System.Windows.Forms.Label
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.txSupplierName = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.butFindNo)
        Me.GroupBox1.Controls.Add(Me.txEmail)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txMobile)
        Me.GroupBox1.Controls.Add(Me.Label3)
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
        Me.GroupBox1.Controls.Add(Me.txSupplierID)
        Me.GroupBox1.Controls.Add(Me.lbSupplierID)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Controls.Add(Me.txSupplierName)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 288)
        Me.GroupBox1.TabIndex = 15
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
        'txEmail
        '
        Me.txEmail.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txEmail.Location = New System.Drawing.Point(88, 168)
        Me.txEmail.MaxLength = 50
        Me.txEmail.Name = "txEmail"
        Me.txEmail.Size = New System.Drawing.Size(440, 23)
        Me.txEmail.TabIndex = 6
        Me.txEmail.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 23)
        Me.Label8.TabIndex = 124
        Me.Label8.Text = "ＥＭAIL"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 119
        Me.Label4.Text = "電    話２"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txNotes
        '
        Me.txNotes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txNotes.Location = New System.Drawing.Point(88, 240)
        Me.txNotes.MaxLength = 50
        Me.txNotes.Name = "txNotes"
        Me.txNotes.Size = New System.Drawing.Size(440, 23)
        Me.txNotes.TabIndex = 9
        Me.txNotes.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "行動電話"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txMobile
        '
        Me.txMobile.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txMobile.Location = New System.Drawing.Point(88, 120)
        Me.txMobile.MaxLength = 10
        Me.txMobile.Name = "txMobile"
        Me.txMobile.Size = New System.Drawing.Size(112, 23)
        Me.txMobile.TabIndex = 4
        Me.txMobile.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "備        註"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "傳        真"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txFax
        '
        Me.txFax.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txFax.Location = New System.Drawing.Point(88, 144)
        Me.txFax.MaxLength = 20
        Me.txFax.Name = "txFax"
        Me.txFax.Size = New System.Drawing.Size(112, 23)
        Me.txFax.TabIndex = 5
        Me.txFax.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 23)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "電    話１"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txTEL1
        '
        Me.txTEL1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txTEL1.Location = New System.Drawing.Point(88, 72)
        Me.txTEL1.MaxLength = 20
        Me.txTEL1.Name = "txTEL1"
        Me.txTEL1.Size = New System.Drawing.Size(112, 23)
        Me.txTEL1.TabIndex = 2
        Me.txTEL1.Text = ""
        '
        'txTEL2
        '
        Me.txTEL2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txTEL2.Location = New System.Drawing.Point(88, 96)
        Me.txTEL2.MaxLength = 20
        Me.txTEL2.Name = "txTEL2"
        Me.txTEL2.Size = New System.Drawing.Size(112, 23)
        Me.txTEL2.TabIndex = 3
        Me.txTEL2.Text = ""
        '
        'txAddress2
        '
        Me.txAddress2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txAddress2.Location = New System.Drawing.Point(88, 216)
        Me.txAddress2.MaxLength = 100
        Me.txAddress2.Name = "txAddress2"
        Me.txAddress2.Size = New System.Drawing.Size(440, 23)
        Me.txAddress2.TabIndex = 8
        Me.txAddress2.Text = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(24, 216)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 23)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "地　址２"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 192)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 77
        Me.Label9.Text = "地　址１"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txAddress1
        '
        Me.txAddress1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txAddress1.Location = New System.Drawing.Point(88, 192)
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
        Me.Label5.Text = "廠商名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txSupplierID
        '
        Me.txSupplierID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txSupplierID.Location = New System.Drawing.Point(88, 24)
        Me.txSupplierID.MaxLength = 10
        Me.txSupplierID.Name = "txSupplierID"
        Me.txSupplierID.Size = New System.Drawing.Size(208, 23)
        Me.txSupplierID.TabIndex = 0
        Me.txSupplierID.Text = ""
        '
        'lbSupplierID
        '
        Me.lbSupplierID.Location = New System.Drawing.Point(24, 24)
        Me.lbSupplierID.Name = "lbSupplierID"
        Me.lbSupplierID.Size = New System.Drawing.Size(64, 23)
        Me.lbSupplierID.TabIndex = 69
        Me.lbSupplierID.Text = "廠商代號"
        Me.lbSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'txSupplierName
        '
        Me.txSupplierName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txSupplierName.Location = New System.Drawing.Point(88, 48)
        Me.txSupplierName.MaxLength = 20
        Me.txSupplierName.Name = "txSupplierName"
        Me.txSupplierName.Size = New System.Drawing.Size(224, 23)
        Me.txSupplierName.TabIndex = 1
        Me.txSupplierName.Text = ""
        '
        'frmQBF120
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(594, 375)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF120"
        Me.Text = "廠商資料"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
