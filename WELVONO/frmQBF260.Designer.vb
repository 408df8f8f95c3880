<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBF260
    Inherits WINBase.SingleFormBase

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboSupplierID As WINBase.ucDropButton
    Friend WithEvents txSupplierID As System.Windows.Forms.TextBox
    Friend WithEvents lblSupplierName As System.Windows.Forms.Label
    Friend WithEvents dtPurchaseDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents txPurchaseAMT As System.Windows.Forms.TextBox
    Friend WithEvents txPaymentAMT As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txFees As System.Windows.Forms.TextBox
    Friend WithEvents txPurchaseNo As System.Windows.Forms.TextBox
    Friend WithEvents txPurchaseDate As System.Windows.Forms.TextBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents txAPAMT As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents dItemNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dPrice As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dQTY As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dAMT As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dNotes As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dItemName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmQBF260))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.txFees = New System.Windows.Forms.TextBox
        Me.txPurchaseNo = New System.Windows.Forms.TextBox
        Me.lblSupplierName = New System.Windows.Forms.Label
        Me.cboSupplierID = New WINBase.ucDropButton
        Me.txSupplierID = New System.Windows.Forms.TextBox
        Me.txPurchaseDate = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtPurchaseDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txPaymentAMT = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txAPAMT = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txPurchaseAMT = New System.Windows.Forms.TextBox
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.dItemNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dItemName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dPrice = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dQTY = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dAMT = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dNotes = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.txFees)
        Me.GroupBox1.Controls.Add(Me.txPurchaseNo)
        Me.GroupBox1.Controls.Add(Me.lblSupplierName)
        Me.GroupBox1.Controls.Add(Me.cboSupplierID)
        Me.GroupBox1.Controls.Add(Me.txSupplierID)
        Me.GroupBox1.Controls.Add(Me.txPurchaseDate)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.dtPurchaseDate)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txPaymentAMT)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(638, 104)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "進貨主檔"
        '
        'txNotes
        '
        Me.txNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txNotes.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txNotes.Location = New System.Drawing.Point(80, 73)
        Me.txNotes.MaxLength = 30
        Me.txNotes.Name = "txNotes"
        Me.txNotes.Size = New System.Drawing.Size(542, 23)
        Me.txNotes.TabIndex = 5
        Me.txNotes.Text = ""
        '
        'txFees
        '
        Me.txFees.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txFees.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txFees.Location = New System.Drawing.Point(464, 29)
        Me.txFees.MaxLength = 12
        Me.txFees.Name = "txFees"
        Me.txFees.Size = New System.Drawing.Size(158, 23)
        Me.txFees.TabIndex = 3
        Me.txFees.Text = ""
        Me.txFees.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txPurchaseNo
        '
        Me.txPurchaseNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txPurchaseNo.Location = New System.Drawing.Point(280, 24)
        Me.txPurchaseNo.MaxLength = 12
        Me.txPurchaseNo.Name = "txPurchaseNo"
        Me.txPurchaseNo.Size = New System.Drawing.Size(96, 23)
        Me.txPurchaseNo.TabIndex = 1
        Me.txPurchaseNo.Text = ""
        '
        'lblSupplierName
        '
        Me.lblSupplierName.Location = New System.Drawing.Point(224, 48)
        Me.lblSupplierName.Name = "lblSupplierName"
        Me.lblSupplierName.Size = New System.Drawing.Size(168, 23)
        Me.lblSupplierName.TabIndex = 142
        '
        'cboSupplierID
        '
        Me.cboSupplierID.Location = New System.Drawing.Point(192, 48)
        Me.cboSupplierID.Name = "cboSupplierID"
        Me.cboSupplierID.Size = New System.Drawing.Size(20, 23)
        Me.cboSupplierID.TabIndex = 141
        Me.cboSupplierID.Tooltip = "開窗查詢"
        '
        'txSupplierID
        '
        Me.txSupplierID.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txSupplierID.Location = New System.Drawing.Point(80, 48)
        Me.txSupplierID.MaxLength = 10
        Me.txSupplierID.Name = "txSupplierID"
        Me.txSupplierID.Size = New System.Drawing.Size(112, 23)
        Me.txSupplierID.TabIndex = 2
        Me.txSupplierID.Text = ""
        '
        'txPurchaseDate
        '
        Me.txPurchaseDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txPurchaseDate.Location = New System.Drawing.Point(80, 24)
        Me.txPurchaseDate.MaxLength = 10
        Me.txPurchaseDate.Name = "txPurchaseDate"
        Me.txPurchaseDate.Size = New System.Drawing.Size(114, 23)
        Me.txPurchaseDate.TabIndex = 0
        Me.txPurchaseDate.Text = ""
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 23)
        Me.Label8.TabIndex = 138
        Me.Label8.Text = "廠商代號"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(216, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "進貨單號"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "進貨日期"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "備　　註"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtPurchaseDate
        '
        Me.dtPurchaseDate.CustomFormat = "yyyy/MM/dd"
        Me.dtPurchaseDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtPurchaseDate.Location = New System.Drawing.Point(80, 24)
        Me.dtPurchaseDate.Name = "dtPurchaseDate"
        Me.dtPurchaseDate.Size = New System.Drawing.Size(132, 23)
        Me.dtPurchaseDate.TabIndex = 143
        Me.dtPurchaseDate.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(400, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "費　　用"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(280, 24)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(112, 23)
        Me.cboID.TabIndex = 147
        Me.cboID.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.Location = New System.Drawing.Point(400, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 141
        Me.Label5.Text = "已付金額"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txPaymentAMT
        '
        Me.txPaymentAMT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txPaymentAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txPaymentAMT.Location = New System.Drawing.Point(464, 53)
        Me.txPaymentAMT.MaxLength = 12
        Me.txPaymentAMT.Name = "txPaymentAMT"
        Me.txPaymentAMT.Size = New System.Drawing.Size(158, 23)
        Me.txPaymentAMT.TabIndex = 4
        Me.txPaymentAMT.Text = ""
        Me.txPaymentAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txAPAMT)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txPurchaseAMT)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 326)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(638, 48)
        Me.GroupBox2.TabIndex = 143
        Me.GroupBox2.TabStop = False
        '
        'txAPAMT
        '
        Me.txAPAMT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txAPAMT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txAPAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txAPAMT.Location = New System.Drawing.Point(304, 22)
        Me.txAPAMT.MaxLength = 12
        Me.txAPAMT.Name = "txAPAMT"
        Me.txAPAMT.ReadOnly = True
        Me.txAPAMT.Size = New System.Drawing.Size(112, 23)
        Me.txAPAMT.TabIndex = 149
        Me.txAPAMT.Text = ""
        Me.txAPAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.Location = New System.Drawing.Point(232, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 21)
        Me.Label4.TabIndex = 148
        Me.Label4.Text = "應付金額"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label10.Location = New System.Drawing.Point(400, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 18)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "總金額"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txPurchaseAMT
        '
        Me.txPurchaseAMT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txPurchaseAMT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txPurchaseAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txPurchaseAMT.Location = New System.Drawing.Point(496, 22)
        Me.txPurchaseAMT.MaxLength = 12
        Me.txPurchaseAMT.Name = "txPurchaseAMT"
        Me.txPurchaseAMT.ReadOnly = True
        Me.txPurchaseAMT.Size = New System.Drawing.Size(120, 23)
        Me.txPurchaseAMT.TabIndex = 147
        Me.txPurchaseAMT.Text = ""
        Me.txPurchaseAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DataGrid1
        '
        Me.DataGrid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid1.CaptionText = "進貨明細資料"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(16, 160)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(638, 166)
        Me.DataGrid1.TabIndex = 6
        Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGrid1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dItemNo, Me.dItemName, Me.dPrice, Me.dQTY, Me.dAMT, Me.dNotes})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "QBF270"
        '
        'dItemNo
        '
        Me.dItemNo.Format = ""
        Me.dItemNo.FormatInfo = Nothing
        Me.dItemNo.HeaderText = "商品代號"
        Me.dItemNo.MappingName = "ItemNo"
        Me.dItemNo.Width = 90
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
        'dPrice
        '
        Me.dPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dPrice.Format = "#,##0"
        Me.dPrice.FormatInfo = Nothing
        Me.dPrice.HeaderText = "進貨單價"
        Me.dPrice.MappingName = "Price"
        Me.dPrice.NullText = ""
        Me.dPrice.Width = 80
        '
        'dQTY
        '
        Me.dQTY.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dQTY.Format = "#,##0"
        Me.dQTY.FormatInfo = Nothing
        Me.dQTY.HeaderText = "進貨數量"
        Me.dQTY.MappingName = "QTY"
        Me.dQTY.NullText = ""
        Me.dQTY.Width = 80
        '
        'dAMT
        '
        Me.dAMT.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dAMT.Format = "#,##0"
        Me.dAMT.FormatInfo = Nothing
        Me.dAMT.HeaderText = "進貨金額"
        Me.dAMT.MappingName = "AMT"
        Me.dAMT.NullText = ""
        Me.dAMT.Width = 90
        '
        'dNotes
        '
        Me.dNotes.Format = ""
        Me.dNotes.FormatInfo = Nothing
        Me.dNotes.HeaderText = "備註"
        Me.dNotes.MappingName = "Notes"
        Me.dNotes.NullText = ""
        Me.dNotes.Width = 90
        '
        'frmQBF260
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(664, 405)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = True
        Me.Name = "frmQBF260"
        Me.Text = "進貨主檔"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.DataGrid1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
