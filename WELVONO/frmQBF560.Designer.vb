Partial Class frmQBF560
    Inherits WINBase.SingleFormBase

    'Form 重寫 Dispose，以清除元件清單。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtBackDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents txCustomerID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboCustomerID As WINBase.ucDropButton
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txBackNo As System.Windows.Forms.TextBox
    Friend WithEvents txBackDate As System.Windows.Forms.TextBox
    Friend WithEvents txSumAMT As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dItemNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dItemName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dQTY As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dAMT As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dNotes As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dBillLotNo As System.Windows.Forms.DataGridTextBoxColumn
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.dItemNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dItemName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dQTY = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dAMT = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dBillLotNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dNotes = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txCustomerID = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboCustomerID = New WINBase.ucDropButton
        Me.lblCustomerName = New System.Windows.Forms.Label
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.txBackNo = New System.Windows.Forms.TextBox
        Me.txBackDate = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtBackDate = New System.Windows.Forms.DateTimePicker
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txSumAMT = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGrid1
        '
        Me.DataGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid1.CaptionText = "進貨明細資料"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(16, 168)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(600, 152)
        Me.DataGrid1.TabIndex = 38
        Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGrid1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dItemNo, Me.dItemName, Me.dQTY, Me.dAMT, Me.dBillLotNo, Me.dNotes})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "QBF570"
        '
        'dItemNo
        '
        Me.dItemNo.Format = ""
        Me.dItemNo.FormatInfo = Nothing
        Me.dItemNo.HeaderText = "商品代號"
        Me.dItemNo.MappingName = "ItemNo"
        Me.dItemNo.Width = 85
        '
        'dItemName
        '
        Me.dItemName.Format = ""
        Me.dItemName.FormatInfo = Nothing
        Me.dItemName.HeaderText = "商品名稱"
        Me.dItemName.MappingName = "ItemName"
        Me.dItemName.NullText = ""
        Me.dItemName.ReadOnly = True
        Me.dItemName.Width = 140
        '
        'dQTY
        '
        Me.dQTY.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dQTY.Format = "#,##0"
        Me.dQTY.FormatInfo = Nothing
        Me.dQTY.HeaderText = "退貨數量"
        Me.dQTY.MappingName = "QTY"
        Me.dQTY.NullText = ""
        Me.dQTY.Width = 65
        '
        'dAMT
        '
        Me.dAMT.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dAMT.Format = "#,##0"
        Me.dAMT.FormatInfo = Nothing
        Me.dAMT.HeaderText = "退貨金額"
        Me.dAMT.MappingName = "AMT"
        Me.dAMT.NullText = ""
        Me.dAMT.Width = 75
        '
        'dBillLotNo
        '
        Me.dBillLotNo.Format = ""
        Me.dBillLotNo.FormatInfo = Nothing
        Me.dBillLotNo.HeaderText = "銷貨批號"
        Me.dBillLotNo.MappingName = "BillLotNo"
        Me.dBillLotNo.NullText = ""
        Me.dBillLotNo.ReadOnly = True
        Me.dBillLotNo.Width = 85
        '
        'dNotes
        '
        Me.dNotes.Format = ""
        Me.dNotes.FormatInfo = Nothing
        Me.dNotes.HeaderText = "備註"
        Me.dNotes.MappingName = "Notes"
        Me.dNotes.NullText = ""
        Me.dNotes.Width = 85
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txCustomerID)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboCustomerID)
        Me.GroupBox1.Controls.Add(Me.lblCustomerName)
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.txBackNo)
        Me.GroupBox1.Controls.Add(Me.txBackDate)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.dtBackDate)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(600, 112)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "退貨主檔"
        '
        'txCustomerID
        '
        Me.txCustomerID.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txCustomerID.Location = New System.Drawing.Point(80, 72)
        Me.txCustomerID.MaxLength = 16
        Me.txCustomerID.Name = "txCustomerID"
        Me.txCustomerID.Size = New System.Drawing.Size(114, 23)
        Me.txCustomerID.TabIndex = 153
        Me.txCustomerID.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 154
        Me.Label4.Text = "客戶帳號"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboCustomerID
        '
        Me.cboCustomerID.Location = New System.Drawing.Point(192, 72)
        Me.cboCustomerID.Name = "cboCustomerID"
        Me.cboCustomerID.Size = New System.Drawing.Size(20, 23)
        Me.cboCustomerID.TabIndex = 155
        Me.cboCustomerID.Tooltip = "開窗查詢"
        '
        'lblCustomerName
        '
        Me.lblCustomerName.Location = New System.Drawing.Point(216, 80)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(72, 16)
        Me.lblCustomerName.TabIndex = 156
        Me.lblCustomerName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txNotes
        '
        Me.txNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txNotes.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txNotes.Location = New System.Drawing.Point(288, 26)
        Me.txNotes.MaxLength = 30
        Me.txNotes.Multiline = True
        Me.txNotes.Name = "txNotes"
        Me.txNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txNotes.Size = New System.Drawing.Size(304, 72)
        Me.txNotes.TabIndex = 5
        Me.txNotes.Text = ""
        '
        'txBackNo
        '
        Me.txBackNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txBackNo.Location = New System.Drawing.Point(80, 48)
        Me.txBackNo.MaxLength = 12
        Me.txBackNo.Name = "txBackNo"
        Me.txBackNo.Size = New System.Drawing.Size(114, 23)
        Me.txBackNo.TabIndex = 1
        Me.txBackNo.Text = ""
        '
        'txBackDate
        '
        Me.txBackDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txBackDate.Location = New System.Drawing.Point(80, 24)
        Me.txBackDate.MaxLength = 10
        Me.txBackDate.Name = "txBackDate"
        Me.txBackDate.Size = New System.Drawing.Size(114, 23)
        Me.txBackDate.TabIndex = 0
        Me.txBackDate.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "退貨單號"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "退貨日期"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.Location = New System.Drawing.Point(216, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "說　　明"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtBackDate
        '
        Me.dtBackDate.CustomFormat = "yyyy/MM/dd"
        Me.dtBackDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtBackDate.Location = New System.Drawing.Point(80, 24)
        Me.dtBackDate.Name = "dtBackDate"
        Me.dtBackDate.Size = New System.Drawing.Size(132, 23)
        Me.dtBackDate.TabIndex = 143
        Me.dtBackDate.TabStop = False
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(80, 48)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(132, 23)
        Me.cboID.TabIndex = 147
        Me.cboID.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txSumAMT)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 321)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(626, 40)
        Me.Panel1.TabIndex = 40
        '
        'txSumAMT
        '
        Me.txSumAMT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSumAMT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txSumAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSumAMT.Location = New System.Drawing.Point(384, 8)
        Me.txSumAMT.Name = "txSumAMT"
        Me.txSumAMT.ReadOnly = True
        Me.txSumAMT.Size = New System.Drawing.Size(128, 23)
        Me.txSumAMT.TabIndex = 5
        Me.txSumAMT.TabStop = False
        Me.txSumAMT.Text = ""
        Me.txSumAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label10.Location = New System.Drawing.Point(336, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 25)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "總計"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmQBF560
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(626, 383)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF560"
        Me.Text = "退貨處理"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.DataGrid1, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
