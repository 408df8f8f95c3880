''' <summary>
''' Query dialog of the listings (frmQBF340) and their winning bids (frmQBF350): listing number
''' range, site name and item range.
''' </summary>
Public Class frmQBF340Query
    Inherits QueryFormBase

    Friend WithEvents Label1 As Label
    Friend WithEvents txBegID As TextBox
    Friend WithEvents cboBegBidNo As ucDropButton
    Friend WithEvents Label2 As Label
    Friend WithEvents txEndID As TextBox
    Friend WithEvents cboEndBidNo As ucDropButton
    Friend WithEvents Label3 As Label
    Friend WithEvents txSiteName As TextBox
    Friend WithEvents cboSiteName As ucDropButton
    Friend WithEvents Label4 As Label
    Friend WithEvents txBegItemNo As TextBox
    Friend WithEvents cboBegItemNo As ucDropButton
    Friend WithEvents Label5 As Label
    Friend WithEvents txEndItemNo As TextBox
    Friend WithEvents cboEndItemNo As ucDropButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.txBegID = New TextBox
        Me.cboBegBidNo = New ucDropButton
        Me.Label2 = New Label
        Me.txEndID = New TextBox
        Me.cboEndBidNo = New ucDropButton
        Me.Label3 = New Label
        Me.txSiteName = New TextBox
        Me.cboSiteName = New ucDropButton
        Me.Label4 = New Label
        Me.txBegItemNo = New TextBox
        Me.cboBegItemNo = New ucDropButton
        Me.Label5 = New Label
        Me.txEndItemNo = New TextBox
        Me.cboEndItemNo = New ucDropButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        Me.Label1.Location = New Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(72, 23)
        Me.Label1.Text = "上架編號"
        Me.Label1.TextAlign = ContentAlignment.MiddleLeft
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.txBegID.Location = New Point(88, 24)
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New Size(72, 23)
        Me.txBegID.TabIndex = 0
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.cboBegBidNo.Location = New Point(160, 24)
        Me.cboBegBidNo.Name = "cboBegBidNo"
        Me.cboBegBidNo.Size = New Size(20, 23)
        Me.cboBegBidNo.TabStop = False
        Me.cboBegBidNo.Tooltip = "開窗查詢"
        Me.GroupBox1.Controls.Add(Me.cboBegBidNo)
        Me.Label2.Location = New Point(184, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(32, 23)
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = ContentAlignment.MiddleCenter
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.txEndID.Location = New Point(216, 24)
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New Size(80, 23)
        Me.txEndID.TabIndex = 1
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.cboEndBidNo.Location = New Point(296, 24)
        Me.cboEndBidNo.Name = "cboEndBidNo"
        Me.cboEndBidNo.Size = New Size(20, 23)
        Me.cboEndBidNo.TabStop = False
        Me.cboEndBidNo.Tooltip = "開窗查詢"
        Me.GroupBox1.Controls.Add(Me.cboEndBidNo)
        Me.Label3.Location = New Point(16, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Size(72, 23)
        Me.Label3.Text = "網站名稱"
        Me.Label3.TextAlign = ContentAlignment.MiddleLeft
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.txSiteName.Location = New Point(88, 50)
        Me.txSiteName.Name = "txSiteName"
        Me.txSiteName.Size = New Size(208, 23)
        Me.txSiteName.TabIndex = 2
        Me.GroupBox1.Controls.Add(Me.txSiteName)
        Me.cboSiteName.Location = New Point(296, 50)
        Me.cboSiteName.Name = "cboSiteName"
        Me.cboSiteName.Size = New Size(20, 23)
        Me.cboSiteName.TabStop = False
        Me.cboSiteName.Tooltip = "開窗查詢"
        Me.GroupBox1.Controls.Add(Me.cboSiteName)
        Me.Label4.Location = New Point(16, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New Size(72, 23)
        Me.Label4.Text = "商品代號"
        Me.Label4.TextAlign = ContentAlignment.MiddleLeft
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.txBegItemNo.Location = New Point(88, 76)
        Me.txBegItemNo.Name = "txBegItemNo"
        Me.txBegItemNo.Size = New Size(72, 23)
        Me.txBegItemNo.TabIndex = 4
        Me.GroupBox1.Controls.Add(Me.txBegItemNo)
        Me.cboBegItemNo.Location = New Point(160, 76)
        Me.cboBegItemNo.Name = "cboBegItemNo"
        Me.cboBegItemNo.Size = New Size(20, 23)
        Me.cboBegItemNo.TabStop = False
        Me.cboBegItemNo.Tooltip = "開窗查詢"
        Me.GroupBox1.Controls.Add(Me.cboBegItemNo)
        Me.Label5.Location = New Point(184, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New Size(32, 23)
        Me.Label5.Text = "～"
        Me.Label5.TextAlign = ContentAlignment.MiddleCenter
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.txEndItemNo.Location = New Point(216, 76)
        Me.txEndItemNo.Name = "txEndItemNo"
        Me.txEndItemNo.Size = New Size(80, 23)
        Me.txEndItemNo.TabIndex = 5
        Me.GroupBox1.Controls.Add(Me.txEndItemNo)
        Me.cboEndItemNo.Location = New Point(296, 76)
        Me.cboEndItemNo.Name = "cboEndItemNo"
        Me.cboEndItemNo.Size = New Size(20, 23)
        Me.cboEndItemNo.TabStop = False
        Me.cboEndItemNo.Tooltip = "開窗查詢"
        Me.GroupBox1.Controls.Add(Me.cboEndItemNo)
        Me.GroupBox1.Size = New Size(344, 112)
        Me.bnOK.Location = New Point(192, 128)
        Me.bnCancel.Location = New Point(280, 128)
        Me.AutoScaleBaseSize = New Size(6, 16)
        Me.ClientSize = New Size(378, 167)
        Me.Name = "frmQBF340Query"
        Me.Text = "上架資料"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Each property returns its box's text as typed, untrimmed and possibly empty; frmQBF340 reads
    ''' them after ShowDialog returns OK and before Dispose.
    ''' </summary>
    Public ReadOnly Property BegID() As String
        Get
            Return txBegID.Text
        End Get
    End Property

    Public ReadOnly Property EndID() As String
        Get
            Return txEndID.Text
        End Get
    End Property

    Public ReadOnly Property SiteName() As String
        Get
            Return txSiteName.Text
        End Get
    End Property

    Public ReadOnly Property BegItemNo() As String
        Get
            Return txBegItemNo.Text
        End Get
    End Property

    Public ReadOnly Property EndItemNo() As String
        Get
            Return txEndItemNo.Text
        End Get
    End Property

    ''' <summary>
    ''' Every picker gets txBegID as its third argument, whichever button was pressed; only the site
    ''' name picker passes True as the last argument.
    ''' </summary>
    Private Sub cbo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegBidNo.MouseDown, cboEndBidNo.MouseDown, cboSiteName.MouseDown, cboBegItemNo.MouseDown, cboEndItemNo.MouseDown
        Select Case sender.Name
            Case "cboBegBidNo"
                ShowPicker(Me, GroupBox1, txBegID, cboBegBidNo, txBegID, False)
            Case "cboEndBidNo"
                ShowPicker(Me, GroupBox1, txBegID, cboEndBidNo, txEndID, False)
            Case "cboSiteName"
                ShowPicker(Me, GroupBox1, txBegID, cboSiteName, txSiteName, True)
            Case "cboBegItemNo"
                ShowPicker(Me, GroupBox1, txBegID, cboBegItemNo, txBegItemNo, False)
            ' Case Else covers cboEndItemNo, the only handled button left, so a new button added
            ' to Handles without its own Case would fill txEndItemNo.
            Case Else
                ShowPicker(Me, GroupBox1, txBegID, cboEndItemNo, txEndItemNo, False)
        End Select
    End Sub
End Class
