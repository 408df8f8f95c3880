Partial Class frmQBFPar

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txAddress As System.Windows.Forms.TextBox
    Friend WithEvents txTEL As System.Windows.Forms.TextBox

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txCompanyName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txAddress = New System.Windows.Forms.TextBox()
        Me.txTEL = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnOK
        '
        Me.bnOK.Location = New System.Drawing.Point(296, 160)
        Me.bnOK.Name = "bnOK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txTEL)
        Me.GroupBox1.Controls.Add(Me.txAddress)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txCompanyName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 144)
        Me.GroupBox1.Text = "基本資料"
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(384, 160)
        Me.bnCancel.Name = "bnCancel"
        '
        'txCompanyName
        '
        Me.txCompanyName.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txCompanyName.Location = New System.Drawing.Point(88, 32)
        Me.txCompanyName.MaxLength = 100
        Me.txCompanyName.Name = "txCompanyName"
        Me.txCompanyName.Size = New System.Drawing.Size(336, 23)
        Me.txCompanyName.TabIndex = 0
        Me.txCompanyName.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "商店名稱"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "地　　址"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 106
        Me.Label3.Text = "電　　話"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txAddress
        '
        Me.txAddress.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txAddress.Location = New System.Drawing.Point(88, 64)
        Me.txAddress.MaxLength = 100
        Me.txAddress.Name = "txAddress"
        Me.txAddress.Size = New System.Drawing.Size(336, 23)
        Me.txAddress.TabIndex = 1
        Me.txAddress.Text = ""
        '
        'txTEL
        '
        Me.txTEL.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txTEL.Location = New System.Drawing.Point(88, 96)
        Me.txTEL.MaxLength = 20
        Me.txTEL.Name = "txTEL"
        Me.txTEL.Size = New System.Drawing.Size(136, 23)
        Me.txTEL.TabIndex = 2
        Me.txTEL.Text = ""
        '
        'frmQBFPar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(482, 199)
        Me.Name = "frmQBFPar"
        Me.Text = "系統參數檔"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
