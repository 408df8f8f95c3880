' Maintains back-order records as a master table (QBF560) bound to the text boxes in GroupBox1,
' with detail rows (QBF570) shown in DataGrid1 through the "BackOrder" relation. RunLoadData
' builds the DataSet, bindings and currency managers, so it has to run before the handlers that
' use dsQBF560, bmMaster or bmDetail. Entering a valid back date on a record with no BackNo
' generates a number and saves the master at once, which re-enables the grid for detail entry.
' Detail column edits assign SEQ, look up item names and recompute SumAMT, with QBF570HasChange
' guarding against re-entrant ColumnChanged events.
Imports QBIDDAL

Public Class frmQBF560
    Inherits WINBase.SingleFormBase
    Private objQBF560 As New QBIDDAL.QBF560
    Private objGetData As New QBIDDAL.GetData
    Private objUti As New QBIDDAL.Utility
    Private dsQBF560 As DataSet
    Private bmMaster As BindingManagerBase
    ''' <summary>
    ''' Declared WithEvents so dtQBF570_ColumnChanged fires. RunLoadData replaces this initial empty
    ''' table with the DataSet's QBF570 table.
    ''' </summary>
    Private WithEvents dtQBF570 As New DataTable
    ''' <summary>
    ''' Re-entrancy guard. Writing to e.Row inside ColumnChanged raises ColumnChanged again, and the
    ''' handler ignores those nested events while this is False.
    ''' </summary>
    Private QBF570HasChange As Boolean
    Private bmDetail As BindingManagerBase
    ''' <summary>
    ''' Starts as today's date. RunBeforeModify overwrites it with the edited record's date, so a
    ''' later add is prefilled with that date instead.
    ''' </summary>
    Private CurrDate As String = Format(Date.Today.Date, "yyyy/MM/dd")
#Region " Windows Form 設計工具產生的程式碼 "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

