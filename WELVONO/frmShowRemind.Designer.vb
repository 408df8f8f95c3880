Partial Class frmShowRemind
    Inherits WINBase.FormBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Protected Friend WithEvents bnOK As MyXPButton.MyXPButton
    Protected Friend WithEvents MyXPButton1 As MyXPButton.MyXPButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmShowRemind))
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.bnOK = New MyXPButton.MyXPButton
        Me.MyXPButton1 = New MyXPButton.MyXPButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pbIcon = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 320)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(184, 24)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "不再顯示每日提醒"
        '
        'bnOK
        '
        Me.bnOK.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.bnOK.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.bnOK.BtnStyle = MyXPButton.emunType.XPStyle.Standard
        Me.bnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bnOK.Location = New System.Drawing.Point(264, 312)
        Me.bnOK.Name = "bnOK"
        Me.bnOK.Size = New System.Drawing.Size(80, 26)
        Me.bnOK.TabIndex = 14
        Me.bnOK.Text = "重新設定"
        '
        'MyXPButton1
        '
        Me.MyXPButton1.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.MyXPButton1.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.MyXPButton1.BtnStyle = MyXPButton.emunType.XPStyle.Standard
        Me.MyXPButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MyXPButton1.Location = New System.Drawing.Point(352, 312)
        Me.MyXPButton1.Name = "MyXPButton1"
        Me.MyXPButton1.Size = New System.Drawing.Size(80, 26)
        Me.MyXPButton1.TabIndex = 15
        Me.MyXPButton1.Text = "關閉"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.pbIcon)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.bnOK)
        Me.Panel1.Controls.Add(Me.MyXPButton1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(440, 352)
        Me.Panel1.TabIndex = 16
        '
        'pbIcon
        '
        Me.pbIcon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbIcon.Image = CType(resources.GetObject("pbIcon.Image"), System.Drawing.Image)
        Me.pbIcon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbIcon.Location = New System.Drawing.Point(0, 0)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.Size = New System.Drawing.Size(440, 60)
        Me.pbIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbIcon.TabIndex = 17
        Me.pbIcon.TabStop = False
        '
        'frmShowRemind
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(440, 352)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShowRemind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "每日提醒"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
