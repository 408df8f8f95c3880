' Keeps expense records in a single-record entry form. Each load builds a new dataset from
' objQBF140 and binds every text box in GroupBox1 to a QBF140 column. It then passes the table to
' InitDataAccessObject. The query dialog stores its filters on objQBF140 before reloading. The
' pick-list combos copy a selected value into a text box. The share button calls ShareExpense on
' the current record, reloads the data and returns to the same row.
Imports QBIDDAL
Imports QBIDPub
Public Class frmQBF140
    Inherits WINBase.SingleFormBase

    Private WithEvents bmMaster As System.Windows.Forms.BindingManagerBase
    ''' <summary>
    ''' The same instance serves every load, so filters set by RunLookupData are already on it when
    ''' RunLoadData calls CreateDataSet.
    ''' </summary>
    Private objQBF140 As New QBIDDAL.QBF140
    Private dsQBF140 As DataSet
    Private objGetData As New QBIDDAL.GetData

    Private Sub frmQBF140_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTextBoxSelectionLength(Me.GroupBox1)
    End Sub

    Private Sub txIsShare_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txIsShare.TextChanged
        ' Only the text "true", in any case, counts as shared. It also disables butShift so the
        ' same expense is not shared twice. New rows default to 0, which counts as not shared.
        lblIsShare.Text = IIf(txIsShare.Text.ToLower = "true", "已執行費用分攤", "未執行費用分攤")
        butShift.Enabled = Not (txIsShare.Text.ToLower = "true")
    End Sub

    Protected Overrides Sub RunLoadData()
        Dim objCol As QBOSSIDAL.IDAL
        Dim txObj As TextBox
        Dim obj As Object
        Dim dtTmp As DataTable

        dsQBF140 = CType(objQBF140.CreateDataSet, QBIDDAL.dsQBF140)
        ' The column comes from the control name without its first two characters, so txAMT binds
        ' to QBF140.AMT. Bindings are cleared first because this method runs again after a lookup
        ' and after a share.
        For Each obj In Me.GroupBox1.Controls
            If UCase(obj.GetType.Name) = "TEXTBOX" Then
                txObj = CType(obj, TextBox)
                txObj.DataBindings.Clear()
                txObj.DataBindings.Add(New Binding("Text", dsQBF140, "QBF140." & Mid(txObj.Name, 3)))
            End If
        Next
        Me.cboExpenseType.DataBindings.Clear()
        ' ExpenseType is stored as the combo's item index, so the default "0" selects the first
        ' item.
        Me.cboExpenseType.DataBindings.Add(New Binding("SelectedIndex", dsQBF140, "QBF140.ExpenseType"))

        Me.dtExpenseDate.DataBindings.Clear()
        Me.dtExpenseDate.DataBindings.Add(New Binding("Text", dsQBF140, "QBF140.ExpenseDate"))

        dtTmp = dsQBF140.Tables("QBF140")
        ' These defaults apply only to rows added later. ExpenseDate takes the date at load time,
        ' so it changes only when RunLoadData runs again.
        dtTmp.Columns.Item("ExpenseType").DefaultValue = "0"
        dtTmp.Columns.Item("ExpenseDate").DefaultValue = Format(Today.Date, "yyyy/MM/dd")
        dtTmp.Columns.Item("AMT").DefaultValue = 0
        dtTmp.Columns.Item("IsShare").DefaultValue = 0
        dtTmp.Columns.Item("Notes").DefaultValue = ""
        dtTmp = Nothing

        ' butShift_Click reads this position to return to the same record after a reload.
        Me.bmMaster = Me.BindingContext(dsQBF140, "QBF140")

        objCol = objQBF140
        InitDataAccessObject(dsQBF140, "QBF140", objCol)
        Me.txExpenseName.Focus()
    End Sub

    Protected Overrides Sub RunAfterAdd()
        Me.txExpenseName.Focus()
    End Sub

    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim objErr As New QBIDDAL.ErrorCatch
        Dim strID As String

        ' Converts the column ID to its display name before the base class shows the message.
        strID = objErr.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(strID)
    End Sub

    Protected Overrides Sub RunControlEnabled()
        SetControlEnabled(Me.GroupBox1)
    End Sub

    Protected Overrides Sub RunLookupData()
        Dim frmDlg As New frmQBF140Query
        Dim iResult As System.Windows.Forms.DialogResult
        iResult = frmDlg.ShowDialog
        ' 1 equals DialogResult.OK. On cancel the earlier filters stay, but the data is still
        ' reloaded below.
        If iResult = 1 Then
            With Me.objQBF140
                .BegDate = frmDlg.BegDate
                .EndDate = frmDlg.EndDate
                .ExpenseName = frmDlg.ExpenseName
                .ExpenseType = frmDlg.ExpenseType
                .ExpenseAMT = frmDlg.ExpenseAMT
            End With
        End If
        frmDlg.Dispose()
        RunLoadData()
    End Sub

    Protected Overrides Sub RunPrintReport()
        Dim frmDlg As New TelveNor.frmQBF140Dlg

        frmDlg.ShowDialog()
        frmDlg.Dispose()
    End Sub


    Private Sub cboExpenseName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboExpenseName.MouseDown, cboQBF140Notes.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim frmDlg As QBIDPub.frmSelectData
        Dim iLeft, iTop As Integer
        Dim strSenderName As String

        ' The popup is placed under the clicked combo and lined up with txExpenseName for both
        ' combos. Mid(...,4) drops "cbo", so the list name passed is ExpenseName or QBF140Notes.
        iLeft = 3 + Me.Location.X + Me.GroupBox1.Location.X + Me.txExpenseName.Location.X
        iTop = 23 + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        frmDlg = New QBIDPub.frmSelectData(iLeft, iTop, Mid(sender.name, 4))
        frmDlg.SetParentForm = Me
        strSenderName = sender.name
        Select Case strSenderName
            Case "cboExpenseName"
                frmDlg.OriDataID = ""
                If frmDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' An empty selection leaves the text box unchanged.
                    If frmDlg.DataID <> "" Then
                        Me.txExpenseName.Text = frmDlg.DataID
                        Me.txExpenseName.Focus()
                    End If

                End If
            Case "cboQBF140Notes"
                frmDlg.OriDataID = ""
                If frmDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frmDlg.DataID <> "" Then
                        Me.txNotes.Text = frmDlg.DataID
                        Me.txNotes.Focus()
                    End If
                End If
        End Select
        frmDlg.Dispose()
    End Sub

    Private Sub dtExpenseDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtExpenseDate.ValueChanged
        Select Case sender.name
            Case "dtExpenseDate"
                ' Writes the picked date into the bound text box in the same yyyy/MM/dd form the
                ' column default uses.
                Me.txExpenseDate.Text = Format(Me.dtExpenseDate.Value, "yyyy/MM/dd")
                Me.txExpenseDate.Focus()
        End Select
    End Sub

    Private Sub butShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butShift.Click
        Dim frmDlg As frmQBF140sh
        Dim iResult As System.Windows.Forms.DialogResult
        Dim iRow As Integer

        ' Sharing runs only for a nonzero numeric amount. IsNumeric stops CDbl from throwing on
        ' empty or bad text.
        If IsNumeric(txAMT.Text) AndAlso CDbl(Me.txAMT.Text) <> 0 Then
            frmDlg = New frmQBF140sh
            iResult = frmDlg.ShowDialog
            If iResult = 1 Then
                With Me.objQBF140
                    .BegBillDate = frmDlg.BegDate
                    .EndBillDate = frmDlg.EndDate
                    .BegItemNo = frmDlg.BegID
                    .EndItemNo = frmDlg.EndID
                    .ItemName = frmDlg.ItemName
                    .CurrExNo = txExNo.Text
                    .ShareType = cboExpenseType.SelectedIndex

                    ' CInt rounds the amount to an integer, so "12.5" becomes 12 and "13.5"
                    ' becomes 14.
                    If .ShareExpense(CInt(txAMT.Text)) Then
                        MessageBox.Show("分攤完成!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The position is saved because RunLoadData builds a new dataset and
                        ' binding manager. The index is then set on the new manager.
                        iRow = Me.bmMaster.Position
                        RunLoadData()
                        Me.bmMaster.Position = iRow
                    Else
                        MessageBox.Show("分攤失敗!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                End With
            End If
            frmDlg.Dispose()
        End If
    End Sub
End Class
