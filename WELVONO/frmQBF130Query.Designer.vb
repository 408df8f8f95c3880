<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBF130Query
    Inherits WINBase.QueryFormBase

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
    Friend WithEvents cboEndSiteNo As WINBase.ucDropButton
    Friend WithEvents cboBegSiteNo As WINBase.ucDropButton
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents cboSiteName As WINBase.ucDropButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents txSiteName As System.Windows.Forms.TextBox

    'Windows Form 設計工具需要下列程序
    Private components As System.ComponentModel.IContainer

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboEndSiteNo = New WINBase.ucDropButton()
        Me.cboBegSiteNo = New WINBase.ucDropButton()
        Me.txEndID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txBegID = New System.Windows.Forms.TextBox()
        Me.cboSiteName = New WINBase.ucDropButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbCustomerID = New System.Windows.Forms.Label()
        Me.txSiteName = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(192, 112)
        Me.bnOK.Name = "bnOK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboEndSiteNo)
        Me.GroupBox1.Controls.Add(Me.cboBegSiteNo)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.cboSiteName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.txSiteName)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(344, 96)
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(280, 112)
        Me.bnCancel.Name = "bnCancel"
        '
        'cboEndSiteNo
        '
        Me.cboEndSiteNo.Location = New System.Drawing.Point(296, 32)
        Me.cboEndSiteNo.Name = "cboEndSiteNo"
        Me.cboEndSiteNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndSiteNo.TabIndex = 152
        Me.cboEndSiteNo.TabStop = False
        Me.cboEndSiteNo.Tooltip = "開窗查詢"
        '
        'cboBegSiteNo
        '
        Me.cboBegSiteNo.Location = New System.Drawing.Point(160, 32)
        Me.cboBegSiteNo.Name = "cboBegSiteNo"
        Me.cboBegSiteNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegSiteNo.TabIndex = 151
        Me.cboBegSiteNo.TabStop = False
        Me.cboBegSiteNo.Tooltip = "開窗查詢"
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(216, 32)
        Me.txEndID.MaxLength = 8
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(80, 23)
        Me.txEndID.TabIndex = 1
        Me.txEndID.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(184, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 24)
        Me.Label2.TabIndex = 150
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 32)
        Me.txBegID.MaxLength = 8
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(72, 23)
        Me.txBegID.TabIndex = 0
        Me.txBegID.Text = ""
        '
        'cboSiteName
        '
        Me.cboSiteName.Location = New System.Drawing.Point(296, 56)
        Me.cboSiteName.Name = "cboSiteName"
        Me.cboSiteName.Size = New System.Drawing.Size(20, 23)
        Me.cboSiteName.TabIndex = 147
        Me.cboSiteName.TabStop = False
        Me.cboSiteName.Tooltip = "開窗查詢"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 146
        Me.Label5.Text = "網站名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 32)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 23)
        Me.lbCustomerID.TabIndex = 145
        Me.lbCustomerID.Text = "網站編號"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txSiteName
        '
        Me.txSiteName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txSiteName.Location = New System.Drawing.Point(88, 56)
        Me.txSiteName.MaxLength = 20
        Me.txSiteName.Name = "txSiteName"
        Me.txSiteName.Size = New System.Drawing.Size(208, 23)
        Me.txSiteName.TabIndex = 2
        Me.txSiteName.Text = ""
        '
        'frmQBF130Query
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(378, 151)
        Me.Name = "frmQBF130Query"
        Me.Text = "網站資料"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
