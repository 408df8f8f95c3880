#Region " Imports "

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports WINBase
Imports MyXPButton
Imports TelveNor
Imports QBIDPub
Imports SQLHelper
Imports QbossHelper
Imports ImageMerge
Imports WINBase.ucDropButton
Imports QBIDDAL
Imports QBOSSIDAL

#End Region

Partial Public Class frmQBF240
    Inherits WINBase.SingleFormBase

#Region " Windows Form Designer generated code "

    '因為這段程式碼是必要的項目，以供 Windows Form Designer 使用。
    '請勿使用程式碼編輯器加以修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmQBF240))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butBack = New MyXPButton.MyXPButton
        Me.txARAMT = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txSumAMT = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txSumSaleAMT = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.chkFirstTran = New System.Windows.Forms.CheckBox
        Me.txSumFreight = New System.Windows.Forms.TextBox
        Me.cboPayMode = New System.Windows.Forms.ComboBox
        Me.txNotes = New System.Windows.Forms.TextBox
        Me.txSiteNo = New System.Windows.Forms.TextBox
        Me.cboQBF240Notes = New WINBase.ucDropButton
        Me.cboPayData = New WINBase.ucDropButton
        Me.lblSiteName = New System.Windows.Forms.Label
        Me.cboSiteNo = New WINBase.ucDropButton
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkForBuyer = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblBillState = New System.Windows.Forms.Label
        Me.txBillDate = New System.Windows.Forms.TextBox
        Me.txBillNo = New System.Windows.Forms.TextBox
        Me.txCustomerID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtBillDate = New System.Windows.Forms.DateTimePicker
        Me.cboID = New System.Windows.Forms.ComboBox
        Me.cboCustomerID = New WINBase.ucDropButton
        Me.lblCustomerName = New System.Windows.Forms.Label
        Me.txPayData = New System.Windows.Forms.TextBox
        Me.txBillState = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txREmail = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txRMobile = New System.Windows.Forms.TextBox
        Me.txRTel = New System.Windows.Forms.TextBox
        Me.txRAddress = New System.Windows.Forms.TextBox
        Me.txRName = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txFreightMode = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.butGiveUp = New MyXPButton.MyXPButton
        Me.lblBillStateName = New System.Windows.Forms.Label
        Me.lblFinishDate = New System.Windows.Forms.Label
        Me.lblSendDate = New System.Windows.Forms.Label
        Me.lblReceiveDate = New System.Windows.Forms.Label
        Me.lblContactDate = New System.Windows.Forms.Label
        Me.butFinish = New MyXPButton.MyXPButton
        Me.butSend = New MyXPButton.MyXPButton
        Me.butReceive = New MyXPButton.MyXPButton
        Me.butContact = New MyXPButton.MyXPButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboBillState = New System.Windows.Forms.ComboBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label28 = New System.Windows.Forms.Label
        Me.cboQBF240Description = New WINBase.ucDropButton
        Me.cboQBF240CustComment = New WINBase.ucDropButton
        Me.txCustComment = New System.Windows.Forms.TextBox
        Me.cboCustAppraise = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.cboBillAppraise = New System.Windows.Forms.ComboBox
        Me.txDescription = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.rOpenItem = New System.Windows.Forms.RadioButton
        Me.rOpenPurchase = New System.Windows.Forms.RadioButton
        Me.Label27 = New System.Windows.Forms.Label
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.dItemNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dItemName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dPrice = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dQTY = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dSaleAMT = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dStockCost = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dLotNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dNotes = New System.Windows.Forms.DataGridTextBoxColumn
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butBack)
        Me.Panel1.Controls.Add(Me.txARAMT)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txSumAMT)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txSumSaleAMT)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 420)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(720, 43)
        Me.Panel1.TabIndex = 15
        '
        'butBack
        '
        Me.butBack.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butBack.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butBack.BtnStyle = MyXPButton.emunType.XPStyle.NoBorder
        Me.butBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butBack.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butBack.Location = New System.Drawing.Point(8, 8)
        Me.butBack.Name = "butBack"
        Me.butBack.Size = New System.Drawing.Size(80, 24)
        Me.butBack.TabIndex = 12
        Me.butBack.TabStop = False
        Me.butBack.Text = "退貨處理"
        '
        'txARAMT
        '
        Me.txARAMT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txARAMT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txARAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txARAMT.Location = New System.Drawing.Point(214, 8)
        Me.txARAMT.Name = "txARAMT"
        Me.txARAMT.ReadOnly = True
        Me.txARAMT.Size = New System.Drawing.Size(120, 23)
        Me.txARAMT.TabIndex = 7
        Me.txARAMT.TabStop = False
        Me.txARAMT.Text = ""
        Me.txARAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label11.Location = New System.Drawing.Point(144, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 25)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "應收帳款"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txSumAMT
        '
        Me.txSumAMT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSumAMT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txSumAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSumAMT.Location = New System.Drawing.Point(576, 9)
        Me.txSumAMT.Name = "txSumAMT"
        Me.txSumAMT.ReadOnly = True
        Me.txSumAMT.Size = New System.Drawing.Size(128, 23)
        Me.txSumAMT.TabIndex = 5
        Me.txSumAMT.TabStop = False
        Me.txSumAMT.Text = ""
        Me.txSumAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label10.Location = New System.Drawing.Point(536, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 25)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "總計"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txSumSaleAMT
        '
        Me.txSumSaleAMT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSumSaleAMT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txSumSaleAMT.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSumSaleAMT.Location = New System.Drawing.Point(408, 8)
        Me.txSumSaleAMT.Name = "txSumSaleAMT"
        Me.txSumSaleAMT.ReadOnly = True
        Me.txSumSaleAMT.Size = New System.Drawing.Size(120, 23)
        Me.txSumSaleAMT.TabIndex = 3
        Me.txSumSaleAMT.TabStop = False
        Me.txSumSaleAMT.Text = ""
        Me.txSumSaleAMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.Location = New System.Drawing.Point(336, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 25)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "總銷售額"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(8, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(702, 160)
        Me.TabControl1.TabIndex = 100
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkFirstTran)
        Me.TabPage1.Controls.Add(Me.txSumFreight)
        Me.TabPage1.Controls.Add(Me.cboPayMode)
        Me.TabPage1.Controls.Add(Me.txNotes)
        Me.TabPage1.Controls.Add(Me.txSiteNo)
        Me.TabPage1.Controls.Add(Me.cboQBF240Notes)
        Me.TabPage1.Controls.Add(Me.cboPayData)
        Me.TabPage1.Controls.Add(Me.lblSiteName)
        Me.TabPage1.Controls.Add(Me.cboSiteNo)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.chkForBuyer)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.lblBillState)
        Me.TabPage1.Controls.Add(Me.txBillDate)
        Me.TabPage1.Controls.Add(Me.txBillNo)
        Me.TabPage1.Controls.Add(Me.txCustomerID)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.dtBillDate)
        Me.TabPage1.Controls.Add(Me.cboID)
        Me.TabPage1.Controls.Add(Me.cboCustomerID)
        Me.TabPage1.Controls.Add(Me.lblCustomerName)
        Me.TabPage1.Controls.Add(Me.txPayData)
        Me.TabPage1.Controls.Add(Me.txBillState)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(694, 134)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "訂單資料"
        '
        'chkFirstTran
        '
        Me.chkFirstTran.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.chkFirstTran.Location = New System.Drawing.Point(576, 80)
        Me.chkFirstTran.Name = "chkFirstTran"
        Me.chkFirstTran.Size = New System.Drawing.Size(80, 24)
        Me.chkFirstTran.TabIndex = 160
        Me.chkFirstTran.Text = "首次交易"
        '
        'txSumFreight
        '
        Me.txSumFreight.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSumFreight.Location = New System.Drawing.Point(336, 80)
        Me.txSumFreight.MaxLength = 12
        Me.txSumFreight.Name = "txSumFreight"
        Me.txSumFreight.Size = New System.Drawing.Size(152, 23)
        Me.txSumFreight.TabIndex = 6
        Me.txSumFreight.Text = ""
        Me.txSumFreight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboPayMode
        '
        Me.cboPayMode.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboPayMode.Items.AddRange(New Object() {"銀行轉帳", "匯票或銀行支票", "貨到付款", "面交付款", "信用卡", "其它"})
        Me.cboPayMode.Location = New System.Drawing.Point(336, 8)
        Me.cboPayMode.Name = "cboPayMode"
        Me.cboPayMode.Size = New System.Drawing.Size(152, 23)
        Me.cboPayMode.TabIndex = 4
        '
        'txNotes
        '
        Me.txNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txNotes.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txNotes.Location = New System.Drawing.Point(80, 104)
        Me.txNotes.MaxLength = 1000
        Me.txNotes.Name = "txNotes"
        Me.txNotes.Size = New System.Drawing.Size(576, 23)
        Me.txNotes.TabIndex = 7
        Me.txNotes.Text = ""
        '
        'txSiteNo
        '
        Me.txSiteNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txSiteNo.Location = New System.Drawing.Point(80, 8)
        Me.txSiteNo.MaxLength = 1
        Me.txSiteNo.Name = "txSiteNo"
        Me.txSiteNo.Size = New System.Drawing.Size(32, 23)
        Me.txSiteNo.TabIndex = 0
        Me.txSiteNo.TabStop = False
        Me.txSiteNo.Text = ""
        '
        'cboQBF240Notes
        '
        Me.cboQBF240Notes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQBF240Notes.Location = New System.Drawing.Point(656, 104)
        Me.cboQBF240Notes.Name = "cboQBF240Notes"
        Me.cboQBF240Notes.Size = New System.Drawing.Size(20, 23)
        Me.cboQBF240Notes.TabIndex = 150
        Me.cboQBF240Notes.Tooltip = "開窗查詢"
        '
        'cboPayData
        '
        Me.cboPayData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPayData.Location = New System.Drawing.Point(656, 32)
        Me.cboPayData.Name = "cboPayData"
        Me.cboPayData.Size = New System.Drawing.Size(20, 23)
        Me.cboPayData.TabIndex = 149
        Me.cboPayData.Tooltip = "開窗查詢"
        '
        'lblSiteName
        '
        Me.lblSiteName.Location = New System.Drawing.Point(136, 12)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(128, 16)
        Me.lblSiteName.TabIndex = 142
        '
        'cboSiteNo
        '
        Me.cboSiteNo.Location = New System.Drawing.Point(112, 8)
        Me.cboSiteNo.Name = "cboSiteNo"
        Me.cboSiteNo.Size = New System.Drawing.Size(20, 23)
        Me.cboSiteNo.TabIndex = 141
        Me.cboSiteNo.Tooltip = "開窗查詢"
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label26.Location = New System.Drawing.Point(8, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 23)
        Me.Label26.TabIndex = 36
        Me.Label26.Text = "拍賣網站"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label9.Location = New System.Drawing.Point(488, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "處理進度"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 23)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "備　　註"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'chkForBuyer
        '
        Me.chkForBuyer.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.chkForBuyer.Location = New System.Drawing.Point(496, 80)
        Me.chkForBuyer.Name = "chkForBuyer"
        Me.chkForBuyer.Size = New System.Drawing.Size(80, 24)
        Me.chkForBuyer.TabIndex = 13
        Me.chkForBuyer.Text = "買方負擔"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label6.Location = New System.Drawing.Point(264, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 23)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "運　　費"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.Location = New System.Drawing.Point(264, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 48)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "付款資料"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.Location = New System.Drawing.Point(264, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "付款方式"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblBillState
        '
        Me.lblBillState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBillState.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblBillState.Location = New System.Drawing.Point(552, 8)
        Me.lblBillState.Name = "lblBillState"
        Me.lblBillState.Size = New System.Drawing.Size(124, 23)
        Me.lblBillState.TabIndex = 154
        Me.lblBillState.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txBillDate
        '
        Me.txBillDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txBillDate.Location = New System.Drawing.Point(80, 32)
        Me.txBillDate.MaxLength = 10
        Me.txBillDate.Name = "txBillDate"
        Me.txBillDate.Size = New System.Drawing.Size(160, 23)
        Me.txBillDate.TabIndex = 1
        Me.txBillDate.Text = ""
        '
        'txBillNo
        '
        Me.txBillNo.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txBillNo.Location = New System.Drawing.Point(80, 56)
        Me.txBillNo.MaxLength = 12
        Me.txBillNo.Name = "txBillNo"
        Me.txBillNo.Size = New System.Drawing.Size(160, 23)
        Me.txBillNo.TabIndex = 2
        Me.txBillNo.Text = ""
        '
        'txCustomerID
        '
        Me.txCustomerID.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txCustomerID.Location = New System.Drawing.Point(80, 80)
        Me.txCustomerID.MaxLength = 16
        Me.txCustomerID.Name = "txCustomerID"
        Me.txCustomerID.Size = New System.Drawing.Size(96, 23)
        Me.txCustomerID.TabIndex = 3
        Me.txCustomerID.Text = ""
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "訂單編號"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "客戶帳號"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "訂單日期"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'dtBillDate
        '
        Me.dtBillDate.CustomFormat = "yyyy/MM/dd"
        Me.dtBillDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.dtBillDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtBillDate.Location = New System.Drawing.Point(80, 32)
        Me.dtBillDate.Name = "dtBillDate"
        Me.dtBillDate.Size = New System.Drawing.Size(176, 23)
        Me.dtBillDate.TabIndex = 144
        Me.dtBillDate.TabStop = False
        '
        'cboID
        '
        Me.cboID.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboID.Location = New System.Drawing.Point(80, 56)
        Me.cboID.Name = "cboID"
        Me.cboID.Size = New System.Drawing.Size(176, 23)
        Me.cboID.TabIndex = 148
        Me.cboID.TabStop = False
        '
        'cboCustomerID
        '
        Me.cboCustomerID.Location = New System.Drawing.Point(176, 80)
        Me.cboCustomerID.Name = "cboCustomerID"
        Me.cboCustomerID.Size = New System.Drawing.Size(20, 23)
        Me.cboCustomerID.TabIndex = 151
        Me.cboCustomerID.Tooltip = "開窗查詢"
        '
        'lblCustomerName
        '
        Me.lblCustomerName.Location = New System.Drawing.Point(200, 84)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(64, 16)
        Me.lblCustomerName.TabIndex = 152
        '
        'txPayData
        '
        Me.txPayData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txPayData.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txPayData.Location = New System.Drawing.Point(336, 32)
        Me.txPayData.MaxLength = 1000
        Me.txPayData.Multiline = True
        Me.txPayData.Name = "txPayData"
        Me.txPayData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txPayData.Size = New System.Drawing.Size(320, 48)
        Me.txPayData.TabIndex = 5
        Me.txPayData.Text = ""
        '
        'txBillState
        '
        Me.txBillState.Enabled = False
        Me.txBillState.Location = New System.Drawing.Point(336, 8)
        Me.txBillState.Name = "txBillState"
        Me.txBillState.Size = New System.Drawing.Size(48, 23)
        Me.txBillState.TabIndex = 161
        Me.txBillState.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txREmail)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.txRMobile)
        Me.TabPage3.Controls.Add(Me.txRTel)
        Me.TabPage3.Controls.Add(Me.txRAddress)
        Me.TabPage3.Controls.Add(Me.txRName)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(694, 134)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "收件人資訊"
        Me.TabPage3.Visible = False
        '
        'txREmail
        '
        Me.txREmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txREmail.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txREmail.Location = New System.Drawing.Point(120, 80)
        Me.txREmail.MaxLength = 50
        Me.txREmail.Name = "txREmail"
        Me.txREmail.Size = New System.Drawing.Size(566, 23)
        Me.txREmail.TabIndex = 15
        Me.txREmail.Text = ""
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 80)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(112, 23)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "收件人Email"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txRMobile
        '
        Me.txRMobile.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRMobile.Location = New System.Drawing.Point(120, 104)
        Me.txRMobile.MaxLength = 10
        Me.txRMobile.Name = "txRMobile"
        Me.txRMobile.Size = New System.Drawing.Size(132, 23)
        Me.txRMobile.TabIndex = 16
        Me.txRMobile.Text = ""
        '
        'txRTel
        '
        Me.txRTel.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRTel.Location = New System.Drawing.Point(120, 32)
        Me.txRTel.MaxLength = 20
        Me.txRTel.Name = "txRTel"
        Me.txRTel.Size = New System.Drawing.Size(132, 23)
        Me.txRTel.TabIndex = 13
        Me.txRTel.Text = ""
        '
        'txRAddress
        '
        Me.txRAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txRAddress.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRAddress.Location = New System.Drawing.Point(120, 56)
        Me.txRAddress.MaxLength = 50
        Me.txRAddress.Name = "txRAddress"
        Me.txRAddress.Size = New System.Drawing.Size(566, 23)
        Me.txRAddress.TabIndex = 14
        Me.txRAddress.Text = ""
        '
        'txRName
        '
        Me.txRName.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txRName.Location = New System.Drawing.Point(120, 8)
        Me.txRName.MaxLength = 20
        Me.txRName.Name = "txRName"
        Me.txRName.Size = New System.Drawing.Size(132, 23)
        Me.txRName.TabIndex = 12
        Me.txRName.Text = ""
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 104)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(112, 23)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "收件人行動電話"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 23)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "收件人電話"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(112, 23)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "收件人地址"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(112, 23)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "收件人姓名"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txFreightMode)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.butGiveUp)
        Me.TabPage2.Controls.Add(Me.lblBillStateName)
        Me.TabPage2.Controls.Add(Me.lblFinishDate)
        Me.TabPage2.Controls.Add(Me.lblSendDate)
        Me.TabPage2.Controls.Add(Me.lblReceiveDate)
        Me.TabPage2.Controls.Add(Me.lblContactDate)
        Me.TabPage2.Controls.Add(Me.butFinish)
        Me.TabPage2.Controls.Add(Me.butSend)
        Me.TabPage2.Controls.Add(Me.butReceive)
        Me.TabPage2.Controls.Add(Me.butContact)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.cboBillState)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(694, 134)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "處理進度"
        Me.TabPage2.Visible = False
        '
        'txFreightMode
        '
        Me.txFreightMode.Location = New System.Drawing.Point(408, 8)
        Me.txFreightMode.Multiline = True
        Me.txFreightMode.Name = "txFreightMode"
        Me.txFreightMode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txFreightMode.Size = New System.Drawing.Size(280, 120)
        Me.txFreightMode.TabIndex = 164
        Me.txFreightMode.Text = ""
        Me.ToolTip1.SetToolTip(Me.txFreightMode, "請輸入您的貨運資料，最多500個中文字")
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(344, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 23)
        Me.Label29.TabIndex = 163
        Me.Label29.Text = "貨運資料"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butGiveUp
        '
        Me.butGiveUp.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butGiveUp.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butGiveUp.BtnStyle = MyXPButton.emunType.XPStyle.NoBorder
        Me.butGiveUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butGiveUp.Enabled = False
        Me.butGiveUp.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.butGiveUp.Location = New System.Drawing.Point(264, 104)
        Me.butGiveUp.Name = "butGiveUp"
        Me.butGiveUp.Size = New System.Drawing.Size(72, 24)
        Me.butGiveUp.TabIndex = 161
        Me.butGiveUp.TabStop = False
        Me.butGiveUp.Text = "棄標"
        '
        'lblBillStateName
        '
        Me.lblBillStateName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBillStateName.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblBillStateName.Location = New System.Drawing.Point(80, 104)
        Me.lblBillStateName.Name = "lblBillStateName"
        Me.lblBillStateName.Size = New System.Drawing.Size(176, 23)
        Me.lblBillStateName.TabIndex = 159
        Me.lblBillStateName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFinishDate
        '
        Me.lblFinishDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFinishDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblFinishDate.Location = New System.Drawing.Point(80, 80)
        Me.lblFinishDate.Name = "lblFinishDate"
        Me.lblFinishDate.Size = New System.Drawing.Size(176, 23)
        Me.lblFinishDate.TabIndex = 158
        Me.lblFinishDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSendDate
        '
        Me.lblSendDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSendDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblSendDate.Location = New System.Drawing.Point(80, 56)
        Me.lblSendDate.Name = "lblSendDate"
        Me.lblSendDate.Size = New System.Drawing.Size(176, 23)
        Me.lblSendDate.TabIndex = 157
        Me.lblSendDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReceiveDate
        '
        Me.lblReceiveDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReceiveDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblReceiveDate.Location = New System.Drawing.Point(80, 32)
        Me.lblReceiveDate.Name = "lblReceiveDate"
        Me.lblReceiveDate.Size = New System.Drawing.Size(176, 23)
        Me.lblReceiveDate.TabIndex = 156
        Me.lblReceiveDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContactDate
        '
        Me.lblContactDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContactDate.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblContactDate.Location = New System.Drawing.Point(80, 8)
        Me.lblContactDate.Name = "lblContactDate"
        Me.lblContactDate.Size = New System.Drawing.Size(176, 23)
        Me.lblContactDate.TabIndex = 155
        Me.lblContactDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butFinish
        '
        Me.butFinish.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butFinish.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butFinish.BtnStyle = MyXPButton.emunType.XPStyle.Silver
        Me.butFinish.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butFinish.Enabled = False
        Me.butFinish.Location = New System.Drawing.Point(264, 80)
        Me.butFinish.Name = "butFinish"
        Me.butFinish.Size = New System.Drawing.Size(72, 24)
        Me.butFinish.TabIndex = 30
        Me.butFinish.TabStop = False
        Me.butFinish.Tag = ""
        Me.butFinish.Text = "完成交易"
        '
        'butSend
        '
        Me.butSend.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butSend.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butSend.BtnStyle = MyXPButton.emunType.XPStyle.Silver
        Me.butSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butSend.Enabled = False
        Me.butSend.Location = New System.Drawing.Point(264, 56)
        Me.butSend.Name = "butSend"
        Me.butSend.Size = New System.Drawing.Size(72, 24)
        Me.butSend.TabIndex = 29
        Me.butSend.TabStop = False
        Me.butSend.Tag = ""
        Me.butSend.Text = "已寄貨"
        '
        'butReceive
        '
        Me.butReceive.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butReceive.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butReceive.BtnStyle = MyXPButton.emunType.XPStyle.Silver
        Me.butReceive.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butReceive.Enabled = False
        Me.butReceive.Location = New System.Drawing.Point(264, 32)
        Me.butReceive.Name = "butReceive"
        Me.butReceive.Size = New System.Drawing.Size(72, 24)
        Me.butReceive.TabIndex = 28
        Me.butReceive.TabStop = False
        Me.butReceive.Tag = ""
        Me.butReceive.Text = "已收款"
        '
        'butContact
        '
        Me.butContact.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.butContact.BtnShape = MyXPButton.emunType.BtnShape.Rectangle
        Me.butContact.BtnStyle = MyXPButton.emunType.XPStyle.Silver
        Me.butContact.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butContact.Enabled = False
        Me.butContact.Location = New System.Drawing.Point(264, 8)
        Me.butContact.Name = "butContact"
        Me.butContact.Size = New System.Drawing.Size(72, 24)
        Me.butContact.TabIndex = 27
        Me.butContact.TabStop = False
        Me.butContact.Tag = ""
        Me.butContact.Text = "已聯絡"
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 80)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 23)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "完成時間"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 23)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "寄貨時間"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 23)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "收款時間"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 23)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "聯絡時間"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 104)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 23)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "處理進度"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboBillState
        '
        Me.cboBillState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBillState.Enabled = False
        Me.cboBillState.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboBillState.Items.AddRange(New Object() {"未處理", "已聯絡", "已收款-未寄貨", "未收款-已寄貨", "已收款-已寄貨", "已完成交易", "棄標"})
        Me.cboBillState.Location = New System.Drawing.Point(160, 32)
        Me.cboBillState.Name = "cboBillState"
        Me.cboBillState.Size = New System.Drawing.Size(48, 23)
        Me.cboBillState.TabIndex = 162
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.cboQBF240Description)
        Me.TabPage4.Controls.Add(Me.cboQBF240CustComment)
        Me.TabPage4.Controls.Add(Me.txCustComment)
        Me.TabPage4.Controls.Add(Me.cboCustAppraise)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.cboBillAppraise)
        Me.TabPage4.Controls.Add(Me.txDescription)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(694, 134)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "交易評價"
        Me.TabPage4.Visible = False
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Navy
        Me.Label28.Location = New System.Drawing.Point(104, 108)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(257, 23)
        Me.Label28.TabIndex = 152
        Me.Label28.Text = "敘述文字請勿超過100個中文字!!"
        '
        'cboQBF240Description
        '
        Me.cboQBF240Description.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQBF240Description.Location = New System.Drawing.Point(664, 32)
        Me.cboQBF240Description.Name = "cboQBF240Description"
        Me.cboQBF240Description.Size = New System.Drawing.Size(20, 23)
        Me.cboQBF240Description.TabIndex = 151
        Me.cboQBF240Description.Tooltip = "開窗查詢"
        '
        'cboQBF240CustComment
        '
        Me.cboQBF240CustComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQBF240CustComment.Location = New System.Drawing.Point(664, 80)
        Me.cboQBF240CustComment.Name = "cboQBF240CustComment"
        Me.cboQBF240CustComment.Size = New System.Drawing.Size(20, 23)
        Me.cboQBF240CustComment.TabIndex = 150
        Me.cboQBF240CustComment.Tooltip = "開窗查詢"
        '
        'txCustComment
        '
        Me.txCustComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txCustComment.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txCustComment.Location = New System.Drawing.Point(104, 80)
        Me.txCustComment.MaxLength = 100
        Me.txCustComment.Name = "txCustComment"
        Me.txCustComment.Size = New System.Drawing.Size(560, 23)
        Me.txCustComment.TabIndex = 20
        Me.txCustComment.Text = ""
        '
        'cboCustAppraise
        '
        Me.cboCustAppraise.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboCustAppraise.Items.AddRange(New Object() {"正面", "普通", "負面"})
        Me.cboCustAppraise.Location = New System.Drawing.Point(104, 56)
        Me.cboCustAppraise.Name = "cboCustAppraise"
        Me.cboCustAppraise.Size = New System.Drawing.Size(152, 23)
        Me.cboCustAppraise.TabIndex = 19
        Me.cboCustAppraise.TabStop = False
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 80)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 23)
        Me.Label24.TabIndex = 37
        Me.Label24.Text = "敘 　 　　 述"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label25.Location = New System.Drawing.Point(8, 56)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 23)
        Me.Label25.TabIndex = 36
        Me.Label25.Text = "客戶回覆評價"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 23)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "敘 　 　　 述"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboBillAppraise
        '
        Me.cboBillAppraise.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cboBillAppraise.Items.AddRange(New Object() {"正面", "普通", "負面"})
        Me.cboBillAppraise.Location = New System.Drawing.Point(104, 8)
        Me.cboBillAppraise.Name = "cboBillAppraise"
        Me.cboBillAppraise.Size = New System.Drawing.Size(152, 23)
        Me.cboBillAppraise.TabIndex = 17
        Me.cboBillAppraise.TabStop = False
        '
        'txDescription
        '
        Me.txDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txDescription.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txDescription.Location = New System.Drawing.Point(104, 32)
        Me.txDescription.MaxLength = 100
        Me.txDescription.Name = "txDescription"
        Me.txDescription.Size = New System.Drawing.Size(560, 23)
        Me.txDescription.TabIndex = 18
        Me.txDescription.Text = ""
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label22.Location = New System.Drawing.Point(8, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 23)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "給予客戶評價"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'rOpenItem
        '
        Me.rOpenItem.Location = New System.Drawing.Point(112, 204)
        Me.rOpenItem.Name = "rOpenItem"
        Me.rOpenItem.TabIndex = 102
        Me.rOpenItem.Text = "商品資料"
        '
        'rOpenPurchase
        '
        Me.rOpenPurchase.Checked = True
        Me.rOpenPurchase.Location = New System.Drawing.Point(216, 204)
        Me.rOpenPurchase.Name = "rOpenPurchase"
        Me.rOpenPurchase.TabIndex = 103
        Me.rOpenPurchase.TabStop = True
        Me.rOpenPurchase.Text = "進貨資料"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 208)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 104
        Me.Label27.Text = "明細開窗顯示："
        '
        'DataGrid1
        '
        Me.DataGrid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid1.CaptionText = "訂單明細資料"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(8, 224)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(701, 192)
        Me.DataGrid1.TabIndex = 105
        Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.DataGrid1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dItemNo, Me.dItemName, Me.dPrice, Me.dQTY, Me.dSaleAMT, Me.dStockCost, Me.dLotNo, Me.dNotes})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "QBF250"
        '
        'dItemNo
        '
        Me.dItemNo.Format = ""
        Me.dItemNo.FormatInfo = Nothing
        Me.dItemNo.HeaderText = "商品代號"
        Me.dItemNo.MappingName = "ItemNo"
        Me.dItemNo.Width = 90
        '
        'dItemName
        '
        Me.dItemName.Format = ""
        Me.dItemName.FormatInfo = Nothing
        Me.dItemName.HeaderText = "商品名稱"
        Me.dItemName.MappingName = "ItemName"
        Me.dItemName.NullText = ""
        Me.dItemName.ReadOnly = True
        Me.dItemName.Width = 140
        '
        'dPrice
        '
        Me.dPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dPrice.Format = "#,##0"
        Me.dPrice.FormatInfo = Nothing
        Me.dPrice.HeaderText = "單價"
        Me.dPrice.MappingName = "Price"
        Me.dPrice.NullText = ""
        Me.dPrice.Width = 65
        '
        'dQTY
        '
        Me.dQTY.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dQTY.Format = "#,##0"
        Me.dQTY.FormatInfo = Nothing
        Me.dQTY.HeaderText = "數量"
        Me.dQTY.MappingName = "QTY"
        Me.dQTY.NullText = ""
        Me.dQTY.Width = 55
        '
        'dSaleAMT
        '
        Me.dSaleAMT.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dSaleAMT.Format = "#,##0"
        Me.dSaleAMT.FormatInfo = Nothing
        Me.dSaleAMT.HeaderText = "銷售金額"
        Me.dSaleAMT.MappingName = "SaleAMT"
        Me.dSaleAMT.NullText = ""
        Me.dSaleAMT.Width = 80
        '
        'dStockCost
        '
        Me.dStockCost.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.dStockCost.Format = "#,##0"
        Me.dStockCost.FormatInfo = Nothing
        Me.dStockCost.HeaderText = "進貨成本單價"
        Me.dStockCost.MappingName = "StockCost"
        Me.dStockCost.NullText = ""
        Me.dStockCost.Width = 60
        '
        'dLotNo
        '
        Me.dLotNo.Format = ""
        Me.dLotNo.FormatInfo = Nothing
        Me.dLotNo.HeaderText = "進貨批號"
        Me.dLotNo.MappingName = "LotNo"
        Me.dLotNo.NullText = ""
        Me.dLotNo.ReadOnly = True
        Me.dLotNo.Width = 85
        '
        'dNotes
        '
        Me.dNotes.Format = ""
        Me.dNotes.FormatInfo = Nothing
        Me.dNotes.HeaderText = "備註"
        Me.dNotes.MappingName = "Notes"
        Me.dNotes.NullText = ""
        Me.dNotes.Width = 85
        '
        'frmQBF240
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(720, 485)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.rOpenPurchase)
        Me.Controls.Add(Me.rOpenItem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = True
        Me.Name = "frmQBF240"
        Me.Text = "訂單主檔"
        Me.Controls.SetChildIndex(Me.rOpenItem, 0)
        Me.Controls.SetChildIndex(Me.rOpenPurchase, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.Label27, 0)
        Me.Controls.SetChildIndex(Me.DataGrid1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
