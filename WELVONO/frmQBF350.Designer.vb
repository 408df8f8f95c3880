Partial Class frmQBF350
    Inherits WINBase.SingleFormBase

    '覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txStartPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents txItemNo As System.Windows.Forms.TextBox
    Friend WithEvents txSiteNo As System.Windows.Forms.TextBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txBidNo As System.Windows.Forms.TextBox
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dCustomerID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dQTY As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dEndPrice As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dEndAMT As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dBillNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dNotes As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dCustomerName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txSumEndAMT As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txSumEndQTY As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txBidQTY As System.Windows.Forms.TextBox
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents butShift As MyXPButton.MyXPButton

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改它。
    '請不要使用程式碼編輯器進行修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblUnit = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txBidQTY = New System.Windows.Forms.TextBox
        Me.lblSiteName = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txStartPrice = New System.Windows.Forms.TextBox
        Me.lblItemName = New System.Windows.Forms.Label
        Me.txItemNo = New System.Windows.Forms.TextBox
        Me.txSiteNo = New System.Windows.Forms.TextBox
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txBidNo = New System.Windows.Forms.TextBox
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.dCustomerID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dCustomerName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dQTY = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dEndPrice = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dEndAMT = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dBillNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dNotes = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.butShift = New MyXPButton.MyXPButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.txSumEndAMT = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txSumEndQTY = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblUnit)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txBidQTY)
        Me.GroupBox1.Controls.Add(Me.lblSiteName)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txStartPrice)
        Me.GroupBox1.Controls.Add(Me.lblItemName)
        Me.GroupBox1.Controls.Add(Me.txItemNo)
        Me.GroupBox1.Controls.Add(Me.txSiteNo)
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txBidNo)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 112)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "上架資料"
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(568, 26)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(40, 23)
        Me.lblUnit.TabIndex = 142
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.Location = New System.Drawing.Point(408, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 141
        Me.Label5.Text = "數　　量"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txBidQTY
        '
        Me.txBidQTY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txBidQTY.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txBidQTY.Location = New System.Drawing.Point(480, 24)
        Me.txBidQTY.MaxLength = 12
        Me.txBidQTY.Name = "txBidQTY"
        Me.txBidQTY.ReadOnly = True
        Me.txBidQTY.Size = New System.Drawing.Size(88, 23)
        Me.txBidQTY.TabIndex = 4
        Me.txBidQTY.Text = ""
        Me.txBidQTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSiteName
        '
        Me.lblSiteName.Location = New System.Drawing.Point(136, 52)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(88, 20)
        Me.lblSiteName.TabIndex = 139
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.Location = New System.Drawing.Point(224, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 23)
        Me.Label8.TabIndex = 138
        Me.Label8.Text = "起  標  價"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txStartPrice
        '
        Me.txStartPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txStartPrice.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txStartPrice.Location = New System.Drawing.Point(288, 24)
        Me.txStartPrice.MaxLength = 12
        Me.txStartPrice.Name = "txStartPrice"
        Me.txStartPrice.ReadOnly = True
        Me.txStartPrice.Size = New System.Drawing.Size(120, 23)
        Me.txStartPrice.TabIndex = 2
        Me.txStartPrice.Text = ""
        Me.txStartPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItemName
        '
        Me.lblItemName.Location = New System.Drawing.Point(416, 52)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(192, 20)
        Me.lblItemName.TabIndex = 135
        '
        'txItemNo
        '
        Me.txItemNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txItemNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txItemNo.Location = New System.Drawing.Point(288, 48)
        Me.txItemNo.MaxLength = 20
        Me.txItemNo.Name = "txItemNo"
        Me.txItemNo.ReadOnly = True
        Me.txItemNo.Size = New System.Drawing.Size(120, 23)
        Me.txItemNo.TabIndex = 3
        Me.txItemNo.Text = ""
        '
        'txSiteNo
        '
        Me.txSiteNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txSiteNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSiteNo.Location = New System.Drawing.Point(96, 48)
        Me.txSiteNo.MaxLength = 1
        Me.txSiteNo.Name = "txSiteNo"
        Me.txSiteNo.ReadOnly = True
        Me.txSiteNo.Size = New System.Drawing.Size(40, 23)
        Me.txSiteNo.TabIndex = 1
        Me.txSiteNo.Text = ""
        '
        'txNotes
        '
        Me.txNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txNotes.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txNotes.Location = New System.Drawing.Point(96, 72)
        Me.txNotes.MaxLength = 25
        Me.txNotes.Name = "txNotes"
        Me.txNotes.ReadOnly = True
        Me.txNotes.Size = New System.Drawing.Size(504, 23)
        Me.txNotes.TabIndex = 5
        Me.txNotes.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "拍賣編號"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "拍賣網站"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(224, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "商品代號"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.Location = New System.Drawing.Point(24, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "備　　註"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txBidNo
        '
        Me.txBidNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txBidNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txBidNo.Location = New System.Drawing.Point(96, 24)
        Me.txBidNo.MaxLength = 12
        Me.txBidNo.Name = "txBidNo"
        Me.txBidNo.ReadOnly = True
        Me.txBidNo.Size = New System.Drawing.Size(104, 23)
        Me.txBidNo.TabIndex = 0
        Me.txBidNo.Text = ""
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(96, 24)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(122, 23)
        Me.cboID.TabIndex = 131
        Me.cboID.TabStop = False
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid1.CaptionText = "得標商品明細資料"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(16, 168)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(616, 152)
        Me.DataGrid1.TabIndex = 6
        Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGrid1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dCustomerID, Me.dCustomerName, Me.dQTY, Me.dEndPrice, Me.dEndAMT, Me.dBillNo, Me.dNotes})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "QBF350"
        '
        'dCustomerID
        '
        Me.dCustomerID.Format = ""
        Me.dCustomerID.FormatInfo = Nothing
        Me.dCustomerID.HeaderText = "客戶帳號"
        Me.dCustomerID.MappingName = "CustomerID"
        Me.dCustomerID.Width = 80
        '
        'dCustomerName
        '
        Me.dCustomerName.Format = ""
        Me.dCustomerName.FormatInfo = Nothing
        Me.dCustomerName.HeaderText = "客戶名稱"
        Me.dCustomerName.MappingName = "CustomerName"
        Me.dCustomerName.NullText = ""
        Me.dCustomerName.ReadOnly = True
        Me.dCustomerName.Width = 110
        '
        'dQTY
        '
        Me.dQTY.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dQTY.Format = "#,##0"
        Me.dQTY.FormatInfo = Nothing
        Me.dQTY.HeaderText = "購買數量"
        Me.dQTY.MappingName = "QTY"
        Me.dQTY.NullText = ""
        Me.dQTY.Width = 75
        '
        'dEndPrice
        '
        Me.dEndPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dEndPrice.Format = "#,##0"
        Me.dEndPrice.FormatInfo = Nothing
        Me.dEndPrice.HeaderText = "結標價格"
        Me.dEndPrice.MappingName = "EndPrice"
        Me.dEndPrice.NullText = ""
        Me.dEndPrice.Width = 75
        '
        'dEndAMT
        '
        Me.dEndAMT.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dEndAMT.Format = "#,##0"
        Me.dEndAMT.FormatInfo = Nothing
        Me.dEndAMT.HeaderText = "結標金額"
        Me.dEndAMT.MappingName = "EndAMT"
        Me.dEndAMT.NullText = ""
        Me.dEndAMT.Width = 75
        '
        'dBillNo
        '
        Me.dBillNo.Format = ""
        Me.dBillNo.FormatInfo = Nothing
        Me.dBillNo.HeaderText = "訂單編號"
        Me.dBillNo.MappingName = "BillNo"
        Me.dBillNo.NullText = ""
        Me.dBillNo.ReadOnly = True
        Me.dBillNo.Width = 75
        '
        'dNotes
        '
        Me.dNotes.Format = ""
        Me.dNotes.FormatInfo = Nothing
        Me.dNotes.HeaderText = "備註"
        Me.dNotes.MappingName = "Notes"
        Me.dNotes.NullText = ""
        Me.dNotes.Width = 80
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 321)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(642, 56)
        Me.Panel1.TabIndex = 39
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.butShift)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txSumEndAMT)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txSumEndQTY)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(624, 48)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'butShift
        '
        Me.butShift.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butShift.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butShift.BtnStyle = MyXPButton.emunType.XPStyle.System
        Me.butShift.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butShift.Enabled = False
        Me.butShift.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butShift.Location = New System.Drawing.Point(8, 16)
        Me.butShift.Name = "butShift"
        Me.butShift.Size = New System.Drawing.Size(72, 24)
        Me.butShift.TabIndex = 13
        Me.butShift.TabStop = False
        Me.butShift.Text = "結轉訂單"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.Location = New System.Drawing.Point(200, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 25)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "總數量"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txSumEndAMT
        '
        Me.txSumEndAMT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSumEndAMT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txSumEndAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSumEndAMT.Location = New System.Drawing.Point(480, 18)
        Me.txSumEndAMT.Name = "txSumEndAMT"
        Me.txSumEndAMT.ReadOnly = True
        Me.txSumEndAMT.Size = New System.Drawing.Size(136, 23)
        Me.txSumEndAMT.TabIndex = 8
        Me.txSumEndAMT.Text = ""
        Me.txSumEndAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label10.Location = New System.Drawing.Point(416, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 25)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "總金額"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txSumEndQTY
        '
        Me.txSumEndQTY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSumEndQTY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txSumEndQTY.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSumEndQTY.Location = New System.Drawing.Point(280, 18)
        Me.txSumEndQTY.Name = "txSumEndQTY"
        Me.txSumEndQTY.ReadOnly = True
        Me.txSumEndQTY.Size = New System.Drawing.Size(120, 23)
        Me.txSumEndQTY.TabIndex = 7
        Me.txSumEndQTY.Text = ""
        Me.txSumEndQTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmQBF350
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(642, 399)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF350"
        Me.Text = "得標商品明細"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.DataGrid1, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
