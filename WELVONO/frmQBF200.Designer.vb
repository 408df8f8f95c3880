Partial Class frmQBF200
    Inherits WINBase.SingleFormBase

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butFindNo As WELVONO.ucFindNo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txCategoryNo As System.Windows.Forms.TextBox
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents txCategoryName As System.Windows.Forms.TextBox
    '表單在設計工具中處於必要狀態
    Private components As System.ComponentModel.IContainer

    ' 注意: 以下為 Windows 窗體設計工具所需的程序
    ' 可以使用 Windows 窗體設計工具進行修改。
    ' 請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.butFindNo = New WELVONO.ucFindNo
        Me.Label5 = New System.Windows.Forms.Label
        Me.txCategoryNo = New System.Windows.Forms.TextBox
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.txCategoryName = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.butFindNo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txCategoryNo)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Controls.Add(Me.txCategoryName)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 112)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "基本資料"
        '
        'txNotes
        '
        Me.txNotes.ImeMode = System.Windows.Forms.ImeMode.[On]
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
        Me.butFindNo.Location = New System.Drawing.Point(232, 24)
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
        Me.Label5.Text = "類別名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txCategoryNo
        '
        Me.txCategoryNo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txCategoryNo.Location = New System.Drawing.Point(88, 24)
        Me.txCategoryNo.MaxLength = 10
        Me.txCategoryNo.Name = "txCategoryNo"
        Me.txCategoryNo.Size = New System.Drawing.Size(120, 23)
        Me.txCategoryNo.TabIndex = 0
        Me.txCategoryNo.Text = ""
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 24)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 23)
        Me.lbCustomerID.TabIndex = 123
        Me.lbCustomerID.Text = "類別編號"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(88, 24)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(136, 23)
        Me.cboID.TabIndex = 125
        Me.cboID.TabStop = False
        '
        'txCategoryName
        '
        Me.txCategoryName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txCategoryName.Location = New System.Drawing.Point(88, 48)
        Me.txCategoryName.MaxLength = 100
        Me.txCategoryName.Name = "txCategoryName"
        Me.txCategoryName.Size = New System.Drawing.Size(464, 23)
        Me.txCategoryName.TabIndex = 1
        Me.txCategoryName.Text = ""
        '
        'frmQBF200
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(594, 191)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF200"
        Me.Text = "類別資料"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
