Imports WINBase
Partial Class frmQBF100Query
    Inherits QueryFormBase
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbCustomerID As System.Windows.Forms.Label
    Friend WithEvents txRankName As System.Windows.Forms.TextBox
    Friend WithEvents cboRankName As ucDropButton
    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents cboBegRankNo As WINBase.ucDropButton
    Friend WithEvents cboEndRankNo As WINBase.ucDropButton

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

    'NOTe: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbCustomerID = New System.Windows.Forms.Label
        Me.txRankName = New System.Windows.Forms.TextBox
        Me.cboRankName = New WINBase.ucDropButton
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.cboBegRankNo = New WINBase.ucDropButton
        Me.cboEndRankNo = New WINBase.ucDropButton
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
        Me.GroupBox1.Controls.Add(Me.cboEndRankNo)
        Me.GroupBox1.Controls.Add(Me.cboBegRankNo)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.cboRankName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbCustomerID)
        Me.GroupBox1.Controls.Add(Me.txRankName)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(344, 96)
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(280, 112)
        Me.bnCancel.Name = "bnCancel"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 129
        Me.Label5.Text = "等級名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCustomerID
        '
        Me.lbCustomerID.Location = New System.Drawing.Point(24, 32)
        Me.lbCustomerID.Name = "lbCustomerID"
        Me.lbCustomerID.Size = New System.Drawing.Size(64, 23)
        Me.lbCustomerID.TabIndex = 128
        Me.lbCustomerID.Text = "等級編號"
        Me.lbCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txRankName
        '
        Me.txRankName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txRankName.Location = New System.Drawing.Point(88, 56)
        Me.txRankName.MaxLength = 20
        Me.txRankName.Name = "txRankName"
        Me.txRankName.Size = New System.Drawing.Size(208, 23)
        Me.txRankName.TabIndex = 127
        Me.txRankName.Text = ""
        '
        'cboRankName
        '
        Me.cboRankName.Location = New System.Drawing.Point(296, 56)
        Me.cboRankName.Name = "cboRankName"
        Me.cboRankName.Size = New System.Drawing.Size(20, 23)
        Me.cboRankName.TabIndex = 131
        Me.cboRankName.Tooltip = "開窗查詢"
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(216, 32)
        Me.txEndID.MaxLength = 1
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(80, 23)
        Me.txEndID.TabIndex = 140
        Me.txEndID.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(184, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 24)
        Me.Label2.TabIndex = 141
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 32)
        Me.txBegID.MaxLength = 1
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(72, 23)
        Me.txBegID.TabIndex = 139
        Me.txBegID.Text = ""
        '
        'cboBegRankNo
        '
        Me.cboBegRankNo.Location = New System.Drawing.Point(160, 32)
        Me.cboBegRankNo.Name = "cboBegRankNo"
        Me.cboBegRankNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegRankNo.TabIndex = 142
        Me.cboBegRankNo.Tooltip = "開窗查詢"
        '
        'cboEndRankNo
        '
        Me.cboEndRankNo.Location = New System.Drawing.Point(296, 32)
        Me.cboEndRankNo.Name = "cboEndRankNo"
        Me.cboEndRankNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndRankNo.TabIndex = 143
        Me.cboEndRankNo.Tooltip = "開窗查詢"
        '
        'frmQBF100Query
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(378, 147)
        Me.Name = "frmQBF100Query"
        Me.Text = "客戶等級資料"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
