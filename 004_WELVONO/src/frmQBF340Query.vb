Imports WINBase
Imports QBIDPub

''' <summary>
''' Query dialog of the listings (frmQBF340) and their winning bids (frmQBF350): listing number
''' range, site name and item range.
''' </summary>
Public Class frmQBF340Query
    Inherits QueryFormBase

    Friend WithEvents txBegID As New TextBox
    Friend WithEvents txEndID As New TextBox
    Friend WithEvents txSiteName As New TextBox
    Friend WithEvents txBegItemNo As New TextBox
    Friend WithEvents txEndItemNo As New TextBox
    Friend WithEvents cboBegBidNo As New WINBase.ucDropButton
    Friend WithEvents cboEndBidNo As New WINBase.ucDropButton
    Friend WithEvents cboSiteName As New WINBase.ucDropButton
    Friend WithEvents cboBegItemNo As New WINBase.ucDropButton
    Friend WithEvents cboEndItemNo As New WINBase.ucDropButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ' The picker buttons are told apart by their names (cbo_MouseDown).
        txBegID.Name = "txBegID" : txEndID.Name = "txEndID" : txSiteName.Name = "txSiteName"
        txBegItemNo.Name = "txBegItemNo" : txEndItemNo.Name = "txEndItemNo"
        cboBegBidNo.Name = "cboBegBidNo" : cboEndBidNo.Name = "cboEndBidNo" : cboSiteName.Name = "cboSiteName"
        cboBegItemNo.Name = "cboBegItemNo" : cboEndItemNo.Name = "cboEndItemNo"
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        AddQueryRow(GroupBox1, 0, "上架編號", txBegID, cboBegBidNo, txEndID, cboEndBidNo)
        AddQueryRow(GroupBox1, 1, "網站名稱", txSiteName, cboSiteName, Nothing, Nothing)
        AddQueryRow(GroupBox1, 2, "商品代號", txBegItemNo, cboBegItemNo, txEndItemNo, cboEndItemNo)
        Me.GroupBox1.Size = New System.Drawing.Size(344, 112)
        Me.bnOK.Location = New System.Drawing.Point(192, 128)
        Me.bnCancel.Location = New System.Drawing.Point(280, 128)
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(378, 167)
        Me.Name = "frmQBF340Query"
        Me.Text = "上架資料"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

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

    Private Sub cbo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegBidNo.MouseDown, cboEndBidNo.MouseDown, cboSiteName.MouseDown, cboBegItemNo.MouseDown, cboEndItemNo.MouseDown
        Dim tx As TextBox
        Select Case sender.Name
            Case "cboBegBidNo" : tx = txBegID
            Case "cboEndBidNo" : tx = txEndID
            Case "cboSiteName" : tx = txSiteName
            Case "cboBegItemNo" : tx = txBegItemNo
            Case Else : tx = txEndItemNo
        End Select
        ' The site is searched by its name, the other boxes by their codes.
        ShowPicker(Me, GroupBox1, txBegID, sender, tx, tx Is txSiteName)
    End Sub
End Class
