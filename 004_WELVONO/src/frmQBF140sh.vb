Imports WINBase
Imports QBIDPub

''' <summary>
''' Asks frmQBF140's expense sharing for the sold lines to share over: bill date range, item
''' range and item name.
''' </summary>
Public Class frmQBF140sh
    Inherits QueryFormBase

    Friend WithEvents txBegDate As New TextBox
    Friend WithEvents txEndDate As New TextBox
    Friend WithEvents txBegID As New TextBox
    Friend WithEvents txEndID As New TextBox
    Friend WithEvents txItemName As New TextBox
    Friend WithEvents dtBegDate As New DateTimePicker
    Friend WithEvents dtEndDate As New DateTimePicker
    Friend WithEvents cboBegItemNo As New WINBase.ucDropButton
    Friend WithEvents cboEndItemNo As New WINBase.ucDropButton
    Friend WithEvents cboItemName As New WINBase.ucDropButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        ' The pickers pass their name without "cbo" to frmSelectData.
        txBegDate.Name = "txBegDate" : txEndDate.Name = "txEndDate" : dtBegDate.Name = "dtBegDate" : dtEndDate.Name = "dtEndDate"
        txBegID.Name = "txBegID" : txEndID.Name = "txEndID" : txItemName.Name = "txItemName"
        cboBegItemNo.Name = "cboBegItemNo" : cboEndItemNo.Name = "cboEndItemNo" : cboItemName.Name = "cboItemName"
        AddQueryRow(GroupBox1, 0, "訂單日期", txBegDate, dtBegDate, txEndDate, dtEndDate)
        AddQueryRow(GroupBox1, 1, "商品代號", txBegID, cboBegItemNo, txEndID, cboEndItemNo)
        AddQueryRow(GroupBox1, 2, "商品名稱", txItemName, cboItemName, Nothing, Nothing)
        Me.GroupBox1.Size = New System.Drawing.Size(344, 112)
        Me.bnOK.Location = New System.Drawing.Point(192, 128)
        Me.bnCancel.Location = New System.Drawing.Point(280, 128)
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(378, 167)
        Me.Name = "frmQBF140sh"
        Me.Text = "執行費用分攤"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Public ReadOnly Property BegDate() As String
        Get
            Return txBegDate.Text
        End Get
    End Property

    Public ReadOnly Property EndDate() As String
        Get
            Return txEndDate.Text
        End Get
    End Property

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

    Public ReadOnly Property ItemName() As String
        Get
            Return txItemName.Text
        End Get
    End Property

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim oUtility As New QBIDDAL.Utility
        IIf(sender Is dtBegDate, txBegDate, txEndDate).Text = oUtility.FormatDateString(sender.Text)
    End Sub

    Private Sub cbo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboEndItemNo.MouseDown, cboItemName.MouseDown
        Dim tx As TextBox = IIf(sender Is cboBegItemNo, txBegID, IIf(sender Is cboEndItemNo, txEndID, txItemName))
        ' The item name box takes the chosen item's name, the range boxes its code.
        ShowPicker(Me, GroupBox1, txBegID, sender, tx, tx Is txItemName)
    End Sub
End Class
