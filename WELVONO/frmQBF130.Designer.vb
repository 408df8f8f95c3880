Partial Class frmQBF130
    Inherits WINBase.SingleFormBase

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

    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents butFindNo As WELVONO.ucFindNo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txSiteNo As System.Windows.Forms.TextBox
    Friend WithEvents txSiteName As System.Windows.Forms.TextBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dSiteNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dSiteName As System.Windows.Forms.DataGridTextBoxColumn

    '注意: 以下的程序為 Windows Form 設計工具所需的
    '可以使用 Windows Form 設計工具進行修改。
    '請勿使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.dSiteNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dSiteName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txNotes = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butFindNo = New WELVONO.ucFindNo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txSiteNo = New System.Windows.Forms.TextBox()
        Me.lbCustomerID = New System.Windows.Forms.Label()
        Me.cboID = New System.Windows.Forms.ComboBox()
        Me.txSiteName = New System.Windows.Forms.TextBox()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid1.CaptionText = "網站資料一覽表"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(8, 160)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(520, 144)
        Me.DataGrid1.TabIndex = 3
        Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGrid1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dSiteNo, Me.dSiteName})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "QBF130"
        '
        'dSiteNo
        '
        Me.dSiteNo.Format = ""
        Me.dSiteNo.FormatInfo = Nothing
        Me.dSiteNo.HeaderText = "網站編號"
        Me.dSiteNo.MappingName = "SiteNo"
        Me.dSiteNo.NullText = ""
        Me.dSiteNo.Width = 60
        '
        'dSiteName
        '
        Me.dSiteName.Format = ""
        Me.dSiteName.FormatInfo = Nothing
        Me.dSiteName.HeaderText = "網站名稱"
        Me.dSiteName.MappingName = "SiteName"
        Me.dSiteName.NullText = ""
        Me.dSiteName.Width = 210
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.butFindNo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txSiteNo)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Controls.Add(Me.txSiteName)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 112)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "基本資料"
        '
        'txNotes
        '
        Me.txNotes.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txNotes.Location = New System.Drawing.Point(88, 72)
        Me.txNotes.MaxLength = 25
        Me.txNotes.Name = "txNotes"
        Me.txNotes.Size = New System.Drawing.Size(416, 23)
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
        Me.Label5.Text = "網站名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txSiteNo
        '
        Me.txSiteNo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txSiteNo.Location = New System.Drawing.Point(88, 24)
        Me.txSiteNo.MaxLength = 1
        Me.txSiteNo.Name = "txSiteNo"
        Me.txSiteNo.Size = New System.Drawing.Size(80, 23)
        Me.txSiteNo.TabIndex = 0
        Me.txSiteNo.Text = ""
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 24)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 23)
        Me.lbCustomerID.TabIndex = 123
        Me.lbCustomerID.Text = "網站編號"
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
        'txSiteName
        '
        Me.txSiteName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txSiteName.Location = New System.Drawing.Point(88, 48)
        Me.txSiteName.MaxLength = 20
        Me.txSiteName.Name = "txSiteName"
        Me.txSiteName.Size = New System.Drawing.Size(224, 23)
        Me.txSiteName.TabIndex = 1
        Me.txSiteName.Text = ""
        '
        'frmQBF130
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(538, 335)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF130"
        Me.Text = "網站資料"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.DataGrid1, 0)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
