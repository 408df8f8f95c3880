<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBF140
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

    'The Windows Form Designer requires the following declaration.
    Private components As System.ComponentModel.IContainer

    Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboExpenseType As System.Windows.Forms.ComboBox
    Friend WithEvents txExpenseDate As System.Windows.Forms.TextBox
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents txExpenseName As System.Windows.Forms.TextBox
    Friend WithEvents txAMT As System.Windows.Forms.TextBox
    Friend WithEvents cboExpenseName As WINBase.ucDropButton
    Friend WithEvents dtExpenseDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboQBF140Notes As WINBase.ucDropButton
    Friend WithEvents txIsShare As System.Windows.Forms.TextBox
    Friend WithEvents lblIsShare As System.Windows.Forms.Label
    Friend WithEvents butShift As MyXPButton.MyXPButton
    Friend WithEvents txExNo As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.butShift = New MyXPButton.MyXPButton
        Me.lblIsShare = New System.Windows.Forms.Label
        Me.cboQBF140Notes = New WINBase.ucDropButton
        Me.cboExpenseType = New System.Windows.Forms.ComboBox
        Me.txExpenseDate = New System.Windows.Forms.TextBox
        Me.cboExpenseName = New WINBase.ucDropButton
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txExpenseName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txAMT = New System.Windows.Forms.TextBox
        Me.dtExpenseDate = New System.Windows.Forms.DateTimePicker
        Me.txExNo = New System.Windows.Forms.TextBox
        Me.txIsShare = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.butShift)
        Me.GroupBox1.Controls.Add(Me.lblIsShare)
        Me.GroupBox1.Controls.Add(Me.cboQBF140Notes)
        Me.GroupBox1.Controls.Add(Me.cboExpenseType)
        Me.GroupBox1.Controls.Add(Me.txExpenseDate)
        Me.GroupBox1.Controls.Add(Me.cboExpenseName)
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txExpenseName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txAMT)
        Me.GroupBox1.Controls.Add(Me.dtExpenseDate)
        Me.GroupBox1.Controls.Add(Me.txExNo)
        Me.GroupBox1.Controls.Add(Me.txIsShare)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 280)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "費用資料"
        '
        'butShift
        '
        Me.butShift.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butShift.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butShift.BtnStyle = MyXPButton.emunType.XPStyle.DotNET
        Me.butShift.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butShift.Enabled = False
        Me.butShift.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butShift.Location = New System.Drawing.Point(104, 248)
        Me.butShift.Name = "butShift"
        Me.butShift.Size = New System.Drawing.Size(120, 24)
        Me.butShift.TabIndex = 147
        Me.butShift.TabStop = False
        Me.butShift.Text = "執行費用分攤"
        '
        'lblIsShare
        '
        Me.lblIsShare.Location = New System.Drawing.Point(232, 254)
        Me.lblIsShare.Name = "lblIsShare"
        Me.lblIsShare.Size = New System.Drawing.Size(280, 23)
        Me.lblIsShare.TabIndex = 146
        '
        'cboQBF140Notes
        '
        Me.cboQBF140Notes.Location = New System.Drawing.Point(512, 160)
        Me.cboQBF140Notes.Name = "cboQBF140Notes"
        Me.cboQBF140Notes.Size = New System.Drawing.Size(20, 23)
        Me.cboQBF140Notes.TabIndex = 145
        Me.cboQBF140Notes.Tooltip = "開窗查詢"
        '
        'cboExpenseType
        '
        Me.cboExpenseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExpenseType.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboExpenseType.Items.AddRange(New Object() {"廣告費", "其它費用"})
        Me.cboExpenseType.Location = New System.Drawing.Point(104, 96)
        Me.cboExpenseType.Name = "cboExpenseType"
        Me.cboExpenseType.Size = New System.Drawing.Size(144, 23)
        Me.cboExpenseType.TabIndex = 2
        '
        'txExpenseDate
        '
        Me.txExpenseDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txExpenseDate.Location = New System.Drawing.Point(104, 32)
        Me.txExpenseDate.MaxLength = 10
        Me.txExpenseDate.Name = "txExpenseDate"
        Me.txExpenseDate.Size = New System.Drawing.Size(128, 23)
        Me.txExpenseDate.TabIndex = 0
        Me.txExpenseDate.Text = ""
        '
        'cboExpenseName
        '
        Me.cboExpenseName.Location = New System.Drawing.Point(512, 64)
        Me.cboExpenseName.Name = "cboExpenseName"
        Me.cboExpenseName.Size = New System.Drawing.Size(20, 23)
        Me.cboExpenseName.TabIndex = 133
        Me.cboExpenseName.Tooltip = "開窗查詢"
        '
        'txNotes
        '
        Me.txNotes.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txNotes.Location = New System.Drawing.Point(104, 160)
        Me.txNotes.MaxLength = 0
        Me.txNotes.Multiline = True
        Me.txNotes.Name = "txNotes"
        Me.txNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txNotes.Size = New System.Drawing.Size(408, 80)
        Me.txNotes.TabIndex = 4
        Me.txNotes.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "費用項目"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "費用類別"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "日          期"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "摘　　要"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txExpenseName
        '
        Me.txExpenseName.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txExpenseName.Location = New System.Drawing.Point(104, 64)
        Me.txExpenseName.MaxLength = 20
        Me.txExpenseName.Name = "txExpenseName"
        Me.txExpenseName.Size = New System.Drawing.Size(408, 23)
        Me.txExpenseName.TabIndex = 1
        Me.txExpenseName.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.Location = New System.Drawing.Point(32, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "金　　額"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txAMT
        '
        Me.txAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txAMT.Location = New System.Drawing.Point(104, 128)
        Me.txAMT.MaxLength = 12
        Me.txAMT.Name = "txAMT"
        Me.txAMT.Size = New System.Drawing.Size(144, 23)
        Me.txAMT.TabIndex = 3
        Me.txAMT.Text = ""
        Me.txAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtExpenseDate
        '
        Me.dtExpenseDate.CustomFormat = "yyyy/MM/dd"
        Me.dtExpenseDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtExpenseDate.Location = New System.Drawing.Point(100, 32)
        Me.dtExpenseDate.Name = "dtExpenseDate"
        Me.dtExpenseDate.Size = New System.Drawing.Size(148, 23)
        Me.dtExpenseDate.TabIndex = 144
        Me.dtExpenseDate.TabStop = False
        '
        'txExNo
        '
        Me.txExNo.Location = New System.Drawing.Point(344, 64)
        Me.txExNo.Name = "txExNo"
        Me.txExNo.TabIndex = 149
        Me.txExNo.Text = "TextBox1"
        '
        'txIsShare
        '
        Me.txIsShare.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txIsShare.Location = New System.Drawing.Point(456, 64)
        Me.txIsShare.MaxLength = 12
        Me.txIsShare.Name = "txIsShare"
        Me.txIsShare.Size = New System.Drawing.Size(40, 23)
        Me.txIsShare.TabIndex = 5
        Me.txIsShare.TabStop = False
        Me.txIsShare.Text = ""
        Me.txIsShare.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmQBF140
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(594, 367)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF140"
        Me.Text = "雜項費用支出建檔"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
