<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBF210Dlg
    Inherits WINBase.PrintFormBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbBrandID As System.Windows.Forms.Label
    Friend WithEvents cboEndBrandNo As WINBase.ucDropButton
    Friend WithEvents cboBrandName As WINBase.ucDropButton
    Friend WithEvents cboBegBrandNo As WINBase.ucDropButton
    Friend WithEvents txBrandName As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboEndBrandNo = New WINBase.ucDropButton
        Me.cboBrandName = New WINBase.ucDropButton
        Me.cboBegBrandNo = New WINBase.ucDropButton
        Me.txEndID = New System.Windows.Forms.TextBox
        Me.txBegID = New System.Windows.Forms.TextBox
        Me.txBrandName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbBrandID = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboEndBrandNo)
        Me.GroupBox1.Controls.Add(Me.cboBrandName)
        Me.GroupBox1.Controls.Add(Me.cboBegBrandNo)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txBrandName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbBrandID)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 112)
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 128)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.TabIndex = 3
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 128)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.TabIndex = 4
        '
        'cboEndBrandNo
        '
        Me.cboEndBrandNo.Location = New System.Drawing.Point(336, 32)
        Me.cboEndBrandNo.Name = "cboEndBrandNo"
        Me.cboEndBrandNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndBrandNo.TabIndex = 210
        Me.cboEndBrandNo.TabStop = False
        Me.cboEndBrandNo.Tooltip = "開窗查詢"
        '
        'cboBrandName
        '
        Me.cboBrandName.Location = New System.Drawing.Point(336, 64)
        Me.cboBrandName.Name = "cboBrandName"
        Me.cboBrandName.Size = New System.Drawing.Size(20, 23)
        Me.cboBrandName.TabIndex = 209
        Me.cboBrandName.TabStop = False
        Me.cboBrandName.Tooltip = "開窗查詢"
        '
        'cboBegBrandNo
        '
        Me.cboBegBrandNo.Location = New System.Drawing.Point(184, 32)
        Me.cboBegBrandNo.Name = "cboBegBrandNo"
        Me.cboBegBrandNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegBrandNo.TabIndex = 208
        Me.cboBegBrandNo.TabStop = False
        Me.cboBegBrandNo.Tooltip = "開窗查詢"
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(240, 32)
        Me.txEndID.MaxLength = 8
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 1
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(88, 32)
        Me.txBegID.MaxLength = 8
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 0
        Me.txBegID.Text = ""
        '
        'txBrandName
        '
        Me.txBrandName.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txBrandName.Location = New System.Drawing.Point(88, 64)
        Me.txBrandName.MaxLength = 20
        Me.txBrandName.Name = "txBrandName"
        Me.txBrandName.Size = New System.Drawing.Size(248, 23)
        Me.txBrandName.TabIndex = 2
        Me.txBrandName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(208, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 24)
        Me.Label1.TabIndex = 207
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 203
        Me.Label5.Text = "品牌名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbBrandID
        '
        Me.lbBrandID.Location = New System.Drawing.Point(24, 32)
        Me.lbBrandID.Name = "lbBrandID"
        Me.lbBrandID.Size = New System.Drawing.Size(64, 23)
        Me.lbBrandID.TabIndex = 202
        Me.lbBrandID.Text = "品牌代號"
        Me.lbBrandID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmQBF210Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 167)
        Me.Name = "frmQBF210Dlg"
        Me.Text = "品牌資料一覽表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
