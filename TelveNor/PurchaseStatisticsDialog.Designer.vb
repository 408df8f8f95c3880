<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PurchaseStatisticsDialog
    Inherits WINBase.PrintFormBase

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

    Friend WithEvents cboReportType As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboCategoryName As WINBase.ucDropButton
    Friend WithEvents txCategoryName As System.Windows.Forms.TextBox
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents txItemName As System.Windows.Forms.TextBox
    Friend WithEvents txBrandName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboEndItemNo As WINBase.ucDropButton
    Friend WithEvents cboItemName As WINBase.ucDropButton
    Friend WithEvents cboBegItemNo As WINBase.ucDropButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboBrandName As WINBase.ucDropButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txBegDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseDate As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtBegDate As System.Windows.Forms.DateTimePicker

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboReportType = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboCategoryName = New WINBase.ucDropButton
        Me.txCategoryName = New System.Windows.Forms.TextBox
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.txItemName = New System.Windows.Forms.TextBox
        Me.txBrandName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboEndItemNo = New WINBase.ucDropButton
        Me.cboItemName = New WINBase.ucDropButton
        Me.cboBegItemNo = New WINBase.ucDropButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboBrandName = New WINBase.ucDropButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.txEndDate = New System.Windows.Forms.TextBox
        Me.txBegDate = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPurchaseDate = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtBegDate = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.GroupBox1.Controls.Add(Me.txBegDate)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblPurchaseDate)
        Me.GroupBox1.Controls.Add(Me.dtEndDate)
        Me.GroupBox1.Controls.Add(Me.dtBegDate)
        Me.GroupBox1.Controls.Add(Me.cboCategoryName)
        Me.GroupBox1.Controls.Add(Me.txCategoryName)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txItemName)
        Me.GroupBox1.Controls.Add(Me.txBrandName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboEndItemNo)
        Me.GroupBox1.Controls.Add(Me.cboItemName)
        Me.GroupBox1.Controls.Add(Me.cboBegItemNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboBrandName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboReportType)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Name = "GroupBox1"
        '
        'bnCancel
        '
        Me.bnCancel.Name = "bnCancel"
        '
        'bnOK
        '
        Me.bnOK.Name = "bnOK"
        '
        'cboReportType
        '
        Me.cboReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportType.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboReportType.Items.AddRange(New Object() {"商品進貨統計表", "商品類別進貨統計表", "商品品牌進貨統計表", "廠商進貨統計表"})
        Me.cboReportType.Location = New System.Drawing.Point(88, 24)
        Me.cboReportType.MaxLength = 1
        Me.cboReportType.Name = "cboReportType"
        Me.cboReportType.Size = New System.Drawing.Size(264, 23)
        Me.cboReportType.TabIndex = 106
        Me.cboReportType.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 24)
        Me.Label3.TabIndex = 105
        Me.Label3.Text = "報表類型"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCategoryName
        '
        Me.cboCategoryName.Location = New System.Drawing.Point(336, 152)
        Me.cboCategoryName.Name = "cboCategoryName"
        Me.cboCategoryName.Size = New System.Drawing.Size(20, 23)
        Me.cboCategoryName.TabIndex = 270
        Me.cboCategoryName.Tooltip = "開窗查詢"
        '
        'txCategoryName
        '
        Me.txCategoryName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txCategoryName.Location = New System.Drawing.Point(88, 152)
        Me.txCategoryName.MaxLength = 20
        Me.txCategoryName.Name = "txCategoryName"
        Me.txCategoryName.Size = New System.Drawing.Size(248, 23)
        Me.txCategoryName.TabIndex = 5
        Me.txCategoryName.Text = ""
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(240, 88)
        Me.txEndID.MaxLength = 20
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 3
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 88)
        Me.txBegID.MaxLength = 20
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 2
        Me.txBegID.Text = ""
        '
        'txItemName
        '
        Me.txItemName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txItemName.Location = New System.Drawing.Point(88, 120)
        Me.txItemName.MaxLength = 50
        Me.txItemName.Name = "txItemName"
        Me.txItemName.Size = New System.Drawing.Size(248, 23)
        Me.txItemName.TabIndex = 4
        Me.txItemName.Text = ""
        '
        'txBrandName
        '
        Me.txBrandName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txBrandName.Location = New System.Drawing.Point(88, 184)
        Me.txBrandName.MaxLength = 20
        Me.txBrandName.Name = "txBrandName"
        Me.txBrandName.Size = New System.Drawing.Size(248, 23)
        Me.txBrandName.TabIndex = 6
        Me.txBrandName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 269
        Me.Label1.Text = "類別名稱"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboEndItemNo
        '
        Me.cboEndItemNo.Location = New System.Drawing.Point(336, 88)
        Me.cboEndItemNo.Name = "cboEndItemNo"
        Me.cboEndItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndItemNo.TabIndex = 268
        Me.cboEndItemNo.Tooltip = "開窗查詢"
        '
        'cboItemName
        '
        Me.cboItemName.Location = New System.Drawing.Point(336, 120)
        Me.cboItemName.Name = "cboItemName"
        Me.cboItemName.Size = New System.Drawing.Size(20, 23)
        Me.cboItemName.TabIndex = 267
        Me.cboItemName.Tooltip = "開窗查詢"
        '
        'cboBegItemNo
        '
        Me.cboBegItemNo.Location = New System.Drawing.Point(184, 88)
        Me.cboBegItemNo.Name = "cboBegItemNo"
        Me.cboBegItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegItemNo.TabIndex = 266
        Me.cboBegItemNo.Tooltip = "開窗查詢"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(208, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 24)
        Me.Label2.TabIndex = 265
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 264
        Me.Label4.Text = "商品名稱"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 263
        Me.Label5.Text = "商品代號"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBrandName
        '
        Me.cboBrandName.Location = New System.Drawing.Point(336, 184)
        Me.cboBrandName.Name = "cboBrandName"
        Me.cboBrandName.Size = New System.Drawing.Size(20, 23)
        Me.cboBrandName.TabIndex = 262
        Me.cboBrandName.Tooltip = "開窗查詢"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 23)
        Me.Label6.TabIndex = 261
        Me.Label6.Text = "品牌名稱"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txEndDate
        '
        Me.txEndDate.Location = New System.Drawing.Point(240, 56)
        Me.txEndDate.MaxLength = 10
        Me.txEndDate.Name = "txEndDate"
        Me.txEndDate.Size = New System.Drawing.Size(96, 23)
        Me.txEndDate.TabIndex = 1
        Me.txEndDate.Text = ""
        '
        'txBegDate
        '
        Me.txBegDate.Location = New System.Drawing.Point(88, 56)
        Me.txBegDate.MaxLength = 10
        Me.txBegDate.Name = "txBegDate"
        Me.txBegDate.Size = New System.Drawing.Size(96, 23)
        Me.txBegDate.TabIndex = 0
        Me.txBegDate.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(208, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 24)
        Me.Label7.TabIndex = 285
        Me.Label7.Text = "～"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPurchaseDate
        '
        Me.lblPurchaseDate.Location = New System.Drawing.Point(24, 56)
        Me.lblPurchaseDate.Name = "lblPurchaseDate"
        Me.lblPurchaseDate.Size = New System.Drawing.Size(64, 24)
        Me.lblPurchaseDate.TabIndex = 284
        Me.lblPurchaseDate.Text = "進貨日期"
        Me.lblPurchaseDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtEndDate
        '
        Me.dtEndDate.Location = New System.Drawing.Point(240, 56)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(114, 23)
        Me.dtEndDate.TabIndex = 287
        '
        'dtBegDate
        '
        Me.dtBegDate.Location = New System.Drawing.Point(88, 56)
        Me.dtBegDate.Name = "dtBegDate"
        Me.dtBegDate.Size = New System.Drawing.Size(114, 23)
        Me.dtBegDate.TabIndex = 286
        '
        'PurchaseStatisticsDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 287)
        Me.Name = "PurchaseStatisticsDialog"
        Me.Text = "進貨統計表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