#End Region

    Private Sub frmQBF560_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTextBoxSelectionLength(GroupBox1)
        SetGridUIFormat(DataGrid1)
        QBF570HasChange = True

    End Sub

    Private Sub dtBackDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBackDate.ValueChanged
        ' Copies the picked date into the bound text box so the txBackDate validation below runs
        ' when focus leaves it.
        If sender.name = "dtBackDate" Then
            txBackDate.Text = Format(dtBackDate.Value, "yyyy/MM/dd")
            txBackDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shared by two text boxes and skipped in None, Inquiry and Delete modes. It reads the current
    ''' master row through bmMaster.Position.
    ''' </summary>
    Private Sub txBackDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txBackDate.Validating, txCustomerID.Validating
        Select Case CurrActionMode
            Case WINBase.FormActionMode.None, WINBase.FormActionMode.Inquiry, WINBase.FormActionMode.Delete
            Case Else
                Dim strGetValue, strValue, strValue2 As String, CurrCount As Integer
                CurrCount = bmMaster.Position
                strGetValue = ""
                strValue = ""
                Try
                    strGetValue = sender.text
                    Select Case sender.name
                        Case "txCustomerID"
                            If txCustomerID.Text <> "" Then
                                If Not TypeOf (dsQBF560.Tables("QBF560").Rows(CurrCount).Item("CustomerID")) Is System.DBNull Then
                                    strValue = UCase(dsQBF560.Tables("QBF560").Rows(CurrCount).Item("CustomerID"))
                                End If
                                ' The lookup runs only when the typed ID differs from the
                                ' upper-cased stored ID. For example, stored "c001" becomes
                                ' "C001", so typing "C001" skips the lookup.
                                If strGetValue <> strValue Then
                                    strValue2 = objGetData.GetDataValue(strGetValue, "CustomerName", "CustomerID")
                                    If strValue2 <> "" Then
                                        txCustomerID.Text = strGetValue
                                        lblCustomerName.Text = strValue2
                                    Else
                                        MessageBox.Show("無此客戶代號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        txCustomerID.Text = ""
                                        ' Cancelling validation keeps focus in the box until a
                                        ' known ID or an empty value is entered.
                                        e.Cancel = True
                                    End If
                                End If
                            Else
                                lblCustomerName.Text = ""
                            End If
                        Case "txBackDate"
                            ' Text that is not a date passes validation unchanged.
                            If IsDate(txBackDate.Text) Then
                                txBackDate.Text = objUti.FormatDateString(txBackDate.Text)
                                ' Only the first valid date on a record without a BackNo generates
                                ' the number, and the master row is saved immediately.
                                If txBackNo.Text = "" Then
                                    txBackNo.Text = objQBF560.AddBackNo(txBackDate.Text)
                                    SaveMasterData()
                                End If
                            End If
                    End Select
                Catch exp As Exception
                    ShowErrorMessage(exp.Message)
                    ' A failure in the lookup, numbering or save also keeps focus in the control.
                    e.Cancel = True
                End Try
        End Select

    End Sub

    Private Sub dtQBF570_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles dtQBF570.ColumnChanged
        Dim dr As DataRow, drTmp As DataRow, DetailCount As Integer, Seq As Integer
        Try
            If QBF570HasChange Then
                QBF570HasChange = False
                ' A new detail row gets the last child's SEQ plus one, because the counter jumps
                ' to each existing SEQ. For example, SEQs 1, 2, 5 give the counter 1, 2, 3→5, so
                ' the new row gets 6.
                If e.Row("SEQ") Is Nothing Or IsDBNull(e.Row("SEQ")) Then
                    drTmp = dsQBF560.Tables("QBF560").Rows.Item(bmMaster.Position)
                    For Each dr In drTmp.GetChildRows("BackOrder")
                        DetailCount = DetailCount + 1
                        Seq = dr("SEQ")
                        If DetailCount <> Seq Then DetailCount = Seq
                    Next
                    DetailCount = DetailCount + 1
                    e.Row("SEQ") = DetailCount
                End If
                Select Case e.Column.ColumnName
                    Case "AMT"
                        ' Passes the changed amount so a row not yet counted among the children is
                        ' still included in the total.
                        ComputeSaleAMT(e.Row("AMT"))
                    Case "ItemNo"
                        Dim aryProduct(3) As String
                        ' An empty ItemNo is sent as "". Element 0 of the result replaces the
                        ' typed number and element 1 fills the name.
                        aryProduct = objGetData.GetProductName(IIf(Not IsDBNull(e.Row("ItemNo")), e.Row("ItemNo"), ""))
                        e.Row("ItemNo") = aryProduct(0)
                        e.Row("ItemName") = aryProduct(1)
                End Select
            End If
        Catch exp As Exception
            Dim strErr As String = exp.Message
            MessageBox.Show(strErr)
        Finally
            ' Restored in Finally so a failed edit does not permanently disable detail handling.
            QBF570HasChange = True
        End Try
    End Sub
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        If DataGrid1.CurrentRowIndex >= 0 Then
            ' Commits the pending grid edit before the picker overwrites cells of the current row.
            bmDetail.EndCurrentEdit()
            Dim PointX As Integer = 3 + Me.Location.X + GroupBox1.Location.X + txCustomerID.Location.X
            Dim PointY As Integer = 23 + Me.Location.Y + GroupBox1.Location.Y + txCustomerID.Location.Y + txCustomerID.Height
            Dim frm As New QBIDPub.frmSelectData(PointX, PointY, "ItemNo")
            frm.SetParentForm = Me
            If Not IsDBNull(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0)) Then
                frm.OriDataID = DataGrid1(DataGrid1.CurrentCell.RowNumber, 0)
            End If
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If frm.DataID <> "" Then
                    ' Columns 0 and 1 of the grid are assumed to be the item number and item name.
                    DataGrid1(DataGrid1.CurrentCell.RowNumber, 0) = frm.DataID
                    DataGrid1(DataGrid1.CurrentCell.RowNumber, 1) = frm.DataName
                End If
            End If
            frm.Dispose()
        End If
    End Sub

    Protected Overrides Sub RunLoadData()

        Dim ctl As Control, txTmp As TextBox, tblTmp As DataTable
        dsQBF560 = objQBF560.CreateDataSet
        For Each ctl In GroupBox1.Controls
            If UCase(ctl.GetType().Name) = "TEXTBOX" Then
                txTmp = ctl
                txTmp.DataBindings.Clear()
                ' Each text box binds to the column named by its control name after the first two
                ' characters, so txCustomerID binds to QBF560.CustomerID.
                txTmp.DataBindings.Add(New System.Windows.Forms.Binding("Text", dsQBF560, "QBF560." & Mid(txTmp.Name, 3)))
            End If
        Next
        txSumAMT.DataBindings.Clear()
        txSumAMT.DataBindings.Add(New System.Windows.Forms.Binding("Text", dsQBF560, "QBF560.SumAMT"))

        ' The combo shares the DataSet and the QBF560 table, so picking a BackNo moves the same
        ' current row as the bound text boxes.
        cboID.DataSource = dsQBF560
        cboID.DisplayMember = "QBF560.BackNo"
        cboID.ValueMember = "QBF560.BackNo"

        dtBackDate.DataBindings.Clear()
        dtBackDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", dsQBF560, "QBF560.BackDate"))

        lblCustomerName.DataBindings.Clear()
        lblCustomerName.DataBindings.Add(New System.Windows.Forms.Binding("Text", dsQBF560, "QBF560.CustomerName"))


        DataGrid1.DataSource = dsQBF560
        DataGrid1.DataMember = "QBF560.BackOrder"
        bmDetail = Me.BindingContext(dsQBF560, "QBF560.BackOrder")

        ' Defaults for new master rows, with the date stored in yyyy/MM/dd text form.
        With dsQBF560.Tables("QBF560")
            .Columns("BackDate").DefaultValue = Format(Date.Today.Date, "yyyy/MM/dd")
            .Columns("SumAMT").DefaultValue = 0
            .Columns("Notes").DefaultValue = ""
        End With

        tblTmp = dsQBF560.Tables("QBF570")
        tblTmp.Columns("QTY").DefaultValue = 1
        tblTmp.Columns("AMT").DefaultValue = 0
        tblTmp.Columns("BillLotNo").DefaultValue = ""
        tblTmp.Columns("Notes").DefaultValue = ""
        tblTmp = Nothing
        ' bmMaster's position selects the master row used by validation, SEQ numbering and totals.
        bmMaster = Me.BindingContext(dsQBF560, "QBF560")
        ' Assigning the table through the WithEvents field attaches ColumnChanged to the real
        ' detail table.
        dtQBF570 = dsQBF560.Tables("QBF570")
        InitDataAccessObject(dsQBF560, "QBF560", "QBF570", objQBF560)
        txBackNo.Focus()

    End Sub
    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim ErrCode As String
        Dim objErrCatch As New ErrorCatch
        ' Converts the column ID into a field display name before the base class shows the
        ' not-null message.
        ErrCode = objErrCatch.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(ErrCode)
    End Sub
    Protected Overrides Sub RunControlEnabled()
        SetControlEnabled(GroupBox1)
        SetControlEnabled(DataGrid1)
        ' Navigation is disabled while adding so the current row cannot move away from the new
        ' record.
        cboID.Enabled = Not (CurrActionMode = WINBase.FormActionMode.Add)
    End Sub
    Protected Overrides Sub RunLookupData()
        Dim objQuery As New frmQBF560Query, DiaResult As System.Windows.Forms.DialogResult
        DiaResult = objQuery.ShowDialog()
        ' The query's range, customer and date filters are stored on objQBF560 and the data is
        ' reloaded. Cancelling leaves the loaded data unchanged.
        If DiaResult = System.Windows.Forms.DialogResult.OK Then
            With objQBF560
                .BegID = objQuery.BegID
                .EndID = objQuery.EndID
                .CustomerName = objQuery.CustomerName
                .BegDate = objQuery.BegDate
                .EndDate = objQuery.EndDate
            End With
            RunLoadData()
        End If
        objQuery.Dispose()
    End Sub
    Protected Overrides Sub RunPrintReport()
        Dim objDlg As New TelveNor.frmQBF560Dlg
        objDlg.ShowDialog()
        objDlg.Dispose()
    End Sub

    Protected Overrides Sub RunAfterAdd()
        txBackDate.Text = CurrDate
        txBackDate.Focus()
    End Sub

    Protected Overrides Sub RunBeforeModify()
        CurrDate = txBackDate.Text
        ' Refreshes the total before editing starts, with no pending amount.
        ComputeSaleAMT()
    End Sub
    ''' <summary>
    ''' Totals AMT over the current master's child rows into an Integer. When the grid cursor is
    ''' past the last child (the new-row line), CurrentAMT is added as well. For example, children
    ''' of 100 and 50 with the cursor on row index 2 and 30 typed give 180. The result goes to
    ''' txSumAMT, which is bound to SumAMT.
    ''' </summary>
    Private Sub ComputeSaleAMT(Optional ByVal CurrentAMT As Single = 0)
        Dim TmpAMT As Integer = 0, drTmp As DataRow, dr As DataRow
        drTmp = dsQBF560.Tables("QBF560").Rows(bmMaster.Position)
        TmpAMT = 0
        For Each dr In drTmp.GetChildRows("BackOrder")
            TmpAMT += dr("AMT")
        Next
        If DataGrid1.CurrentRowIndex + 1 > drTmp.GetChildRows("BackOrder").Length Then TmpAMT = TmpAMT + CurrentAMT
        txSumAMT.Text = TmpAMT.ToString()
    End Sub
    Private Sub SaveMasterData()
        ' Commits pending text-box edits to the row before UpdateMaster reads the DataSet.
        bmMaster.EndCurrentEdit()
        If objQBF560.UpdateMaster(dsQBF560) Then
            ' After a successful update, AcceptChanges marks every row unchanged. A failed update
            ' leaves the mode and grid state as they were.
            dsQBF560.AcceptChanges()
            ChangeActionMode()
            SetControlEnabled(DataGrid1)
        End If
    End Sub

    ''' <summary>
    ''' A mouse-down on the combo opens the picker.
    ''' </summary>
    Private Sub cboCustomerID_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboCustomerID.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim PointX As Integer, PointY As Integer, frm As QBIDPub.frmSelectData, strName As String
        Select Case CurrActionMode
            Case WINBase.FormActionMode.None, WINBase.FormActionMode.Inquiry, WINBase.FormActionMode.Delete
            Case Else
                PointX = 3 + Me.Location.X + GroupBox1.Location.X + txCustomerID.Location.X
                PointY = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
                ' Mid(name, 4) turns "cboCustomerID" into "CustomerID" as the lookup kind. The
                ' popup is placed under the sender, horizontally aligned with txCustomerID.
                frm = New QBIDPub.frmSelectData(PointX, PointY, Mid(sender.name, 4))
                frm.SetParentForm = Me
                strName = sender.name
                ' Only cboCustomerID is handled, and for any other sender the picker is created
                ' and disposed without being shown.
                Select Case strName
                    Case "cboCustomerID"
                        frm.OriDataID = txCustomerID.Text.Trim
                        If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            If frm.DataID <> "" Then
                                txCustomerID.Text = frm.DataID
                                lblCustomerName.Text = frm.DataName
                                txCustomerID.Focus()
                            End If
                        End If
                End Select
                frm.Dispose()
        End Select
    End Sub

End Class
