Partial Class frmQBF220
    Inherits WINBase.SingleFormBase

#Region " Windows Form 設計工具產生的程式碼 "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents butFindNo As ucFindNo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbSupplierID As System.Windows.Forms.Label
    Friend WithEvents cboID As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txItemNo As System.Windows.Forms.TextBox
    Friend WithEvents txItemName As System.Windows.Forms.TextBox
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblBrandName As System.Windows.Forms.Label
    Friend WithEvents lblSupplierName As System.Windows.Forms.Label
    Friend WithEvents txCategoryNo As System.Windows.Forms.TextBox
    Friend WithEvents txBrandNo As System.Windows.Forms.TextBox
    Friend WithEvents txDescription As System.Windows.Forms.TextBox
    Friend WithEvents txItemSize As System.Windows.Forms.TextBox
    Friend WithEvents txUnit As System.Windows.Forms.TextBox
    Friend WithEvents txSupplierID As System.Windows.Forms.TextBox
    Friend WithEvents txSalePrice As System.Windows.Forms.TextBox
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents txIsShowImage As System.Windows.Forms.TextBox
    Friend WithEvents cboSupplierID As WINBase.ucDropButton
    Friend WithEvents cboItemName As WINBase.ucDropButton
    Friend WithEvents cboBrandNo As WINBase.ucDropButton
    Friend WithEvents cboCategoryNo As WINBase.ucDropButton
    Friend WithEvents cboQBF220Notes As WINBase.ucDropButton
    'MM: Image控制用
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents butSaveImage As MyXPButton.MyXPButton
    Friend WithEvents butAddImage As MyXPButton.MyXPButton
    Friend WithEvents butExport As MyXPButton.MyXPButton
    Friend WithEvents butFirst As MyXPButton.MyXPButton
    Friend WithEvents butPrevious As MyXPButton.MyXPButton
    Friend WithEvents butNext As MyXPButton.MyXPButton
    Friend WithEvents butLast As MyXPButton.MyXPButton
    Friend WithEvents rtb As System.Windows.Forms.RichTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cboQBF220Unit As WINBase.ucDropButton
    Friend WithEvents butDeleteImage As MyXPButton.MyXPButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents butCancel As MyXPButton.MyXPButton
    Friend WithEvents txSaveImage As System.Windows.Forms.TextBox
    Friend WithEvents chkSaveImage As System.Windows.Forms.CheckBox
    Friend WithEvents butPreview As MyXPButton.MyXPButton
    Friend WithEvents butEditImage As MyXPButton.MyXPButton
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    'NOTE: 以下為 Windows Form 設計工具所需的程式碼
    'MM: 可以使用 設計工具 進行修改
    'MM: 請不要使用程式碼編輯器進行修改
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txItemName = New System.Windows.Forms.TextBox()
        Me.cboQBF220Unit = New WINBase.ucDropButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.butPreview = New MyXPButton.MyXPButton()
        Me.butCancel = New MyXPButton.MyXPButton()
        Me.rtb = New System.Windows.Forms.RichTextBox()
        Me.butDeleteImage = New MyXPButton.MyXPButton()
        Me.butAddImage = New MyXPButton.MyXPButton()
        Me.butSaveImage = New MyXPButton.MyXPButton()
        Me.butEditImage = New MyXPButton.MyXPButton()
        Me.butFirst = New MyXPButton.MyXPButton()
        Me.butPrevious = New MyXPButton.MyXPButton()
        Me.butNext = New MyXPButton.MyXPButton()
        Me.butLast = New MyXPButton.MyXPButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.butExport = New MyXPButton.MyXPButton()
        Me.txSaveImage = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkSaveImage = New System.Windows.Forms.CheckBox()
        Me.txNotes = New System.Windows.Forms.TextBox()
        Me.cboQBF220Notes = New WINBase.ucDropButton()
        Me.lblSupplierName = New System.Windows.Forms.Label()
        Me.lblBrandName = New System.Windows.Forms.Label()
        Me.lblCategoryName = New System.Windows.Forms.Label()
        Me.chk = New System.Windows.Forms.CheckBox()
        Me.cboSupplierID = New WINBase.ucDropButton()
        Me.cboItemName = New WINBase.ucDropButton()
        Me.cboBrandNo = New WINBase.ucDropButton()
        Me.cboCategoryNo = New WINBase.ucDropButton()
        Me.txDescription = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.butFindNo = New ucFindNo()
        Me.txSalePrice = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txCategoryNo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txBrandNo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txItemSize = New System.Windows.Forms.TextBox()
        Me.txUnit = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txSupplierID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txItemNo = New System.Windows.Forms.TextBox()
        Me.lbSupplierID = New System.Windows.Forms.Label()
        Me.cboID = New System.Windows.Forms.ComboBox()
        Me.txIsShowImage = New System.Windows.Forms.TextBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txItemName)
        Me.GroupBox1.Controls.Add(Me.cboQBF220Unit)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.txNotes)
        Me.GroupBox1.Controls.Add(Me.cboQBF220Notes)
        Me.GroupBox1.Controls.Add(Me.lblSupplierName)
        Me.GroupBox1.Controls.Add(Me.lblBrandName)
        Me.GroupBox1.Controls.Add(Me.lblCategoryName)
        Me.GroupBox1.Controls.Add(Me.chk)
        Me.GroupBox1.Controls.Add(Me.cboSupplierID)
        Me.GroupBox1.Controls.Add(Me.cboItemName)
        Me.GroupBox1.Controls.Add(Me.cboBrandNo)
        Me.GroupBox1.Controls.Add(Me.cboCategoryNo)
        Me.GroupBox1.Controls.Add(Me.txDescription)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.butFindNo)
        Me.GroupBox1.Controls.Add(Me.txSalePrice)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txCategoryNo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txBrandNo)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txItemSize)
        Me.GroupBox1.Controls.Add(Me.txUnit)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txSupplierID)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txItemNo)
        Me.GroupBox1.Controls.Add(Me.lbSupplierID)
        Me.GroupBox1.Controls.Add(Me.cboID)
        Me.GroupBox1.Controls.Add(Me.txIsShowImage)
        Me.GroupBox1.Controls.Add(Me.lblFileName)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 392)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "基本資料"
        '
        'txItemName
        '
        Me.txItemName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txItemName.Location = New System.Drawing.Point(88, 48)
        Me.txItemName.MaxLength = 50
        Me.txItemName.Name = "txItemName"
        Me.txItemName.Size = New System.Drawing.Size(238, 23)
        Me.txItemName.TabIndex = 1
        Me.txItemName.Text = ""
        '
        'cboQBF220Unit
        '
        Me.cboQBF220Unit.Location = New System.Drawing.Point(200, 144)
        Me.cboQBF220Unit.Name = "cboQBF220Unit"
        Me.cboQBF220Unit.Size = New System.Drawing.Size(20, 23)
        Me.cboQBF220Unit.TabIndex = 158
        Me.cboQBF220Unit.Tooltip = "開窗查詢"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(352, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(256, 336)
        Me.Panel1.TabIndex = 157
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.butPreview)
        Me.Panel2.Controls.Add(Me.butCancel)
        Me.Panel2.Controls.Add(Me.rtb)
        Me.Panel2.Controls.Add(Me.butDeleteImage)
        Me.Panel2.Controls.Add(Me.butAddImage)
        Me.Panel2.Controls.Add(Me.butSaveImage)
        Me.Panel2.Controls.Add(Me.butEditImage)
        Me.Panel2.Controls.Add(Me.butFirst)
        Me.Panel2.Controls.Add(Me.butPrevious)
        Me.Panel2.Controls.Add(Me.butNext)
        Me.Panel2.Controls.Add(Me.butLast)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.lblPosition)
        Me.Panel2.Controls.Add(Me.butExport)
        Me.Panel2.Controls.Add(Me.txSaveImage)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.chkSaveImage)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(256, 336)
        Me.Panel2.TabIndex = 160
        '
        'butPreview
        '
        Me.butPreview.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butPreview.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butPreview.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2005Style
        Me.butPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butPreview.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butPreview.Location = New System.Drawing.Point(192, 216)
        Me.butPreview.Name = "butPreview"
        Me.butPreview.Size = New System.Drawing.Size(52, 24)
        Me.butPreview.TabIndex = 160
        Me.butPreview.TabStop = False
        Me.butPreview.Text = "預覽"
        Me.butPreview.Visible = False
        '
        'butCancel
        '
        Me.butCancel.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butCancel.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butCancel.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2005Style
        Me.butCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butCancel.Enabled = False
        Me.butCancel.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butCancel.Location = New System.Drawing.Point(152, 304)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(40, 24)
        Me.butCancel.TabIndex = 157
        Me.butCancel.TabStop = False
        Me.butCancel.Text = "取消"
        '
        'rtb
        '
        Me.rtb.Location = New System.Drawing.Point(0, 240)
        Me.rtb.Name = "rtb"
        Me.rtb.Size = New System.Drawing.Size(248, 64)
        Me.rtb.TabIndex = 154
        Me.rtb.Text = ""
        '
        'butDeleteImage
        '
        Me.butDeleteImage.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butDeleteImage.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butDeleteImage.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2005Style
        Me.butDeleteImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butDeleteImage.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butDeleteImage.Location = New System.Drawing.Point(96, 304)
        Me.butDeleteImage.Name = "butDeleteImage"
        Me.butDeleteImage.Size = New System.Drawing.Size(56, 24)
        Me.butDeleteImage.TabIndex = 153
        Me.butDeleteImage.TabStop = False
        Me.butDeleteImage.Text = "刪除圖片"
        '
        'butAddImage
        '
        Me.butAddImage.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butAddImage.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butAddImage.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2005Style
        Me.butAddImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butAddImage.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butAddImage.Location = New System.Drawing.Point(0, 304)
        Me.butAddImage.Name = "butAddImage"
        Me.butAddImage.Size = New System.Drawing.Size(56, 24)
        Me.butAddImage.TabIndex = 150
        Me.butAddImage.TabStop = False
        Me.butAddImage.Text = "新增圖片"
        '
        'butSaveImage
        '
        Me.butSaveImage.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butSaveImage.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butSaveImage.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2005Style
        Me.butSaveImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butSaveImage.Enabled = False
        Me.butSaveImage.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butSaveImage.Location = New System.Drawing.Point(192, 304)
        Me.butSaveImage.Name = "butSaveImage"
        Me.butSaveImage.Size = New System.Drawing.Size(56, 24)
        Me.butSaveImage.TabIndex = 149
        Me.butSaveImage.TabStop = False
        Me.butSaveImage.Text = "儲存圖片"
        '
        'butEditImage
        '
        Me.butEditImage.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butEditImage.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butEditImage.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2005Style
        Me.butEditImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butEditImage.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butEditImage.Location = New System.Drawing.Point(56, 304)
        Me.butEditImage.Name = "butEditImage"
        Me.butEditImage.Size = New System.Drawing.Size(40, 24)
        Me.butEditImage.TabIndex = 148
        Me.butEditImage.TabStop = False
        Me.butEditImage.Text = "更換"
        '
        'butFirst
        '
        Me.butFirst.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butFirst.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butFirst.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2003Style
        Me.butFirst.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butFirst.Font = New System.Drawing.Font("Webdings", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butFirst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.butFirst.Location = New System.Drawing.Point(0, 0)
        Me.butFirst.Name = "butFirst"
        Me.butFirst.Size = New System.Drawing.Size(32, 24)
        Me.butFirst.TabIndex = 144
        Me.butFirst.TabStop = False
        Me.butFirst.Tag = ""
        Me.butFirst.Text = "9"
        Me.butFirst.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butPrevious
        '
        Me.butPrevious.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butPrevious.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butPrevious.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2003Style
        Me.butPrevious.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butPrevious.Font = New System.Drawing.Font("Webdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butPrevious.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.butPrevious.Location = New System.Drawing.Point(32, 0)
        Me.butPrevious.Name = "butPrevious"
        Me.butPrevious.Size = New System.Drawing.Size(32, 24)
        Me.butPrevious.TabIndex = 145
        Me.butPrevious.TabStop = False
        Me.butPrevious.Text = "3"
        Me.butPrevious.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butNext
        '
        Me.butNext.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butNext.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butNext.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2003Style
        Me.butNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butNext.Font = New System.Drawing.Font("Webdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butNext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.butNext.Location = New System.Drawing.Point(104, 0)
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(32, 24)
        Me.butNext.TabIndex = 146
        Me.butNext.TabStop = False
        Me.butNext.Text = "4"
        Me.butNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butLast
        '
        Me.butLast.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butLast.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butLast.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2003Style
        Me.butLast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butLast.Font = New System.Drawing.Font("Webdings", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butLast.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.butLast.Location = New System.Drawing.Point(136, 0)
        Me.butLast.Name = "butLast"
        Me.butLast.Size = New System.Drawing.Size(32, 24)
        Me.butLast.TabIndex = 147
        Me.butLast.TabStop = False
        Me.butLast.Text = ":"
        Me.butLast.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(0, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(248, 192)
        Me.PictureBox1.TabIndex = 143
        Me.PictureBox1.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(0, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 23)
        Me.Label10.TabIndex = 155
        Me.Label10.Text = "圖片說明"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPosition
        '
        Me.lblPosition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosition.Location = New System.Drawing.Point(64, 0)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(40, 23)
        Me.lblPosition.TabIndex = 156
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butExport
        '
        Me.butExport.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butExport.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butExport.BtnStyle = MyXPButton.emunType.XPStyle.UseVS2005Style
        Me.butExport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butExport.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butExport.Location = New System.Drawing.Point(192, 0)
        Me.butExport.Name = "butExport"
        Me.butExport.Size = New System.Drawing.Size(52, 24)
        Me.butExport.TabIndex = 151
        Me.butExport.TabStop = False
        Me.butExport.Text = "匯出"
        '
        'txSaveImage
        '
        Me.txSaveImage.Location = New System.Drawing.Point(160, 56)
        Me.txSaveImage.Name = "txSaveImage"
        Me.txSaveImage.Size = New System.Drawing.Size(56, 23)
        Me.txSaveImage.TabIndex = 158
        Me.txSaveImage.Text = ""
        Me.txSaveImage.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBox1.Location = New System.Drawing.Point(128, 80)
        Me.TextBox1.MaxLength = 20
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(192, 23)
        Me.TextBox1.TabIndex = 159
        Me.TextBox1.Text = ""
        Me.TextBox1.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(56, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 23)
        Me.Label11.TabIndex = 158
        Me.Label11.Text = "檔案路徑"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Visible = False
        '
        'chkSaveImage
        '
        Me.chkSaveImage.Location = New System.Drawing.Point(16, 56)
        Me.chkSaveImage.Name = "chkSaveImage"
        Me.chkSaveImage.Size = New System.Drawing.Size(144, 24)
        Me.chkSaveImage.TabIndex = 157
        Me.chkSaveImage.Text = "存入資料庫"
        Me.chkSaveImage.Visible = False
        '
        'txNotes
        '
        Me.txNotes.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txNotes.Location = New System.Drawing.Point(88, 352)
        Me.txNotes.MaxLength = 50
        Me.txNotes.Name = "txNotes"
        Me.txNotes.Size = New System.Drawing.Size(240, 23)
        Me.txNotes.TabIndex = 9
        Me.txNotes.Text = ""
        '
        'cboQBF220Notes
        '
        Me.cboQBF220Notes.Location = New System.Drawing.Point(324, 352)
        Me.cboQBF220Notes.Name = "cboQBF220Notes"
        Me.cboQBF220Notes.Size = New System.Drawing.Size(20, 23)
        Me.cboQBF220Notes.TabIndex = 142
        Me.cboQBF220Notes.Tooltip = "開窗查詢"
        '
        'lblSupplierName
        '
        Me.lblSupplierName.Location = New System.Drawing.Point(224, 122)
        Me.lblSupplierName.Name = "lblSupplierName"
        Me.lblSupplierName.Size = New System.Drawing.Size(120, 23)
        Me.lblSupplierName.TabIndex = 140
        '
        'lblBrandName
        '
        Me.lblBrandName.Location = New System.Drawing.Point(224, 98)
        Me.lblBrandName.Name = "lblBrandName"
        Me.lblBrandName.Size = New System.Drawing.Size(120, 23)
        Me.lblBrandName.TabIndex = 139
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(224, 74)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(120, 23)
        Me.lblCategoryName.TabIndex = 138
        '
        'chk
        '
        Me.chk.Enabled = False
        Me.chk.Location = New System.Drawing.Point(352, 16)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(80, 24)
        Me.chk.TabIndex = 137
        Me.chk.Text = "顯示圖片"
        '
        'cboSupplierID
        '
        Me.cboSupplierID.Location = New System.Drawing.Point(200, 120)
        Me.cboSupplierID.Name = "cboSupplierID"
        Me.cboSupplierID.Size = New System.Drawing.Size(20, 23)
        Me.cboSupplierID.TabIndex = 136
        Me.cboSupplierID.Tooltip = "開窗查詢"
        '
        'cboItemName
        '
        Me.cboItemName.Location = New System.Drawing.Point(324, 48)
        Me.cboItemName.Name = "cboItemName"
        Me.cboItemName.Size = New System.Drawing.Size(20, 23)
        Me.cboItemName.TabIndex = 135
        Me.cboItemName.Tooltip = "開窗查詢"
        '
        'cboBrandNo
        '
        Me.cboBrandNo.Location = New System.Drawing.Point(200, 96)
        Me.cboBrandNo.Name = "cboBrandNo"
        Me.cboBrandNo.Size = New System.Drawing.Size(20, 23)
        Me.cboBrandNo.TabIndex = 134
        Me.cboBrandNo.Tooltip = "開窗查詢"
        '
        'cboCategoryNo
        '
        Me.cboCategoryNo.Location = New System.Drawing.Point(200, 72)
        Me.cboCategoryNo.Name = "cboCategoryNo"
        Me.cboCategoryNo.Size = New System.Drawing.Size(20, 23)
        Me.cboCategoryNo.TabIndex = 133
        Me.cboCategoryNo.Tooltip = "開窗查詢"
        '
        'txDescription
        '
        Me.txDescription.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txDescription.Location = New System.Drawing.Point(88, 216)
        Me.txDescription.MaxLength = 1000
        Me.txDescription.Multiline = True
        Me.txDescription.Name = "txDescription"
        Me.txDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txDescription.Size = New System.Drawing.Size(256, 136)
        Me.txDescription.TabIndex = 8
        Me.txDescription.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 216)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 23)
        Me.Label6.TabIndex = 131
        Me.Label6.Text = "商品簡介"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butFindNo
        '
        Me.butFindNo.Location = New System.Drawing.Point(326, 24)
        Me.butFindNo.Name = "butFindNo"
        Me.butFindNo.Size = New System.Drawing.Size(18, 18)
        Me.butFindNo.TabIndex = 130
        Me.butFindNo.Tooltip = "搜尋號碼"
        '
        'txSalePrice
        '
        Me.txSalePrice.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSalePrice.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txSalePrice.Location = New System.Drawing.Point(88, 192)
        Me.txSalePrice.MaxLength = 12
        Me.txSalePrice.Name = "txSalePrice"
        Me.txSalePrice.Size = New System.Drawing.Size(256, 23)
        Me.txSalePrice.TabIndex = 7
        Me.txSalePrice.Text = ""
        Me.txSalePrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 23)
        Me.Label8.TabIndex = 124
        Me.Label8.Text = "建議售價"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 119
        Me.Label4.Text = "單　   位"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "商品類別"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txCategoryNo
        '
        Me.txCategoryNo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txCategoryNo.Location = New System.Drawing.Point(88, 72)
        Me.txCategoryNo.MaxLength = 10
        Me.txCategoryNo.Name = "txCategoryNo"
        Me.txCategoryNo.Size = New System.Drawing.Size(112, 23)
        Me.txCategoryNo.TabIndex = 2
        Me.txCategoryNo.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 352)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "備        註"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "品牌編號"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txBrandNo
        '
        Me.txBrandNo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txBrandNo.Location = New System.Drawing.Point(88, 96)
        Me.txBrandNo.MaxLength = 10
        Me.txBrandNo.Name = "txBrandNo"
        Me.txBrandNo.Size = New System.Drawing.Size(112, 23)
        Me.txBrandNo.TabIndex = 3
        Me.txBrandNo.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 23)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "商品尺寸"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txItemSize
        '
        Me.txItemSize.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txItemSize.Location = New System.Drawing.Point(88, 168)
        Me.txItemSize.MaxLength = 50
        Me.txItemSize.Name = "txItemSize"
        Me.txItemSize.Size = New System.Drawing.Size(256, 23)
        Me.txItemSize.TabIndex = 6
        Me.txItemSize.Text = ""
        '
        'txUnit
        '
        Me.txUnit.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txUnit.Location = New System.Drawing.Point(88, 144)
        Me.txUnit.MaxLength = 10
        Me.txUnit.Name = "txUnit"
        Me.txUnit.Size = New System.Drawing.Size(112, 23)
        Me.txUnit.TabIndex = 5
        Me.txUnit.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 77
        Me.Label9.Text = "主供應商"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txSupplierID
        '
        Me.txSupplierID.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txSupplierID.Location = New System.Drawing.Point(88, 120)
        Me.txSupplierID.MaxLength = 10
        Me.txSupplierID.Name = "txSupplierID"
        Me.txSupplierID.Size = New System.Drawing.Size(112, 23)
        Me.txSupplierID.TabIndex = 4
        Me.txSupplierID.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "商品名稱"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txItemNo
        '
        Me.txItemNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txItemNo.Location = New System.Drawing.Point(88, 24)
        Me.txItemNo.MaxLength = 20
        Me.txItemNo.Name = "txItemNo"
        Me.txItemNo.Size = New System.Drawing.Size(214, 23)
        Me.txItemNo.TabIndex = 0
        Me.txItemNo.Text = ""
        '
        'lbSupplierID
        '
        Me.lbSupplierID.Location = New System.Drawing.Point(24, 24)
        Me.lbSupplierID.Name = "lbSupplierID"
        Me.lbSupplierID.Size = New System.Drawing.Size(64, 23)
        Me.lbSupplierID.TabIndex = 69
        Me.lbSupplierID.Text = "商品代號"
        Me.lbSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(88, 24)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(232, 23)
        Me.cboID.TabIndex = 120
        Me.cboID.TabStop = False
        '
        'txIsShowImage
        '
        Me.txIsShowImage.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txIsShowImage.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txIsShowImage.Location = New System.Drawing.Point(200, 48)
        Me.txIsShowImage.MaxLength = 20
        Me.txIsShowImage.Name = "txIsShowImage"
        Me.txIsShowImage.Size = New System.Drawing.Size(56, 23)
        Me.txIsShowImage.TabIndex = 141
        Me.txIsShowImage.TabStop = False
        Me.txIsShowImage.Text = ""
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(224, 48)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.TabIndex = 160
        Me.lblFileName.Text = "FileName"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "jpg|*.jpg|gif|*.gif|png|*.png|bmp|*.bmp|影像檔 (*.BMP;*.JPG;*.JPEG;*.GIF;*.PNG)|*.BM" & _
        "P;*.JPG;*.JPEG;*.GIF;*.PNG"
        Me.SaveFileDialog1.FilterIndex = 5
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "jpg|*.jpg|gif|*.gif|png|*.png|bmp|*.bmp|影像檔 (*.BMP;*.JPG;*.JPEG;*.GIF;*.PNG)|*.BM" & _
        "P;*.JPG;*.JPEG;*.GIF;*.PNG"
        Me.OpenFileDialog1.FilterIndex = 5
        '
        'frmQBF220
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(642, 479)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmQBF220"
        Me.Text = "商品資料"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
