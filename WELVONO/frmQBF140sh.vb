''' <summary>
''' Asks frmQBF140's expense sharing for the sold lines to share over: bill date range, item
''' range and item name.
''' </summary>
Public Class frmQBF140sh
    Inherits QueryFormBase

    ''' <summary>
    ''' The date boxes each pair with a picker beside them, and each item box pairs with a drop
    ''' button; InitializeComponent adds all of them to the inherited GroupBox1.
    ''' </summary>
    Friend WithEvents Label1 As Label
    Friend WithEvents txBegDate As TextBox
    Friend WithEvents dtBegDate As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents txEndDate As TextBox
    Friend WithEvents dtEndDate As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents txBegID As TextBox
    Friend WithEvents cboBegItemNo As ucDropButton
    Friend WithEvents Label4 As Label
    Friend WithEvents txEndID As TextBox
    Friend WithEvents cboEndItemNo As ucDropButton
    Friend WithEvents Label5 As Label
    Friend WithEvents txItemName As TextBox
    Friend WithEvents cboItemName As ucDropButton

    ''' <summary>
    ''' InitializeComponent lays out the inherited GroupBox1, bnOK and bnCancel, so it must run
    ''' after the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.txBegDate = New TextBox
        Me.dtBegDate = New DateTimePicker
        Me.Label2 = New Label
        Me.txEndDate = New TextBox
        Me.dtEndDate = New DateTimePicker
        Me.Label3 = New Label
        Me.txBegID = New TextBox
        Me.cboBegItemNo = New ucDropButton
        Me.Label4 = New Label
        Me.txEndID = New TextBox
        Me.cboEndItemNo = New ucDropButton
        Me.Label5 = New Label
        Me.txItemName = New TextBox
        Me.cboItemName = New ucDropButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        Me.Label1.Location = New Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(72, 23)
        Me.Label1.Text = "訂單日期"
        Me.Label1.TextAlign = ContentAlignment.MiddleLeft
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.txBegDate.Location = New Point(88, 24)
        Me.txBegDate.Name = "txBegDate"
        Me.txBegDate.Size = New Size(72, 23)
        Me.txBegDate.TabIndex = 0
        Me.GroupBox1.Controls.Add(Me.txBegDate)
        Me.dtBegDate.Location = New Point(160, 24)
        Me.dtBegDate.Name = "dtBegDate"
        Me.dtBegDate.Size = New Size(20, 23)
        Me.dtBegDate.TabStop = False
        Me.GroupBox1.Controls.Add(Me.dtBegDate)
        Me.Label2.Location = New Point(184, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(32, 23)
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = ContentAlignment.MiddleCenter
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.txEndDate.Location = New Point(216, 24)
        Me.txEndDate.Name = "txEndDate"
        Me.txEndDate.Size = New Size(80, 23)
        Me.txEndDate.TabIndex = 1
        Me.GroupBox1.Controls.Add(Me.txEndDate)
        Me.dtEndDate.Location = New Point(296, 24)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New Size(20, 23)
        Me.dtEndDate.TabStop = False
        Me.GroupBox1.Controls.Add(Me.dtEndDate)
        Me.Label3.Location = New Point(16, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Size(72, 23)
        Me.Label3.Text = "商品代號"
        Me.Label3.TextAlign = ContentAlignment.MiddleLeft
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.txBegID.Location = New Point(88, 50)
        Me.txBegID.Name = "txBegID"
        Me.txBegID.Size = New Size(72, 23)
        Me.txBegID.TabIndex = 2
        Me.GroupBox1.Controls.Add(Me.txBegID)
        Me.cboBegItemNo.Location = New Point(160, 50)
        Me.cboBegItemNo.Name = "cboBegItemNo"
        Me.cboBegItemNo.Size = New Size(20, 23)
        Me.cboBegItemNo.TabStop = False
        Me.cboBegItemNo.Tooltip = "開窗查詢"
        Me.GroupBox1.Controls.Add(Me.cboBegItemNo)
        Me.Label4.Location = New Point(184, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New Size(32, 23)
        Me.Label4.Text = "～"
        Me.Label4.TextAlign = ContentAlignment.MiddleCenter
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.txEndID.Location = New Point(216, 50)
        Me.txEndID.Name = "txEndID"
        Me.txEndID.Size = New Size(80, 23)
        Me.txEndID.TabIndex = 3
        Me.GroupBox1.Controls.Add(Me.txEndID)
        Me.cboEndItemNo.Location = New Point(296, 50)
        Me.cboEndItemNo.Name = "cboEndItemNo"
        Me.cboEndItemNo.Size = New Size(20, 23)
        Me.cboEndItemNo.TabStop = False
        Me.cboEndItemNo.Tooltip = "開窗查詢"
        Me.GroupBox1.Controls.Add(Me.cboEndItemNo)
        Me.Label5.Location = New Point(16, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New Size(72, 23)
        Me.Label5.Text = "商品名稱"
        Me.Label5.TextAlign = ContentAlignment.MiddleLeft
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.txItemName.Location = New Point(88, 76)
        Me.txItemName.Name = "txItemName"
        Me.txItemName.Size = New Size(208, 23)
        Me.txItemName.TabIndex = 4
        Me.GroupBox1.Controls.Add(Me.txItemName)
        Me.cboItemName.Location = New Point(296, 76)
        Me.cboItemName.Name = "cboItemName"
        Me.cboItemName.Size = New Size(20, 23)
        Me.cboItemName.TabStop = False
        Me.cboItemName.Tooltip = "開窗查詢"
        Me.GroupBox1.Controls.Add(Me.cboItemName)
        Me.GroupBox1.Size = New Size(344, 112)
        Me.bnOK.Location = New Point(192, 128)
        Me.bnCancel.Location = New Point(280, 128)
        Me.AutoScaleBaseSize = New Size(6, 16)
        Me.ClientSize = New Size(378, 167)
        Me.Name = "frmQBF140sh"
        Me.Text = "執行費用分攤"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The range properties return the boxes' text untrimmed and unchecked; a hand-typed date is
    ''' passed on as typed.
    ''' </summary>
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

    ''' <summary>
    ''' Both pickers share this handler. It tells them apart by reference, not by name, so renaming
    ''' a picker does not break it.
    ''' </summary>
    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim oUtility As New QBIDDAL.Utility
        If sender Is dtBegDate Then
            ' Only a picker change reformats the date text, through FormatDateString.
            txBegDate.Text = oUtility.FormatDateString(dtBegDate.Text)
        Else
            txEndDate.Text = oUtility.FormatDateString(dtEndDate.Text)
        End If
    End Sub

    ' The pickers pass their name without "cbo" to frmSelectData.
    Private Sub cbo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboEndItemNo.MouseDown, cboItemName.MouseDown
        ' The buttons are matched by reference, so any sender other than the two ID buttons takes
        ' the item-name branch.
        If sender Is cboBegItemNo Then
            ShowPicker(Me, GroupBox1, txBegID, cboBegItemNo, txBegID, False)
        ElseIf sender Is cboEndItemNo Then
            ShowPicker(Me, GroupBox1, txBegID, cboEndItemNo, txEndID, False)
        Else
            ' The item name box takes the chosen item's name.
            ShowPicker(Me, GroupBox1, txBegID, cboItemName, txItemName, True)
        End If
    End Sub
End Class
