' Gathers query criteria and exposes them as read-only properties for callers to read. A mouse
' press on the expense-name combo opens a selection dialog whose pick fills the expense-name text
' box. Both date pickers write their formatted value into the matching text box, and the amount
' box is set to 0 on load and on failed validation.
Imports System.ComponentModel
Imports WINBase
Imports QBIDPub
Partial Public Class frmQBF140Query

#Region " Windows Form 設計工具產生的程式碼 "

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub

#End Region

#Region "視窗物件"

    Friend ReadOnly Property BegDate() As String
        Get
            Return txBegDate.Text
        End Get
    End Property

    Friend ReadOnly Property EndDate() As String
        Get
            Return txEndDate.Text
        End Get
    End Property

    Friend ReadOnly Property ExpenseName() As String
        Get
            Return txExpenseName.Text
        End Get
    End Property

    Friend ReadOnly Property ExpenseType() As String
        Get
            ' Returns the selected index as text, for example "0" for the first item, or "" when
            ' nothing is selected (index -1).
            If cboExpenseType.SelectedIndex >= 0 Then
                Return cboExpenseType.SelectedIndex
            Else
                Return ""
            End If
        End Get
    End Property

    Friend ReadOnly Property ExpenseAMT() As Long
        Get
            ' Relies on Load and Validating keeping the text numeric. CLng rounds to even ("2.5"
            ' gives 2).
            Return CLng(txAMT.Text)
        End Get
    End Property

    Private Sub cboExpenseName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboExpenseName.MouseDown
        Call ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)

        '設定開窗的位置
        Dim iLeft As Integer
        Dim iTop As Integer, sName As String
        ' Adds form, group box and control positions so the dialog opens just below the clicked
        ' control.
        iLeft = 3 + Me.Location.X + Me.GroupBox1.Location.X + txExpenseName.Location.X
        iTop = 23 + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the three-letter prefix, so "cboExpenseName" passes
        ' "ExpenseName".
        Dim frmSelectData As New frmSelectData(iLeft, iTop, Mid(sender.name, 4))
        frmSelectData.SetParentForm = Me
        sName = sender.name
        ' The dialog is shown only for this control, but it is disposed either way.
        If sName = "cboExpenseName" Then
            frmSelectData.OriDataID = ""
            ' An empty DataID leaves the current expense-name text unchanged, even when OK is
            ' pressed.
            If frmSelectData.ShowDialog = DialogResult.OK AndAlso frmSelectData.DataID <> "" Then
                txExpenseName.Text = frmSelectData.DataID
                txExpenseName.Focus()
            End If
        End If
        frmSelectData.Dispose()
    End Sub

    Private Sub frmQBF140Query_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txAMT.Text = 0

    End Sub

    Private Sub txAMT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txAMT.Validating
        If Not IsNumeric(txAMT.Text) Then txAMT.Text = 0
    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEndDate.ValueChanged, dtBegDate.ValueChanged
        Dim sDate As String
        Dim oUtility As New QBIDDAL.Utility
        sDate = oUtility.FormatDateString(sender.text)
        ' A single handler serves both pickers, and the control's Name decides which text box it
        ' updates.
        Select Case CType(sender, DateTimePicker).Name
            Case "dtBegDate"
                txBegDate.Text = sDate
            Case "dtEndDate"
                txEndDate.Text = sDate
        End Select
    End Sub
#End Region
End Class
