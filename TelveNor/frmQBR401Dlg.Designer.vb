Partial Public Class frmQBR401Dlg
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

    '為 Windows 窗體設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txEndID As System.Windows.Forms.TextBox
    Friend WithEvents txBegID As System.Windows.Forms.TextBox
    Friend WithEvents txItemName As System.Windows.Forms.TextBox
    Friend WithEvents cboEndItemNo As WINBase.ucDropButton
    Friend WithEvents cboItemName As WINBase.ucDropButton
    Friend WithEvents cboBegItemNo As WINBase.ucDropButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txEndDate As System.Windows.Forms.TextBox
    Friend WithEvents lblPurchaseDate As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkBox As System.Windows.Forms.CheckBox

    '注意: 以下為 Windows 窗體設計工具所需的程序
    '可以使用 Windows 窗體設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txEndID = New System.Windows.Forms.TextBox()
        Me.txBegID = New System.Windows.Forms.TextBox()
        Me.txItemName = New System.Windows.Forms.TextBox()
        Me.cboEndItemNo = New WINBase.ucDropButton()
        Me.cboItemName = New WINBase.ucDropButton()
        Me.cboBegItemNo = New WINBase.ucDropButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txEndDate = New System.Windows.Forms.TextBox()
        Me.lblPurchaseDate = New System.Windows.Forms.Label()
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker()
        Me.chkBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkBox)
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.GroupBox1.Controls.Add(Me.txItemName)
        Me.GroupBox1.Controls.Add(Me.lblPurchaseDate)
        Me.GroupBox1.Controls.Add(Me.dtEndDate)
        Me.GroupBox1.Controls.Add(Me.cboEndItemNo)
        Me.GroupBox1.Controls.Add(Me.cboItemName)
        Me.GroupBox1.Controls.Add(Me.cboBegItemNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 160)
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(320, 176)
        Me.bnCancel.Name = "bnCancel"
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(232, 176)
        Me.bnOK.Name = "bnOK"
        '
        'txEndID
        '
        Me.txEndID.Location = New System.Drawing.Point(232, 64)
        Me.txEndID.MaxLength = 20
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New System.Drawing.Size(96, 23)
        Me.txEndID.TabIndex = 255
        Me.txEndID.Text = ""
        '
        'txBegID
        '
        Me.txBegID.Location = New System.Drawing.Point(80, 64)
        Me.txBegID.MaxLength = 20
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New System.Drawing.Size(96, 23)
        Me.txBegID.TabIndex = 254
        Me.txBegID.Text = ""
        '
        'txItemName
        '
        Me.txItemName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txItemName.Location = New System.Drawing.Point(80, 96)
        Me.txItemName.MaxLength = 50
        Me.txItemName.Name = "txItemName"
        Me.txItemName.Size = New System.Drawing.Size(248, 23)
        Me.txItemName.TabIndex = 256
        Me.txItemName.Text = ""
        '
        'cboEndItemNo
        '
        Me.cboEndItemNo.Location = New System.Drawing.Point(328, 64)
        Me.cboEndItemNo.Name = "cboEndItemNo"
        Me.cboEndItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboEndItemNo.TabIndex = 262
        Me.cboEndItemNo.Tooltip = "開窗查詢"
        '
        'cboItemName
        '
        Me.cboItemName.Location = New System.Drawing.Point(328, 96)
        Me.cboItemName.Name = "cboItemName"
        Me.cboItemName.Size = New System.Drawing.Size(20, 23)
        Me.cboItemName.TabIndex = 261
        Me.cboItemName.Tooltip = "開窗查詢"
        '
        'cboBegItemNo
        '
        Me.cboBegItemNo.Location = New System.Drawing.Point(176, 64)
        Me.cboBegItemNo.Name = "cboBegItemNo"
        Me.cboBegItemNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBegItemNo.TabIndex = 260
        Me.cboBegItemNo.Tooltip = "開窗查詢"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(200, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 24)
        Me.Label2.TabIndex = 259
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 258
        Me.Label3.Text = "商品名稱"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 257
        Me.Label4.Text = "商品代號"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txEndDate
        '
        Me.txEndDate.Location = New System.Drawing.Point(80, 32)
        Me.txEndDate.MaxLength = 10
        Me.txEndDate.Name = "txEndDate"
        Me.txEndDate.Size = New System.Drawing.Size(96, 23)
        Me.txEndDate.TabIndex = 332
        Me.txEndDate.Text = ""
        '
        'lblPurchaseDate
        '
        Me.lblPurchaseDate.Location = New System.Drawing.Point(16, 32)
        Me.lblPurchaseDate.Name = "lblPurchaseDate"
        Me.lblPurchaseDate.Size = New System.Drawing.Size(64, 24)
        Me.lblPurchaseDate.TabIndex = 333
        Me.lblPurchaseDate.Text = "截止日期"
        Me.lblPurchaseDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtEndDate
        '
        Me.dtEndDate.Location = New System.Drawing.Point(80, 32)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(114, 23)
        Me.dtEndDate.TabIndex = 334
        '
        'chkBox
        '
        Me.chkBox.Checked = True
        Me.chkBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBox.Location = New System.Drawing.Point(80, 128)
        Me.chkBox.Name = "chkBox"
        Me.chkBox.Size = New System.Drawing.Size(176, 24)
        Me.chkBox.TabIndex = 335
        Me.chkBox.Text = "數量為零者不列印"
        '
        'frmQBR401Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(418, 215)
        Me.Name = "frmQBR401Dlg"
        Me.Text = "商品庫存狀況表"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
