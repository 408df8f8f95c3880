' Runs an order-bill screen: a master QBF240 row with child QBF250 lines, linked by the
' "BillOrder" relation and bound to text boxes, combos and DataGrid1. RunLoadData rebuilds the
' dataset from objQBF240, rebinds every control and then sets bmMaster, bmDetail and dtQBF250,
' which the validating, column-change and double-click handlers read from. Validating looks up the
' site and the customer, and gives a new bill its number from its date. Detail edits assign SEQ
' and keep QTY, Price and SaleAMT consistent, guarded by QBF250HasChange so the handler's own
' writes do not re-enter it. The stored OpenString parameter picks whether the grid picker selects
' items or purchase lots.
Imports System.Data.SqlClient
Imports System.Threading
Imports WINBase
Imports WINBase.ClassFun
Imports QBIDPub
Imports System.Drawing.Printing
Imports QBIDDAL

Partial Public Class frmQBF240
    Inherits WINBase.SingleFormBase

    ''' <summary>
    ''' Currency manager for the QBF240 rows, assigned at the end of RunLoadData; its Position is
    ''' used directly as an index into Tables("QBF240").Rows by the handlers below.
    ''' </summary>
    Private WithEvents bmMaster As BindingManagerBase

    Private Sub frmQBF240_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTextBoxSelectionLength(Me.TabControl1)
        SetGridUIFormat(Me.DataGrid1)
        MyBase.RunKeydown = False
        ' dtQBF250_ColumnChanged does its work only while this flag is True, so it must be armed
        ' before any detail edit.
        QBF250HasChange = True
        If CurrOpenString = "" Then
            Dim objQBFPar As New QBIDDAL.QBFPar
            ' Only runs when no mode is remembered yet; if the stored parameter changes the
            ' radio's state, rOpenPurchase_CheckedChanged fires and writes CurrOpenString and the
            ' parameter back.
            rOpenPurchase.Checked = (objQBFPar.GetParValue("OpenString") = "OpenPurchase")
        End If
        ' BackgroundProcess runs on this separate thread; frmQBF240_Closing aborts it if it is
        ' still alive when the form closes.
        newThread = New Thread(AddressOf BackgroundProcess)
        newThread.Start()

    End Sub

    Private Sub butBack_Click(sender As System.Object, e As System.EventArgs) Handles butBack.Click
        ' On success the dataset is reloaded and the old Position is restored by index, so it
        ' lands on the same bill only if the reload returns rows in the same order. The result is
        ' shown in an information box, and a failure in a warning box.
        If objQBF240.ShiftBack(txBillNo.Text) Then
            Dim bkPos As Integer
            bkPos = bmMaster.Position
            RunLoadData()
            bmMaster.Position = bkPos
            MessageBox.Show("轉檔完成!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("轉檔失敗!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub frmQBF240_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not newThread Is Nothing AndAlso newThread.IsAlive Then
            newThread.Abort()
        End If
    End Sub

    ''' <summary>
    ''' When the add button is disabled and more than 10 master rows are loaded, it calls
    ''' InitButtonHide(6). It then ends by aborting its own thread.
    ''' </summary>
    Private Sub BackgroundProcess()
        If MyBase.AddButtonEnabled = False Then
            If Me.dsQBF240.Tables(0).Rows.Count > 10 Then
                Me.InitButtonHide(6)
            End If
        End If
        newThread.Abort()
    End Sub

    Private Sub dtBillDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBillDate.ValueChanged
        If sender.name = "dtBillDate" Then
            ' Mirrors the picked date into the text box as yyyy/MM/dd. Focusing the text box means
            ' its Validating handler runs when focus later leaves it.
            txBillDate.Text = Format(dtBillDate.Value, "yyyy/MM/dd")
            txBillDate.Focus()
        End If
    End Sub

    Private Sub txBillDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txBillDate.Validating, txCustomerID.Validating, txSiteNo.Validating
        ' One handler serves three boxes and dispatches on the sender's name. Find and read-only
        ' modes skip all lookups, and any failure sets e.Cancel so focus stays in the box.
        Select Case CurrActionMode
            Case FormActionMode.eFindMode, FormActionMode.eReadOnly, FormActionMode.eReadRecExist
                Exit Sub
            Case Else
                Dim CurrPos As Integer = bmMaster.Position
                Dim TextValue As String = ""
                Dim strSiteName As String
                Dim CompareValue As String = ""
                Try
                    TextValue = sender.text
                    Select Case sender.name
                        Case "txSiteNo"
                            If txSiteNo.Text <> "" Then
                                ' In eAfterAdd the comparison with the stored value is skipped, so
                                ' a new bill's site is always looked up; otherwise an unchanged
                                ' site number (compared case-insensitively) exits without a
                                ' lookup.
                                If CurrActionMode <> FormActionMode.eAfterAdd Then
                                    If Not TypeOf (Me.dsQBF240.Tables("QBF240").Rows(CurrPos).Item("SiteNo")) Is System.DBNull Then
                                        CompareValue = UCase(Me.dsQBF240.Tables("QBF240").Rows(CurrPos).Item("SiteNo"))
                                    End If
                                    If TextValue.ToUpper = CompareValue.ToUpper Then
                                        Exit Sub
                                    End If
                                End If

                                ' An empty SiteName from GetDataValue means the site number was
                                ' not found.
                                strSiteName = objGetData.GetDataValue(TextValue, "SiteName", "SiteNo")
                                If strSiteName <> "" Then
                                    txSiteNo.Text = TextValue
                                    lblSiteName.Text = strSiteName
                                Else
                                    MessageBox.Show("無此網站代號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    txSiteNo.Text = ""
                                    e.Cancel = True
                                End If
                            Else
                                lblSiteName.Text = ""
                            End If
                        Case "txCustomerID"
                            If txCustomerID.Text <> "" Then
                                ' Unlike the site, the customer comparison also applies in
                                ' eAfterAdd: retyping the stored ID exits before any lookup.
                                If TypeOf (Me.dsQBF240.Tables("QBF240").Rows(CurrPos).Item("CustomerID")) Is System.DBNull Then
                                Else
                                    CompareValue = CType(Me.dsQBF240.Tables("QBF240").Rows(CurrPos).Item("CustomerID"), String)
                                End If
                                If TextValue.ToUpper = CompareValue.ToUpper Then
                                    Exit Sub
                                End If
                                Dim OpenData As SqlDataReader
                                OpenData = objGetData.GetCustomerData(TextValue)
                                ' Read returning True means the customer exists. The recipient
                                ' fields are written straight into the data row, so their bound
                                ' text boxes refresh, and only after the user answers Yes.
                                If OpenData.Read Then
                                    If MessageBox.Show("是否要將客戶資料填入收件人資訊中?", "訊息", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                        With Me.dsQBF240.Tables("QBF240")
                                            .Rows(CurrPos).Item("rName") = CType(OpenData.Item("CustomerName"), String)
                                            .Rows(CurrPos).Item("rAddress") = OpenData.Item("Address1").ToString()
                                            .Rows(CurrPos).Item("rTel") = OpenData.Item("TEL1").ToString()
                                            .Rows(CurrPos).Item("rMobile") = OpenData.Item("Mobile").ToString()
                                            .Rows(CurrPos).Item("rEmail") = OpenData.Item("Email").ToString()
                                        End With
                                    End If
                                    txCustomerID.Text = TextValue
                                    If Not IsDBNull(OpenData.Item("CustomerName")) Then
                                        lblCustomerName.Text = CType(OpenData.Item("CustomerName"), String)
                                    End If
                                Else
                                    MessageBox.Show("無此客戶帳號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    txCustomerID.Text = ""
                                    lblCustomerName.Text = ""
                                    e.Cancel = True
                                End If
                                OpenData.Close()
                            Else
                                lblCustomerName.Text = ""
                            End If
                        Case "txBillDate"
                            ' A text that is not a date passes validation unchanged and without
                            ' cancelling.
                            If IsDate(txBillDate.Text) Then
                                txBillDate.Text = objUti.FormatDateString(txBillDate.Text)
                                ' The first valid date on a bill with no number gets a number from
                                ' AddBillNo for that date. The master row is then saved, so the
                                ' number is set before the save.
                                If Me.txBillNo.Text = "" Then
                                    Me.txBillNo.Text = objQBF240.AddBillNo(Me.txBillDate.Text)
                                    Me.SaveMasterData()
                                End If
                            End If
                    End Select
                Catch ex As Exception
                    ' Any exception from the lookups is reported and cancels validation.
                    ShowErrorMessage(ex.Message)
                    e.Cancel = True
                End Try
        End Select

    End Sub

    Private Sub rOpenPurchase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rOpenPurchase.CheckedChanged
        ' Reads rOpenItem rather than its own state, so it relies on the two radios being one
        ' group. It fires on both check and uncheck, persisting "ItemNo" or "OpenPurchase" under
        ' OpenString, which Load reads back when no mode is remembered yet.
        CurrOpenString = IIf(Me.rOpenItem.Checked = True, "ItemNo", "OpenPurchase")
        With New QBIDDAL.QBFPar
        .UpdatePar("OpenString", CurrOpenString)
        End With
    End Sub

    ''' <summary>
    ''' Writes to e.Row inside this handler raise ColumnChanged again. The flag is cleared first and
    ''' restored in Finally, so those nested events pass through without doing anything.
    ''' </summary>
    Private Sub dtQBF250_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles dtQBF250.ColumnChanged
        Dim intSEQ As Integer
        Try
            Dim DetailRow As DataRow, ParentRow As DataRow
            Dim nextSEQ As Integer
            If QBF250HasChange Then
                QBF250HasChange = False
                ' A row without SEQ gets one past the SEQ of the last child of the current master.
                ' The counter jumps to each child's SEQ, so children 1, 2, 5 give a new SEQ of 6.
                If e.Row("SEQ") Is Nothing Or IsDBNull(e.Row("SEQ")) Then
                    ParentRow = Me.dsQBF240.Tables("QBF240").Rows(Me.bmMaster.Position)
                    For Each DetailRow In ParentRow.GetChildRows("BillOrder")
                        intSEQ = intSEQ + 1
                        nextSEQ = CType(DetailRow("SEQ"), Integer)
                        If intSEQ <> nextSEQ Then
                            intSEQ = nextSEQ
                        End If
                    Next
                    intSEQ = intSEQ + 1
                    e.Row("SEQ") = intSEQ
                End If

                Select Case e.Column.ColumnName
                    Case "QTY", "Price"
                        ' Editing QTY or Price recomputes SaleAMT as their product rounded to 0
                        ' decimals by objUti.RoundValue, e.g. QTY 2 × Price 150 gives 300. The
                        ' row's SaleAMT is then passed to ComputeSaleAMT.
                        If IsNumeric(e.Row("QTY")) And IsNumeric(e.Row("Price")) Then
                            e.Row("SaleAMT") = objUti.RoundValue(CType(e.Row("QTY"), Single) * CType(e.Row("Price"), Single), 0)
                        End If
                        ComputeSaleAMT(CType(e.Row("SaleAMT"), Single))
                    Case "SaleAMT"
                        If IsNumeric(e.Row("SaleAMT")) And IsNumeric(e.Row("QTY")) Then
                            ' Editing SaleAMT back-computes Price only when QTY exceeds 0.0001,
                            ' which avoids dividing by zero; SaleAMT 300 with QTY 4 gives Price
                            ' 75.
                            If CType(e.Row("QTY"), Single) > 0.0001 Then
                                e.Row("Price") = objUti.RoundValue(e.Row("SaleAMT") / e.Row("QTY"), 0)
                            End If
                        End If
                        ComputeSaleAMT(CType(e.Row("SaleAMT"), Single))
                    Case "ItemNo"
                        Dim aryItemNo(3) As String
                        ' GetProductName's array is read as 0 the item number written back, 1 the
                        ' name and 3 a price. The price is used only when the row's Price is still
                        ' 0, and as 0 if it is not numeric.
                        aryItemNo = objGetData.GetProductName(IIf(IsDBNull(e.Row("ItemNo")) = False, e.Row("ItemNo"), ""))
                        e.Row("ItemNo") = aryItemNo(0)
                        e.Row("ItemName") = aryItemNo(1)
                        If e.Row("Price") = 0 Then e.Row("Price") = CDec(IIf(IsNumeric(aryItemNo(3)), aryItemNo(3), 0))
                        ' When the line has no LotNo and the change did not come from the picker,
                        ' the picker dialog is opened by calling the double-click handler
                        ' directly.
                        If e.Row("LotNo") = "" And Not blnItemPicked Then DataGrid1_DoubleClick(Nothing, Nothing)
                End Select
            End If
        Catch ex As Exception
            Dim strMsg As String = ex.Message
            MessageBox.Show(strMsg)
        Finally
            ' Re-arms the handler even when an exception was shown.
            QBF250HasChange = True
        End Try
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ' Nothing happens without a current grid row. EndCurrentEdit commits the pending detail
        ' edit first, so its column changes are processed before the dialog opens.
        If DataGrid1.CurrentRowIndex < 0 Then
        Else
            bmDetail.EndCurrentEdit()

            Dim OpenID As String
            OpenID = IIf(rOpenItem.Checked, "ItemNo", "OpenPurchase")

            Dim ShareData As frmSelectData
            Dim intWidth As Integer
            ' The dialog is placed on screen just below txSumFreight by summing the form, tab
            ' control and text box offsets, plus fixed 7 and 23 pixel adjustments and the box's
            ' height.
            intWidth = 7 + Me.Location.X + Me.TabControl1.Location.X + Me.txSumFreight.Location.X

            Dim intHeight As Integer
            intHeight = 23 + Me.Location.Y + Me.TabControl1.Location.Y + Me.txSumFreight.Location.Y + Me.txSumFreight.Height

            ShareData = New frmSelectData(intWidth, intHeight, OpenID)
            ShareData.SetParentForm = Me

            ' Both modes start the picker from grid column 0, the item code. Item mode writes back
            ' the ID and name.
            If OpenID = "OpenPurchase" Then
                If Not IsDBNull(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0)) Then
                    ShareData.OriDataID = DataGrid1(DataGrid1.CurrentCell.RowNumber, 0)
                End If
                ' In OpenPurchase mode the returned DataID is a lot number, which GetLotPurchase
                ' expands into the row.
                If ShareData.ShowDialog = DialogResult.OK Then
                    If ShareData.DataID <> "" Then
                        GetLotPurchase(ShareData.DataID)
                    End If
                End If
            Else
                If Not IsDBNull(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0)) Then
                    ShareData.OriDataID = DataGrid1(DataGrid1.CurrentCell.RowNumber, 0)
                End If
                If ShareData.ShowDialog = DialogResult.OK Then
                    If ShareData.DataID <> "" Then
                        ' blnItemPicked is True only while column 0 is written, so the ItemNo
                        ' branch of dtQBF250_ColumnChanged does not reopen the picker. It is reset
                        ' before the name is written.
                        blnItemPicked = True
                        DataGrid1(DataGrid1.CurrentCell.RowNumber, 0) = ShareData.DataID
                        blnItemPicked = False
                        DataGrid1(DataGrid1.CurrentCell.RowNumber, 1) = ShareData.DataName
                    End If
                End If
            End If
            ShareData.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Fills the current grid row from the first row of the first table returned for the lot.
    ''' Column 6 is written before column 0, so when the ItemNo change reaches
    ''' dtQBF250_ColumnChanged the row already has a LotNo and the picker is not reopened.
    ''' </summary>
    Private Sub GetLotPurchase(ByVal OriLotNo As String)
        Dim ds As New DataSet
        ds = objQBF240.GetLotPurchaseData(OriLotNo)
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        DataGrid1(DataGrid1.CurrentCell.RowNumber, 6) = dr("LotNo")
        DataGrid1(DataGrid1.CurrentCell.RowNumber, 0) = dr("ItemNo")
        DataGrid1(DataGrid1.CurrentCell.RowNumber, 1) = dr("ItemName")
        DataGrid1(DataGrid1.CurrentCell.RowNumber, 5) = dr("CostAMT")
    End Sub

    Protected Overrides Sub RunLoadData()
        Dim iCount As Integer
        Dim objTabPage As TabPage = Nothing
        Dim textBox1 As TextBox
        Dim obj1 As Object

        ' The dataset object is replaced on every load, so every binding below is cleared and
        ' re-added against the new instance.
        Me.dsQBF240 = objQBF240.CreateDataSet


        For iCount = 1 To 4
            If iCount = 1 Then objTabPage = TabPage1
            If iCount = 2 Then objTabPage = TabPage2
            If iCount = 3 Then objTabPage = TabPage3
            If iCount = 4 Then objTabPage = TabPage4
            For Each obj1 In objTabPage.Controls
                If UCase(obj1.GetType.Name) = "TEXTBOX" Then
                    textBox1 = obj1
                    textBox1.DataBindings.Clear()
                    ' Binds by naming convention: the text box name minus its first two characters
                    ' is the QBF240 column, so txBillNo binds to BillNo. Each TextBox on the four
                    ' tab pages needs a matching column.
                    textBox1.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240." & Mid(textBox1.Name, 3)))
                End If
            Next
        Next
        Me.DataGrid1.DataSource = Me.dsQBF240
        ' Binding through the BillOrder relation makes the grid show only the current master row's
        ' lines.
        Me.DataGrid1.DataMember = "QBF240.BillOrder"
        Me.txARAMT.DataBindings.Clear()
        Me.txARAMT.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.ARAMT"))

        Me.txSumSaleAMT.DataBindings.Clear()
        Me.txSumSaleAMT.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.SumSaleAMT"))

        Me.txSumAMT.DataBindings.Clear()
        Me.txSumAMT.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.SumAMT"))

        Me.cboPayMode.DataBindings.Clear()
        ' The combos bind SelectedIndex, so PayMode, BillAppraise and CustAppraise store list
        ' positions.
        Me.cboPayMode.DataBindings.Add(New Binding("SelectedIndex", Me.dsQBF240, "QBF240.PayMode"))

        Me.cboBillAppraise.DataBindings.Clear()
        Me.cboBillAppraise.DataBindings.Add(New Binding("SelectedIndex", Me.dsQBF240, "QBF240.BillAppraise"))

        Me.cboCustAppraise.DataBindings.Clear()
        Me.cboCustAppraise.DataBindings.Add(New Binding("SelectedIndex", Me.dsQBF240, "QBF240.CustAppraise"))

        Me.dtBillDate.DataBindings.Clear()
        Me.dtBillDate.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.BillDate"))

        Me.lblCustomerName.DataBindings.Clear()
        Me.lblCustomerName.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.CustomerName"))

        Me.lblSiteName.DataBindings.Clear()
        Me.lblSiteName.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.SiteName"))

        Me.lblContactDate.DataBindings.Clear()
        Me.lblContactDate.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.ContactDate"))

        Me.lblReceiveDate.DataBindings.Clear()
        Me.lblReceiveDate.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.ReceiveDate"))

        Me.lblSendDate.DataBindings.Clear()
        Me.lblSendDate.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.SendDate"))

        Me.lblFinishDate.DataBindings.Clear()
        Me.lblFinishDate.DataBindings.Add(New Binding("Text", Me.dsQBF240, "QBF240.FinishDate"))

        Me.chkForBuyer.DataBindings.Clear()
        Me.chkForBuyer.DataBindings.Add(New Binding("Checked", Me.dsQBF240, "QBF240.ForBuyer"))

        Me.chkFirstTran.DataBindings.Clear()
        Me.chkFirstTran.DataBindings.Add(New Binding("Checked", Me.dsQBF240, "QBF240.IsFirstTran"))


        ' cboID lists bill numbers over the same QBF240 list, so choosing one moves the shared
        ' master position.
        Me.cboID.DataSource = Me.dsQBF240
        Me.cboID.DisplayMember = "QBF240.BillNo"
        Me.cboID.ValueMember = "QBF240.BillNo"

        'Set defaultvalue
        With Me.dsQBF240.Tables("QBF240")
            ' Defaults for new master rows: BillDate is today as a yyyy/MM/dd string, and
            ' ForBuyer, BillAppraise and CustAppraise start at 1 while SiteNo starts at "1".
            .Columns("BillDate").DefaultValue = Format(Date.Today.Date, "yyyy/MM/dd")
            .Columns("PayMode").DefaultValue = 0
            .Columns("PayData").DefaultValue = ""
            .Columns("BillState").DefaultValue = 0
            .Columns("rName").DefaultValue = ""
            .Columns("rAddress").DefaultValue = ""
            .Columns("rTel").DefaultValue = ""
            .Columns("rMobile").DefaultValue = ""
            .Columns("rEmail").DefaultValue = ""
            .Columns("SumFreight").DefaultValue = 0
            .Columns("ForBuyer").DefaultValue = 1
            .Columns("SumSaleAMT").DefaultValue = 0
            .Columns("SumAMT").DefaultValue = 0
            .Columns("BillAppraise").DefaultValue = 1
            .Columns("Description").DefaultValue = ""
            .Columns("CustAppraise").DefaultValue = 1
            .Columns("CustComment").DefaultValue = ""
            .Columns("ARAMT").DefaultValue = 0
            .Columns("Notes").DefaultValue = ""
            .Columns("IsFirstTran").DefaultValue = 0
            .Columns("SiteNo").DefaultValue = "1"
            .Columns("FreightMode").DefaultValue = ""
        End With
        With Me.dsQBF240.Tables("QBF250")
            .Columns("Price").DefaultValue = 0
            ' QTY defaults to 1, so a new line's SaleAMT equals its price once a price is entered.
            .Columns("QTY").DefaultValue = 1
            .Columns("SaleAMT").DefaultValue = 0
            .Columns("Freight").DefaultValue = 0
            .Columns("ADExpense").DefaultValue = 0
            .Columns("OtherExpense").DefaultValue = 0
            .Columns("StockCost").DefaultValue = 0
            .Columns("CostAMT").DefaultValue = 0
            .Columns("ProfitAMT").DefaultValue = 0
            .Columns("LotNo").DefaultValue = ""
            .Columns("Notes").DefaultValue = ""
        End With

        MyBillState()

        ' The managers are taken after the bindings exist, so they are the same ones the controls
        ' and DataGrid1 use. Reassigning dtQBF250 moves the ColumnChanged handler onto the new
        ' detail table.
        Me.bmMaster = Me.BindingContext(Me.dsQBF240, "QBF240")
        Me.bmDetail = Me.BindingContext(Me.dsQBF240, "QBF240.BillOrder")
        Me.dtQBF250 = Me.dsQBF240.Tables("QBF250")
        MyBase.InitDataAccessObject(Me.dsQBF240, "QBF240", "QBF250", objQBF240)
        Me.txBillNo.Focus()
    End Sub

    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim ErrorCatch As New QBIDDAL.ErrorCatch
        Dim FieldName As String
        ' Maps the column ID to a display name via ErrorCatch.GetCHFieldName before the base class
        ' shows its message.
        FieldName = ErrorCatch.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(FieldName)

    End Sub

    Protected Overrides Sub RunControlEnabled()
        SetControlEnabled(Me.TabPage1)
        SetControlEnabled(Me.TabPage2)
        SetControlEnabled(Me.TabPage3)
        SetControlEnabled(Me.TabPage4)
        SetControlEnabled(Me.DataGrid1)
        ' Blocks switching bills through cboID while in eAfterAdd.
        Me.cboID.Enabled = Not (CurrActionMode = FormActionMode.eAfterAdd)
        MyButtonEnabled()
    End Sub

    Protected Overrides Sub RunLookupData()
        Dim frmQuery As New frmQBF240Query
        Dim dr As DialogResult
        dr = frmQuery.ShowDialog()
        ' The query criteria are copied into objQBF240 only on OK. RunLoadData runs either way, so
        ' Cancel reloads with the previous criteria.
        If dr = DialogResult.OK Then
            With objQBF240
                .BegID = frmQuery.BegID
                .EndID = frmQuery.EndID
                .CustomerName = frmQuery.CustomerName
                .BegDate = frmQuery.BegDate
                .EndDate = frmQuery.EndDate
                .SiteNo = frmQuery.SiteNo
                .BillState = frmQuery.BillState
                .rName = frmQuery.rName
                .rTel = frmQuery.rTEL
                .ShowHasAR = CType(frmQuery.ShowHasAR, Boolean)
            End With
        End If
        frmQuery.Dispose()
        RunLoadData()
    End Sub

    Protected Overrides Sub RunPrintReport()
        Dim PrintDlg As New TelveNor.frmQBF240Dlg
        PrintDlg.ShowDialog()
        PrintDlg.Dispose()
    End Sub

    Protected Overrides Sub RunAfterAdd()
        Me.TabControl1.SelectedIndex = 0
        ' Prefills CurrDate and focuses the date box; leaving it runs txBillDate_Validating, which
        ' numbers and saves the new bill.
        Me.txBillDate.Text = CurrDate
        Me.txBillDate.Focus()
    End Sub


End Class
