''' <summary>
''' Collects report criteria (a date range, an expense name, an expense type and an amount) and
''' opens a ReportForm with this dialog as its argument. The date pickers write formatted dates into
''' text boxes. A mouse press on the expense-name combo opens a selection popup below it, which
''' fills the name box. The amount box is set to 0 at load and reset to 0 when validation finds
''' non-numeric text. Read-only Friend properties return the current box and combo values.
''' </summary>
Public Class frmQBF140Dlg
    Inherits WINBase.PrintFormBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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
            ' Returns the selected position as a string, not the item text, so the second item
            ' gives "1"; with no selection (-1) it returns an empty string.
            If cboExpenseType.SelectedIndex >= 0 Then
                Return cboExpenseType.SelectedIndex
            Else
                Return ""
            End If
        End Get
    End Property
    Friend ReadOnly Property ExpenseAMT() As Long
        Get
            ' Load and Validating keep this text numeric; CLng rounds, so "12.7" gives 13.
            Return CLng(txAMT.Text)
        End Get
    End Property

    Private Sub cboExpenseName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboExpenseName.MouseDown
        Call ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim FrmSelectData As QBIDPub.frmSelectData
        Dim X, Y As Integer

        ' The popup's screen point is the form origin plus fixed offsets of 3 and 23, then the
        ' group box and name box X and the clicked control's bottom edge, so the popup opens just
        ' below that control.
        X = Me.Location.X + 3
        Y = Me.Location.Y + 23

        X = X + GroupBox1.Location.X + txExpenseName.Location.X
        Y = Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the three-letter prefix, so "cboExpenseName" passes
        ' "ExpenseName".
        FrmSelectData = New QBIDPub.frmSelectData(X, Y, Mid(sender.name, 4))
        FrmSelectData.SetParentForm = Me
        Select Case sender.name
            Case "cboExpenseName"
                FrmSelectData.OriDataID = ""
                ' The name box changes only on OK with a non-empty choice; cancelling keeps the
                ' old text.
                If FrmSelectData.ShowDialog = Windows.Forms.DialogResult.OK AndAlso FrmSelectData.DataID <> "" Then
                    Me.txExpenseName.Text = FrmSelectData.DataID
                    Me.txExpenseName.Focus()
                End If
        End Select
        FrmSelectData.Dispose()
    End Sub

    Private Sub frmQBF140Dlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txAMT.Text = CStr(0)
    End Sub

    Private Sub txAMT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txAMT.Validating
        If Not IsNumeric(Me.txAMT.Text) Then Me.txAMT.Text = CStr(0)
    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim objUtility As New QBIDDAL.Utility
        Dim strDate As String
        strDate = objUtility.FormatDateString(sender.text)
        ' Both pickers share this handler, and the sender's name picks which text box receives the
        ' formatted date.
        Select Case CType(sender, DateTimePicker).Name
            Case "dtBegDate"
                Me.txBegDate.Text = strDate
            Case "dtEndDate"
                Me.txEndDate.Text = strDate
        End Select
    End Sub

    Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' Show returns at once, so this dialog stays open while the report form is shown.
        Dim myReportForm As New ReportForm(CType(Me, Form))
        myReportForm.Show()

    End Sub
End Class
