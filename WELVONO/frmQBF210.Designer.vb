Partial Class frmQBF210

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butFindNo As WELVONO.ucFindNo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents txBrandNo As System.Windows.Forms.TextBox
    Friend WithEvents txBrandName As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.butFindNo = New WELVONO.ucFindNo
        Me.Label5 = New System.Windows.Forms.Label
        Me.txBrandNo = New System.Windows.Forms.TextBox
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.txBrandName = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.butFindNo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txBrandNo)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Controls.Add(Me.txBrandName)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 112)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "基本資料"
        '
        'txNotes
        '
        Me.txNotes.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txNotes.Location = New System.Drawing.Point(88, 72)
        Me.txNotes.MaxLength = 50
        Me.txNotes.Name = "txNotes"
        Me.txNotes.Size = New System.Drawing.Size(464, 23)
        Me.txNotes.TabIndex = 2
        Me.txNotes.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 127
        Me.Label1.Text = "備　　註"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butFindNo
        '
        Me.butFindNo.Location = New System.Drawing.Point(192, 24)
        Me.butFindNo.Name = "butFindNo"
        Me.butFindNo.Size = New System.Drawing.Size(18, 18)
        Me.butFindNo.TabIndex = 126
        Me.butFindNo.Tooltip = "搜尋號碼"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 124
        Me.Label5.Text = "品牌名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txBrandNo
        '
        Me.txBrandNo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txBrandNo.Location = New System.Drawing.Point(88, 24)
        Me.txBrandNo.MaxLength = 10
        Me.txBrandNo.Name = "txBrandNo"
        Me.txBrandNo.Size = New System.Drawing.Size(80, 23)
        Me.txBrandNo.TabIndex = 0
        Me.txBrandNo.Text = ""
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 24)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 23)
        Me.lbCustomerID.TabIndex = 123
        Me.lbCustomerID.Text = "品牌編號"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(88, 24)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(96, 23)
        Me.cboID.TabIndex = 125
        Me.cboID.TabStop = False
        '
        'txBrandName
        '
        Me.txBrandName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txBrandName.Location = New System.Drawing.Point(88, 48)
        Me.txBrandName.MaxLength = 100
        Me.txBrandName.Name = "txBrandName"
        Me.txBrandName.Size = New System.Drawing.Size(464, 23)
        Me.txBrandName.TabIndex = 1
        Me.txBrandName.Text = ""
        '
        'frmQBF210
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(594, 191)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF210"
        Me.Text = "品牌資料"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
