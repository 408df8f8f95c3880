Partial Class frmQBF100

#Region " Windows Form 設計工具產生的程式碼 "

    '覆寫 Dispose 以清除元件。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txRankName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents txRankNo As System.Windows.Forms.TextBox
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents butFindNo As WELVONO.ucFindNo
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dRankNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dRankName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid

    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.butFindNo = New WELVONO.ucFindNo
        Me.Label5 = New System.Windows.Forms.Label
        Me.txRankNo = New System.Windows.Forms.TextBox
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.txRankName = New System.Windows.Forms.TextBox
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.dRankNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dRankName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.butFindNo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txRankNo)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Controls.Add(Me.txRankName)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 88)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "基本資料"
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
        Me.Label5.Text = "等級名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txRankNo
        '
        Me.txRankNo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txRankNo.Location = New System.Drawing.Point(88, 24)
        Me.txRankNo.MaxLength = 1
        Me.txRankNo.Name = "txRankNo"
        Me.txRankNo.Size = New System.Drawing.Size(80, 23)
        Me.txRankNo.TabIndex = 0
        Me.txRankNo.Text = ""
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 24)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 23)
        Me.lbCustomerID.TabIndex = 123
        Me.lbCustomerID.Text = "等級編號"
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
        'txRankName
        '
        Me.txRankName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txRankName.Location = New System.Drawing.Point(88, 48)
        Me.txRankName.MaxLength = 20
        Me.txRankName.Name = "txRankName"
        Me.txRankName.Size = New System.Drawing.Size(224, 23)
        Me.txRankName.TabIndex = 1
        Me.txRankName.Text = ""
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid1.CaptionText = "客戶等級資料一覽表"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(8, 136)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(520, 168)
        Me.DataGrid1.TabIndex = 2
        Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGrid1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dRankNo, Me.dRankName})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "QBF100"
        '
        'dRankNo
        '
        Me.dRankNo.Format = ""
        Me.dRankNo.FormatInfo = Nothing
        Me.dRankNo.HeaderText = "等級編號"
        Me.dRankNo.MappingName = "RankNo"
        Me.dRankNo.Width = 90
        '
        'dRankName
        '
        Me.dRankName.Format = ""
        Me.dRankName.FormatInfo = Nothing
        Me.dRankName.HeaderText = "等級名稱"
        Me.dRankName.MappingName = "RankName"
        Me.dRankName.Width = 210
        '
        'frmQBF100
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(536, 333)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF100"
        Me.Text = "客戶等級建檔"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.DataGrid1, 0)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
