<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBR110Dlg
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
    Friend WithEvents txSiteNo As System.Windows.Forms.TextBox
    Friend WithEvents txCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents cboSiteNo As WINBase.ucDropButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents cboCustomerName As WINBase.ucDropButton
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txBegDate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblBillDate As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtBegDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboRankNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer

    'NOTE: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txSiteNo = New System.Windows.Forms.TextBox
        Me.txCustomerName = New System.Windows.Forms.TextBox
        Me.lblSiteName = New System.Windows.Forms.Label
        Me.cboSiteNo = New WINBase.ucDropButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.cboCustomerName = New WINBase.ucDropButton
        Me.txEndDate = New System.Windows.Forms.TextBox
        Me.txBegDate = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblBillDate = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtBegDate = New System.Windows.Forms.DateTimePicker
        Me.cboRankNo = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboRankNo)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.GroupBox1.Controls.Add(Me.txBegDate)
        Me.GroupBox1.Controls.Add(Me.txSiteNo)
        Me.GroupBox1.Controls.Add(Me.txCustomerName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblBillDate)
        Me.GroupBox1.Controls.Add(Me.dtEndDate)
        Me.GroupBox1.Controls.Add(Me.dtBegDate)
        Me.GroupBox1.Controls.Add(Me.lblSiteName)
        Me.GroupBox1.Controls.Add(Me.cboSiteNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.cboCustomerName)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 176)
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 192)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 5
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 192)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 6
        '
        'txSiteNo
        '
        Me.txSiteNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSiteNo.Location = New System.Drawing.Point(88, 96)
        Me.txSiteNo.MaxLength = 1
        Me.txSiteNo.Name = "txSiteNo"
        Me.txSiteNo.Size = New System.Drawing.Size(40, 23)
        Me.txSiteNo.TabIndex = 2
        Me.txSiteNo.Text = ""
        '
        'txCustomerName
        '
        Me.txCustomerName.Location = New System.Drawing.Point(88, 32)
        Me.txCustomerName.MaxLength = 100
        Me.txCustomerName.Name = "txCustomerName"
        Me.txCustomerName.Size = New System.Drawing.Size(256, 23)
        Me.txCustomerName.TabIndex = 0
        Me.txCustomerName.Text = ""
        '
        'lblSiteName
        '
        Me.lblSiteName.Location = New System.Drawing.Point(152, 100)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(224, 23)
        Me.lblSiteName.TabIndex = 324
        '
        'cboSiteNo
        '
        Me.cboSiteNo.Location = New System.Drawing.Point(128, 96)
        Me.cboSiteNo.Name = "cboSiteNo"
        Me.cboSiteNo.Size = New System.Drawing.Size(20, 23)
        Me.cboSiteNo.TabIndex = 323
        Me.cboSiteNo.Tooltip = "開窗查詢"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 24)
        Me.Label2.TabIndex = 321
        Me.Label2.Text = "拍賣網站"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 32)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 24)
        Me.lbCustomerID.TabIndex = 319
        Me.lbCustomerID.Text = "客戶名稱"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCustomerName
        '
        Me.cboCustomerName.Location = New System.Drawing.Point(344, 32)
        Me.cboCustomerName.Name = "cboCustomerName"
        Me.cboCustomerName.Size = New System.Drawing.Size(20, 23)
        Me.cboCustomerName.TabIndex = 320
        Me.cboCustomerName.Tooltip = "開窗查詢"
        '
        'txEndDate
        '
        Me.txEndDate.Location = New System.Drawing.Point(240, 128)
        Me.txEndDate.MaxLength = 10
        Me.txEndDate.Name = "txEndDate"
        Me.txEndDate.Size = New System.Drawing.Size(106, 23)
        Me.txEndDate.TabIndex = 4
        Me.txEndDate.Text = ""
        '
        'txBegDate
        '
        Me.txBegDate.Location = New System.Drawing.Point(88, 128)
        Me.txBegDate.MaxLength = 10
        Me.txBegDate.Name = "txBegDate"
        Me.txBegDate.Size = New System.Drawing.Size(106, 23)
        Me.txBegDate.TabIndex = 3
        Me.txBegDate.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 24)
        Me.Label1.TabIndex = 328
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBillDate
        '
        Me.lblBillDate.Location = New System.Drawing.Point(24, 128)
        Me.lblBillDate.Name = "lblBillDate"
        Me.lblBillDate.Size = New System.Drawing.Size(64, 24)
        Me.lblBillDate.TabIndex = 327
        Me.lblBillDate.Text = "訂單日期"
        Me.lblBillDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtEndDate
        '
        Me.dtEndDate.Location = New System.Drawing.Point(240, 128)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(124, 23)
        Me.dtEndDate.TabIndex = 330
        '
        'dtBegDate
        '
        Me.dtBegDate.Location = New System.Drawing.Point(88, 128)
        Me.dtBegDate.Name = "dtBegDate"
        Me.dtBegDate.Size = New System.Drawing.Size(124, 23)
        Me.dtBegDate.TabIndex = 329
        '
        'cboRankNo
        '
        Me.cboRankNo.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboRankNo.Location = New System.Drawing.Point(88, 64)
        Me.cboRankNo.Name = "cboRankNo"
        Me.cboRankNo.Size = New System.Drawing.Size(272, 23)
        Me.cboRankNo.TabIndex = 337
        Me.cboRankNo.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(24, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 23)
        Me.Label10.TabIndex = 338
        Me.Label10.Text = "等  　級"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmQBR110Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 231)
        Me.Name = "frmQBR110Dlg"
        Me.Text = "客戶交易明細表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
