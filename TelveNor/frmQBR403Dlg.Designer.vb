Partial Class frmQBR403Dlg
    Inherits WINBase.PrintFormBase

    'Form 覆寫 Dispose 以清除元件清單。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents lblPurchaseDate As System.Windows.Forms.Label
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txItemName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboBegItemNo As WINBase.ucDropButton
    Friend WithEvents cboItemName As WINBase.ucDropButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboReportType As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndItemNo As WINBase.ucDropButton
    Friend WithEvents dtBegDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txBegDate As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txBegID As System.Windows.Forms.TextBox

    'Windows Form 設計工具所需
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboReportType = New System.Windows.Forms.ComboBox
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.txItemName = New System.Windows.Forms.TextBox
        Me.txEndDate = New System.Windows.Forms.TextBox
        Me.txBegDate = New System.Windows.Forms.TextBox
        Me.cboEndItemNo = New WINBase.ucDropButton
        Me.cboItemName = New WINBase.ucDropButton
        Me.cboBegItemNo = New WINBase.ucDropButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPurchaseDate = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtBegDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboReportType)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txItemName)
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.GroupBox1.Controls.Add(Me.txBegDate)
        Me.GroupBox1.Controls.Add(Me.cboEndItemNo)
        Me.GroupBox1.Controls.Add(Me.cboItemName)
        Me.GroupBox1.Controls.Add(Me.cboBegItemNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblPurchaseDate)
        Me.GroupBox1.Controls.Add(Me.dtEndDate)
        Me.GroupBox1.Controls.Add(Me.dtBegDate)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 168)
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 184)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 6
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 184)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 7
        '
        'cboReportType
        '
        Me.cboReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportType.Items.AddRange(New Object() {"商品成本利潤明細表", "訂單商品成本明細表"})
        Me.cboReportType.Location = New System.Drawing.Point(80, 24)
        Me.cboReportType.Name = "cboReportType"
        Me.cboReportType.Size = New System.Drawing.Size(264, 21)
        Me.cboReportType.TabIndex = 0
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(232, 88)
        Me.txEndID.MaxLength = 20
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 4
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(80, 88)
        Me.txBegID.MaxLength = 20
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 3
        Me.txBegID.Text = ""
        '
        'txItemName
        '
        Me.txItemName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txItemName.Location = New System.Drawing.Point(80, 120)
        Me.txItemName.MaxLength = 50
        Me.txItemName.Name = "txItemName"
        Me.txItemName.Size = New System.Drawing.Size(248, 23)
        Me.txItemName.TabIndex = 5
        Me.txItemName.Text = ""
        '
        'txEndDate
        '
        Me.txEndDate.Location = New System.Drawing.Point(232, 56)
        Me.txEndDate.MaxLength = 10
        Me.txEndDate.Name = "txEndDate"
        Me.txEndDate.Size = New System.Drawing.Size(96, 23)
        Me.txEndDate.TabIndex = 2
        Me.txEndDate.Text = ""
        '
        'txBegDate
        '
        Me.txBegDate.Location = New System.Drawing.Point(80, 56)
        Me.txBegDate.MaxLength = 10
        Me.txBegDate.Name = "txBegDate"
        Me.txBegDate.Size = New System.Drawing.Size(96, 23)
        Me.txBegDate.TabIndex = 1
        Me.txBegDate.Text = ""
        '
        'cboEndItemNo
        '
        Me.cboEndItemNo.Location = New System.Drawing.Point(328, 88)
        Me.cboEndItemNo.Name = "cboEndItemNo"
        Me.cboEndItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndItemNo.TabIndex = 358
        Me.cboEndItemNo.Tooltip = "開窗查詢"
        '
        'cboItemName
        '
        Me.cboItemName.Location = New System.Drawing.Point(328, 120)
        Me.cboItemName.Name = "cboItemName"
        Me.cboItemName.Size = New System.Drawing.Size(20, 23)
        Me.cboItemName.TabIndex = 357
        Me.cboItemName.Tooltip = "開窗查詢"
        '
        'cboBegItemNo
        '
        Me.cboBegItemNo.Location = New System.Drawing.Point(176, 88)
        Me.cboBegItemNo.Name = "cboBegItemNo"
        Me.cboBegItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegItemNo.TabIndex = 356
        Me.cboBegItemNo.Tooltip = "開窗查詢"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(200, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 24)
        Me.Label2.TabIndex = 355
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 354
        Me.Label4.Text = "商品名稱"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 353
        Me.Label5.Text = "商品代號"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(200, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 24)
        Me.Label7.TabIndex = 350
        Me.Label7.Text = "～"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPurchaseDate
        '
        Me.lblPurchaseDate.Location = New System.Drawing.Point(16, 56)
        Me.lblPurchaseDate.Name = "lblPurchaseDate"
        Me.lblPurchaseDate.Size = New System.Drawing.Size(64, 24)
        Me.lblPurchaseDate.TabIndex = 349
        Me.lblPurchaseDate.Text = "訂單日期"
        Me.lblPurchaseDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtEndDate
        '
        Me.dtEndDate.Location = New System.Drawing.Point(232, 56)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(114, 23)
        Me.dtEndDate.TabIndex = 352
        '
        'dtBegDate
        '
        Me.dtBegDate.Location = New System.Drawing.Point(80, 56)
        Me.dtBegDate.Name = "dtBegDate"
        Me.dtBegDate.Size = New System.Drawing.Size(114, 23)
        Me.dtBegDate.TabIndex = 351
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 24)
        Me.Label3.TabIndex = 359
        Me.Label3.Text = "報表類型"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmQBR403Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 223)
        Me.Name = "frmQBR403Dlg"
        Me.Text = "商品成本利潤明細表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
