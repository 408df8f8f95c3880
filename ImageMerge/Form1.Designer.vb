<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents butOpen As System.Windows.Forms.Button
    Friend WithEvents butStamp As System.Windows.Forms.Button
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents numX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents numY As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlView As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    'Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.butOpen = New System.Windows.Forms.Button
        Me.butStamp = New System.Windows.Forms.Button
        Me.lblX = New System.Windows.Forms.Label
        Me.numX = New System.Windows.Forms.NumericUpDown
        Me.lblY = New System.Windows.Forms.Label
        Me.numY = New System.Windows.Forms.NumericUpDown
        Me.pnlView = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.butOK = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.numX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.pnlView.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        Me.pnlTop.Controls.Add(Me.butOpen)
        Me.pnlTop.Controls.Add(Me.butStamp)
        Me.pnlTop.Controls.Add(Me.lblX)
        Me.pnlTop.Controls.Add(Me.numX)
        Me.pnlTop.Controls.Add(Me.lblY)
        Me.pnlTop.Controls.Add(Me.numY)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(600, 72)
        Me.pnlTop.TabIndex = 0
        Me.butOpen.Location = New System.Drawing.Point(8, 6)
        Me.butOpen.Name = "butOpen"
        Me.butOpen.Size = New System.Drawing.Size(104, 26)
        Me.butOpen.TabIndex = 0
        Me.butOpen.Text = "開啟圖片..."
        Me.butStamp.Location = New System.Drawing.Point(120, 6)
        Me.butStamp.Name = "butStamp"
        Me.butStamp.Size = New System.Drawing.Size(104, 26)
        Me.butStamp.TabIndex = 1
        Me.butStamp.Text = "開啟印章..."
        Me.lblX.Location = New System.Drawing.Point(8, 42)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(24, 20)
        Me.lblX.Text = "X"
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.numX.Location = New System.Drawing.Point(36, 42)
        Me.numX.Name = "numX"
        Me.numX.Size = New System.Drawing.Size(72, 20)
        Me.numX.TabIndex = 3
        Me.lblY.Location = New System.Drawing.Point(112, 42)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(24, 20)
        Me.lblY.Text = "Y"
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.numY.Location = New System.Drawing.Point(140, 42)
        Me.numY.Name = "numY"
        Me.numY.Size = New System.Drawing.Size(72, 20)
        Me.numY.TabIndex = 4
        Me.pnlView.AutoScroll = True
        Me.pnlView.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.pnlView.Controls.Add(Me.PictureBox1)
        Me.pnlView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlView.Name = "pnlView"
        Me.pnlView.TabIndex = 1
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabStop = False
        Me.pnlBottom.Controls.Add(Me.butOK)
        Me.pnlBottom.Controls.Add(Me.butCancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(600, 40)
        Me.pnlBottom.TabIndex = 2
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOK.Location = New System.Drawing.Point(424, 7)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 26)
        Me.butOK.TabIndex = 0
        Me.butOK.Text = "確定"
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(512, 7)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(80, 26)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "取消"
        Me.OpenFileDialog1.Filter = "圖片|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.tif;*.tiff|所有檔案|*.*"
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(600, 440)
        Me.Controls.Add(Me.pnlView)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "圖片合成"
        CType(Me.numX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlView.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
