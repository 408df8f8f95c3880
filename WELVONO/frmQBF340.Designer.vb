<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBF340
    Inherits WINBase.SingleFormBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents butFindNo As WELVONO.ucFindNo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents txSiteNo As System.Windows.Forms.TextBox
    Friend WithEvents txBidNo As System.Windows.Forms.TextBox
    Friend WithEvents txItemNo As System.Windows.Forms.TextBox
    Friend WithEvents txBidQTY As System.Windows.Forms.TextBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txStartDate As System.Windows.Forms.TextBox
    Friend WithEvents txDays As System.Windows.Forms.TextBox
    Friend WithEvents txStartPrice As System.Windows.Forms.TextBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents cboItemNo As WINBase.ucDropButton
    Friend WithEvents cboSiteNo As WINBase.ucDropButton
    Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSiteName = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txStartPrice = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txDays = New System.Windows.Forms.TextBox
        Me.lblItemName = New System.Windows.Forms.Label
        Me.txItemNo = New System.Windows.Forms.TextBox
        Me.txSiteNo = New System.Windows.Forms.TextBox
        Me.cboItemNo = New WINBase.ucDropButton
        Me.cboSiteNo = New WINBase.ucDropButton
        Me.butFindNo = New WELVONO.ucFindNo
        Me.txEndDate = New System.Windows.Forms.TextBox
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txStartDate = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txBidNo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txBidQTY = New System.Windows.Forms.TextBox
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblSiteName)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txStartPrice)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txDays)
        Me.GroupBox1.Controls.Add(Me.lblItemName)
        Me.GroupBox1.Controls.Add(Me.txItemNo)
        Me.GroupBox1.Controls.Add(Me.txSiteNo)
        Me.GroupBox1.Controls.Add(Me.cboItemNo)
        Me.GroupBox1.Controls.Add(Me.cboSiteNo)
        Me.GroupBox1.Controls.Add(Me.butFindNo)
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txStartDate)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txBidNo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txBidQTY)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 296)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "上架資料"
        '
        'lblSiteName
        '
        Me.lblSiteName.Location = New System.Drawing.Point(168, 68)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(224, 23)
        Me.lblSiteName.TabIndex = 139
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.Location = New System.Drawing.Point(32, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 23)
        Me.Label8.TabIndex = 138
        Me.Label8.Text = "起  標  價"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txStartPrice
        '
        Me.txStartPrice.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txStartPrice.Location = New System.Drawing.Point(104, 192)
        Me.txStartPrice.MaxLength = 12
        Me.txStartPrice.Name = "txStartPrice"
        Me.txStartPrice.Size = New System.Drawing.Size(152, 23)
        Me.txStartPrice.TabIndex = 5
        Me.txStartPrice.Text = ""
        Me.txStartPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label6.Location = New System.Drawing.Point(32, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 23)
        Me.Label6.TabIndex = 136
        Me.Label6.Text = "天　　數"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txDays
        '
        Me.txDays.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txDays.Location = New System.Drawing.Point(104, 160)
        Me.txDays.MaxLength = 12
        Me.txDays.Name = "txDays"
        Me.txDays.Size = New System.Drawing.Size(152, 23)
        Me.txDays.TabIndex = 4
        Me.txDays.Text = ""
        Me.txDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItemName
        '
        Me.lblItemName.Location = New System.Drawing.Point(264, 100)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(224, 23)
        Me.lblItemName.TabIndex = 135
        '
        'txItemNo
        '
        Me.txItemNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txItemNo.Location = New System.Drawing.Point(104, 96)
        Me.txItemNo.MaxLength = 20
        Me.txItemNo.Name = "txItemNo"
        Me.txItemNo.Size = New System.Drawing.Size(134, 23)
        Me.txItemNo.TabIndex = 2
        Me.txItemNo.Text = ""
        '
        'txSiteNo
        '
        Me.txSiteNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSiteNo.Location = New System.Drawing.Point(104, 64)
        Me.txSiteNo.MaxLength = 1
        Me.txSiteNo.Name = "txSiteNo"
        Me.txSiteNo.Size = New System.Drawing.Size(40, 23)
        Me.txSiteNo.TabIndex = 1
        Me.txSiteNo.Text = ""
        '
        'cboItemNo
        '
        Me.cboItemNo.Location = New System.Drawing.Point(236, 96)
        Me.cboItemNo.Name = "cboItemNo"
        Me.cboItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboItemNo.TabIndex = 134
        Me.cboItemNo.Tooltip = "開窗查詢"
        '
        'cboSiteNo
        '
        Me.cboSiteNo.Location = New System.Drawing.Point(144, 64)
        Me.cboSiteNo.Name = "cboSiteNo"
        Me.cboSiteNo.Size = New System.Drawing.Size(20, 23)
        Me.cboSiteNo.TabIndex = 133
        Me.cboSiteNo.Tooltip = "開窗查詢"
        '
        'butFindNo
        '
        Me.butFindNo.Location = New System.Drawing.Point(272, 32)
        Me.butFindNo.Name = "butFindNo"
        Me.butFindNo.Size = New System.Drawing.Size(18, 18)
        Me.butFindNo.TabIndex = 132
        Me.butFindNo.Tooltip = "搜尋號碼"
        '
        'txEndDate
        '
        Me.txEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txEndDate.Enabled = False
        Me.txEndDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txEndDate.Location = New System.Drawing.Point(336, 224)
        Me.txEndDate.MaxLength = 20
        Me.txEndDate.Name = "txEndDate"
        Me.txEndDate.Size = New System.Drawing.Size(152, 23)
        Me.txEndDate.TabIndex = 7
        Me.txEndDate.Text = ""
        '
        'txNotes
        '
        Me.txNotes.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txNotes.Location = New System.Drawing.Point(104, 256)
        Me.txNotes.MaxLength = 25
        Me.txNotes.Name = "txNotes"
        Me.txNotes.Size = New System.Drawing.Size(384, 23)
        Me.txNotes.TabIndex = 8
        Me.txNotes.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "拍賣編號"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "拍賣網站"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label9.Location = New System.Drawing.Point(32, 224)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 23)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "開始時間"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txStartDate
        '
        Me.txStartDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txStartDate.Location = New System.Drawing.Point(104, 224)
        Me.txStartDate.MaxLength = 20
        Me.txStartDate.Name = "txStartDate"
        Me.txStartDate.Size = New System.Drawing.Size(152, 23)
        Me.txStartDate.TabIndex = 6
        Me.txStartDate.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.Location = New System.Drawing.Point(264, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "結束時間"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "商品代號"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "備　　註"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txBidNo
        '
        Me.txBidNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txBidNo.Location = New System.Drawing.Point(104, 32)
        Me.txBidNo.MaxLength = 12
        Me.txBidNo.Name = "txBidNo"
        Me.txBidNo.Size = New System.Drawing.Size(134, 23)
        Me.txBidNo.TabIndex = 0
        Me.txBidNo.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.Location = New System.Drawing.Point(32, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "數　　量"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txBidQTY
        '
        Me.txBidQTY.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txBidQTY.Location = New System.Drawing.Point(104, 128)
        Me.txBidQTY.MaxLength = 12
        Me.txBidQTY.Name = "txBidQTY"
        Me.txBidQTY.Size = New System.Drawing.Size(152, 23)
        Me.txBidQTY.TabIndex = 3
        Me.txBidQTY.Text = ""
        Me.txBidQTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(104, 32)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(152, 23)
        Me.cboID.TabIndex = 131
        Me.cboID.TabStop = False
        '
        'frmQBF340
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(594, 375)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF340"
        Me.Text = "上架商品"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
