' Edits purchase master records with their line items. RunLoadData builds the DataSet, binds each
' text box to a master column by its name, binds the grid to the detail rows through the
' PurchaseOrder relation, and hands the DataSet to the base class. Validating handlers look up
' supplier names and generate purchase numbers, and they save the master row at once through
' SaveMasterData. Edits to detail cells run through dtQBF270_ColumnChanged, which recomputes the
' line amount and then calls ComputeSaleAMT and ComputeAPAMT in turn to refresh the purchase total
' and the amount payable. The QBF270HasChange flag stops that handler from reacting to its own
' writes.
Imports QBIDDAL
Imports QBIDPub
Imports WINBase

Public Class frmQBF260
    Inherits SingleFormBase
    ''' <summary>
    ''' Shared by every instance of the form, so a later Load replaces the thread reference that
    ''' Closing checks and aborts.
    ''' </summary>
    Private Shared newThread As System.Threading.Thread
    Private objQBF260 As New QBF260
    Private objGetData As New GetData
    Private objUti As New Utility
    Private dsQBF260 As DataSet
    Private bmMaster As BindingManagerBase
    ''' <summary>
    ''' Declared WithEvents so that the ColumnChanged handler follows whichever table is assigned;
    ''' RunLoadData points it at the DataSet's QBF270 table.
    ''' </summary>
    Private WithEvents dtQBF270 As New DataTable
    ''' <summary>
    ''' True lets the ColumnChanged handler act. It is set to False while the handler writes into
    ''' the row, so the nested ColumnChanged events those writes raise are ignored.
    ''' </summary>
    Private QBF270HasChange As Boolean
    Private bmDetail As BindingManagerBase
    ''' <summary>
    ''' Date text used to prefill new records; RunBeforeModify overwrites it with the date of the
    ''' record being modified, so a later Add reuses that date.
    ''' </summary>
    Private CurrDate As String = Format(Date.Today.Date, "yyyy/MM/dd")
    Private Sub frmQBF260_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not newThread Is Nothing Then
            If newThread.IsAlive() Then
                newThread.Abort()
            End If
        End If
    End Sub

    Private Sub frmQBF260_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTextBoxSelectionLength(GroupBox1)
        SetGridUIFormat(DataGrid1)
        ' Must start True or the detail ColumnChanged handler would ignore every edit.
        QBF270HasChange = True
        newThread = New System.Threading.Thread(AddressOf BackgroundProcess)
        newThread.Start()
    End Sub
    ''' <summary>
    ''' Runs on its own thread and hides the Excel and Next buttons only when adding is disabled and
    ''' more than 10 master rows are loaded.
    ''' </summary>
    Private Sub BackgroundProcess()
        If Me.AddButtonEnabled = False Then
            If dsQBF260.Tables(0).Rows.Count > 10 Then
                Me.InitButtonHide(ButtonType.cmdViewExcel Or ButtonType.cmdNext)
            End If
        End If
        newThread.Abort()
    End Sub
    Private Sub dtPurchaseDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtPurchaseDate.ValueChanged
        ' Copies the picked date into the text box in yyyy/MM/dd form and focuses it, so the text
        ' box's Validating logic runs when focus later leaves.
        Select Case sender.name
            Case "dtPurchaseDate"
                txPurchaseDate.Text = Format(dtPurchaseDate.Value, "yyyy/MM/dd")
                txPurchaseDate.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Shared validation for four text boxes that does nothing in browse, query or search mode; any
    ''' exception is swallowed, so the text stays as typed and focus is not held.
    ''' </summary>
    Private Sub txPurchaseDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txSupplierID.Validating, txPurchaseDate.Validating, txFees.Validating, txPaymentAMT.Validating
        Dim strValue, strUserID As String
        Dim iCount As Integer
        Dim strOri As String
        Dim rowCurrent As DataRow

        Select Case Me.CurrActionMode
            Case FormActionMode.BrowseMode, FormActionMode.QueryMode, FormActionMode.SearchMode
            Case Else
                ' The master currency manager's position is used as the row index into the QBF260
                ' table to read the stored values.
                iCount = bmMaster.Position
                strValue = ""
                strOri = ""
                Try
                    strValue = sender.text
                    Select Case sender.name
                        Case "txSupplierID"
                            If Me.txSupplierID.Text = "" Then
                                lblSupplierName.Text = ""
                            Else
                                ' Only an ID that differs from the stored (uppercased) value
                                ' triggers a supplier lookup.
                                If Not TypeOf dsQBF260.Tables("QBF260").Rows(iCount)("SupplierID") Is DBNull Then
                                    strOri = UCase(dsQBF260.Tables("QBF260").Rows(iCount)("SupplierID"))
                                End If
                                If strValue <> strOri Then
                                    ' An empty result means the ID is unknown: the user is told,
                                    ' the box is cleared, and e.Cancel keeps focus in it.
                                    strUserID = objGetData.GetDataValue(strValue, "SupplierName", "SupplierID")
                                    If strUserID <> "" Then
                                        Me.txSupplierID.Text = strValue
                                        lblSupplierName.Text = strUserID
                                    Else
                                        MessageBox.Show("無此廠商代號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Me.txSupplierID.Text = ""
                                        e.Cancel = True
                                    End If
                                End If
                            End If
                        Case "txPurchaseDate"
                            ' A valid date is normalised; on a record still without a purchase
                            ' number, the first valid date generates one from that date and saves
                            ' the master row.
                            If IsDate(Me.txPurchaseDate.Text) Then
                                Me.txPurchaseDate.Text = objUti.FormatDateString(Me.txPurchaseDate.Text)
                                If Me.txPurchaseNo.Text = "" Then
                                    Me.txPurchaseNo.Text = objQBF260.AddPurchaseNo(Me.txPurchaseDate.Text)
                                    SaveMasterData()
                                End If
                            End If
                        Case "txFees", "txPaymentAMT"
                            ' Non-numeric fees or payment are reset to 0 before ComputeAPAMT
                            ' converts the text boxes with CInt.
                            If Not IsNumeric(CType(sender, TextBox).Text) Then CType(sender, TextBox).Text = CStr(0)
                            ComputeAPAMT()
                    End Select

                Catch ex As Exception
                End Try
        End Select
    End Sub
    Private Sub txPurchaseNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txPurchaseNo.Validating
        Select Case Me.CurrActionMode
            Case FormActionMode.BrowseMode, FormActionMode.QueryMode, FormActionMode.SearchMode
                Exit Sub
        End Select
        ' Outside add mode an unchanged number exits with no duplicate check and no save; an empty
        ' number is generated from the purchase date; any other number must pass CheckPurchaseNo.
        Dim strValue As String = UCase(Me.txPurchaseNo.Text.Trim)
        Dim iCount As Integer
        Dim strOri As String
        If Me.txPurchaseNo.Text <> "" Then
            ' A row being added has no stored number to compare with, so the comparison is skipped
            ' in add mode.
            If Me.CurrActionMode <> FormActionMode.AddMode Then
                iCount = bmMaster.Position
                If Not TypeOf dsQBF260.Tables("QBF260").Rows(iCount)("PurchaseNo") Is DBNull Then
                    strOri = UCase(dsQBF260.Tables("QBF260").Rows(iCount)("PurchaseNo"))
                End If
                If strValue = strOri Then Exit Sub
            End If
            If Not objQBF260.CheckPurchaseNo(strValue) Then
                ShowErrorMessage("進貨單號輸入重覆")
                ' On a duplicate, a modified record has its pending edit cancelled and a new
                ' record has its number cleared; e.Cancel keeps focus in the box.
                If Me.CurrActionMode <> FormActionMode.AddMode Then
                    bmMaster.CancelCurrentEdit()
                Else
                    Me.txPurchaseNo.Text = ""
                End If
                e.Cancel = True
                Exit Sub
            End If
        Else
            Me.txPurchaseNo.Text = objQBF260.AddPurchaseNo(Me.txPurchaseDate.Text)
        End If
        SaveMasterData()
    End Sub
    Private Sub dtQBF270_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) _
    Handles dtQBF270.ColumnChanged
        Dim strValue As String
        Dim rowCurrent As DataRow
        Dim iSEQCurrent, iSEQUpper As Integer
        Dim strMessage As String
        Try
            ' The flag is cleared first so that the writes to SEQ, AMT, Price, ItemNo and ItemName
            ' below do not re-enter this logic; Finally sets it back.
            If QBF270HasChange Then
                QBF270HasChange = False

                'SEQ表示商品的行號，以便排出display order，而不是商品編號
                If e.Row("SEQ") Is Nothing Or IsDBNull(e.Row("SEQ")) Then
                    Dim rowMaster As DataRow
                    rowMaster = dsQBF260.Tables("QBF260").Rows(bmMaster.Position)
                    ' Each child row's SEQ overwrites the counter whenever they differ, so the
                    ' counter ends at the last child's SEQ. For SEQ values 1, 2, 5 it goes 1, 2, 5
                    ' and the new row gets 6; with no children the new row gets 1.
                    For Each rowCurrent In rowMaster.GetChildRows("PurchaseOrder")
                        iSEQCurrent += 1
                        iSEQUpper = rowCurrent("SEQ")
                        If iSEQCurrent <> iSEQUpper Then
                            iSEQCurrent = iSEQUpper
                        End If
                    Next
                    iSEQCurrent += 1
                    e.Row("SEQ") = iSEQCurrent
                End If

                Select Case e.Column.ColumnName
                    ' A change to QTY or Price sets AMT to QTY times Price rounded to 0 places by
                    ' RoundValue, for example 4 × 12.5 = 50.
                    Case "QTY", "Price"
                        If IsNumeric(e.Row("QTY")) And IsNumeric(e.Row("Price")) Then
                            e.Row("AMT") = objUti.RoundValue(CSng(e.Row("QTY")) * CSng(e.Row("Price")), 0)
                        End If
                        ' The current AMT is passed so the total can include a grid row that is
                        ' not yet among the master's child rows.
                        ComputeSaleAMT(e.Row("AMT"))
                    Case "AMT"
                        If IsNumeric(e.Row("AMT")) And IsNumeric(e.Row("QTY")) Then
                            ' Price is derived back from AMT only when QTY exceeds 0.0001, which
                            ' avoids dividing by zero; AMT 100 with QTY 4 gives Price 25.
                            If CSng(e.Row("QTY")) > 0.0001 Then
                                e.Row("Price") = objUti.RoundValue(e.Row("AMT") / e.Row("QTY"), 0)
                            End If
                        End If
                        ComputeSaleAMT(e.Row("AMT"))
                    Case "ItemNo"
                        Dim strProductName(3) As String
                        ' GetProductName's array holds the item number at index 0, the name at
                        ' index 1 and the price at index 3; a non-numeric price becomes 0.
                        strProductName = objGetData.GetProductName(IIf(Not IsDBNull(e.Row("ItemNo")), e.Row("ItemNo"), ""))
                        e.Row("ItemNo") = strProductName(0)
                        e.Row("ItemName") = strProductName(1)
                        e.Row("Price") = CDec(IIf(IsNumeric(strProductName(3)), strProductName(3), 0))
                End Select

            End If
        Catch ex As Exception
            ' Any failure in the lookup or the arithmetic is shown to the user instead of being
            ' thrown to the grid.
            strMessage = ex.Message
            MessageBox.Show(strMessage)
        Finally
            QBF270HasChange = True
        End Try
    End Sub
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        If DataGrid1.CurrentRowIndex < 0 Then
            Exit Sub
        End If
        Dim selPanel As frmSelectData
        Dim xPos, yPos As Integer
        ' Commits any pending grid edit before the selection dialog opens.
        bmDetail.EndCurrentEdit()
        ' Places the picker just below the supplier ID box in screen coordinates, using fixed
        ' offsets of 3 and 23 pixels.
        xPos = 3 + Me.Location.X + GroupBox1.Location.X + txSupplierID.Location.X
        yPos = 23 + Me.Location.Y + GroupBox1.Location.Y + txSupplierID.Location.Y + txSupplierID.Height
        selPanel = New frmSelectData(xPos, yPos, "ItemNo")
        selPanel.SetParentForm = Me
        With DataGrid1
            ' Grid column 0 holds the item number and column 1 the item name; the existing number
            ' is passed as the starting selection.
            If Not IsDBNull(.Item(.CurrentCell.RowNumber, 0)) Then
                selPanel.OriDataID = .Item(.CurrentCell.RowNumber, 0)
            End If
        End With
        If selPanel.ShowDialog = DialogResult.OK Then
            If selPanel.DataID <> "" Then
                With DataGrid1
                    ' Writing the item number raises ColumnChanged for ItemNo, which refills the
                    ' name and price from the product lookup.
                    .Item(.CurrentCell.RowNumber, 0) = selPanel.DataID
                    .Item(.CurrentCell.RowNumber, 1) = selPanel.DataName
                End With
            End If
        End If
        selPanel.Dispose()
    End Sub
    Protected Overrides Sub RunLoadData()

        Dim iCTL As Integer
        ' The DataSet is rebuilt each time, using whatever query criteria RunLookupData last set
        ' on objQBF260.
        dsQBF260 = objQBF260.CreateDataSet()
        For iCTL = 1 To 2
            Dim grbPanel As GroupBox
            grbPanel = IIf(iCTL = 1, GroupBox1, GroupBox2)
            Dim ctlControl As Object
            For Each ctlControl In grbPanel.Controls
                ' Each TextBox in both group boxes binds to the master column named by its name
                ' minus its first two characters, for example txFees to QBF260.Fees, so every text
                ' box there must match a column.
                If UCase(ctlControl.GetType().Name) = "TEXTBOX" Then
                    With CType(ctlControl, TextBox)
                        .DataBindings.Clear()
                        .DataBindings.Add(New Binding("Text", dsQBF260, "QBF260." & Mid(.Name, 3)))
                    End With
                End If

            Next ctlControl
        Next iCTL

        With cboID
            ' The combo shares the master binding path, so choosing a purchase number moves the
            ' master position that the other bound controls follow.
            .DataSource = dsQBF260
            .DisplayMember = "QBF260.PurchaseNo"
            .ValueMember = "QBF260.PurchaseNo"
        End With

        dtPurchaseDate.DataBindings.Clear()
        dtPurchaseDate.DataBindings.Add(New Binding("Text", dsQBF260, "QBF260.PurchaseDate"))
        lblSupplierName.DataBindings.Clear()
        lblSupplierName.DataBindings.Add(New Binding("Text", dsQBF260, "QBF260.SupplierName"))
        ' Binding through the relation path shows only the current master's detail rows; bmDetail
        ' uses the same path so it tracks the grid's row.
        DataGrid1.SetDataBinding(dsQBF260, "QBF260.PurchaseOrder")
        bmDetail = Me.BindingContext(dsQBF260, "QBF260.PurchaseOrder")


        'Set Add mode default value 'Price' 'QTY''AMT''CostAMT''SaleQTY''NOTES'
        With dsQBF260.Tables("QBF260")
            ' These defaults fill in every new master and detail row, so the amount fields start
            ' numeric for the CInt and IsNumeric checks elsewhere.
            .Columns("PurchaseDate").DefaultValue = Format(Date.Today.Date, "yyyy/MM/dd")
            .Columns("PurchaseAMT").DefaultValue = 0
            .Columns("Fees").DefaultValue = 0
            .Columns("PaymentAMT").DefaultValue = 0
            .Columns("APAMT").DefaultValue = 0
            .Columns("Notes").DefaultValue = ""
        End With
        With dsQBF260.Tables("QBF270")
            .Columns("Price").DefaultValue = 0
            .Columns("QTY").DefaultValue = 1
            .Columns("AMT").DefaultValue = 0
            .Columns("CostAMT").DefaultValue = 0
            .Columns("LotNo").DefaultValue = ""
            .Columns("SaleQTY").DefaultValue = 0
            .Columns("Notes").DefaultValue = ""
        End With
        bmMaster = Me.BindingContext(dsQBF260, "QBF260")

        ' Assigning the WithEvents field attaches the ColumnChanged handler to the newly built
        ' detail table.
        dtQBF270 = dsQBF260.Tables("QBF270")
        InitDataAccessObject(dsQBF260, "QBF260", "QBF270", objQBF260)
        txPurchaseNo.Focus()
    End Sub

    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim objErrMsg As New ErrorCatch
        ' Turns the column ID into its display field name before the base class shows the message.
        Dim strFieldName As String = objErrMsg.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(strFieldName)
    End Sub
    Protected Overrides Sub RunControlEnabled()
        SetControlEnabled(GroupBox1)
        SetControlEnabled(DataGrid1)
        ' The number combo is disabled in add mode so the user cannot move off the new record.
        cboID.Enabled = Not Me.CurrActionMode = FormActionMode.AddMode
    End Sub
    Protected Overrides Sub RunLookupData()
        Dim result As DialogResult
        Dim frmQuery As New frmQBF260Query

        result = frmQuery.ShowDialog()
        ' Criteria are copied only on OK, but the data is reloaded either way, so Cancel reloads
        ' with the previous criteria.
        If result = DialogResult.OK Then
            With objQBF260
                .BegID = frmQuery.BegID
                .EndID = frmQuery.EndID
                .SupplierName = frmQuery.SupplierName
                .BegDate = frmQuery.BegDate
                .EndDate = frmQuery.EndDate
                .ShowStillAP = frmQuery.ShowStillAP
            End With
        End If
        frmQuery.Dispose()
        Me.RunLoadData()
    End Sub
    Protected Overrides Sub RunPrintReport()
        Dim frmDlg As New TelveNor.frmQBF260Dlg
        frmDlg.ShowDialog()
        frmDlg.Dispose()
    End Sub
    Protected Overrides Sub RunAfterAdd()
        ' A new record's date starts as CurrDate, which is today's date until a record has been
        ' modified.
        txPurchaseDate.Text = CurrDate
        txPurchaseDate.Focus()
    End Sub
    Protected Overrides Sub RunBeforeModify()
        CurrDate = txPurchaseDate.Text
        ' Passing 0 recalculates the purchase and payable totals from the stored detail rows when
        ' modification starts.
        ComputeSaleAMT(0.00)
    End Sub

    ''' <summary>
    ''' A blank supplier ID asks for confirmation with No as the default; the result is True only if
    ''' the ID is filled in or the user answers Yes.
    ''' </summary>
    Protected Overrides Function BeforeUpdateToDataBase() As Boolean
        Dim bReturn As Boolean = False
        If txSupplierID.Text.Trim = "" Then
            If MessageBox.Show("您的廠商代號尚未輸入，是否仍要儲存？", "訊息", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                bReturn = True
            End If
        Else
            bReturn = True
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Sums AMT over the current master's child rows, adding CurrentAMT only when the grid cursor
    ''' is past the last child. For example, children of 100 and 50 with the cursor on row index 2
    ''' and CurrentAMT 30 give 2+1 &gt; 2, so the total is 180.
    ''' </summary>
    Private Sub ComputeSaleAMT(Optional ByVal CurrentAMT As Single = 0)
        Dim rowCurrent As DataRow
        Dim rowMaster As DataRow
        Dim iAmount As Integer = 0

        rowMaster = dsQBF260.Tables("QBF260").Rows(bmMaster.Position)
        iAmount = 0
        For Each rowCurrent In rowMaster.GetChildRows("PurchaseOrder")
            iAmount += rowCurrent("AMT")
        Next
        If DataGrid1.CurrentRowIndex + 1 > rowMaster.GetChildRows("PurchaseOrder").Length Then
            iAmount = CInt(iAmount + CurrentAMT)
        End If
        txPurchaseAMT.Text = iAmount.ToString
        ComputeAPAMT()
    End Sub
    ''' <summary>
    ''' Amount payable is fees plus purchase amount minus payment, for example 200 + 1000 − 500 =
    ''' 700; all three text boxes must hold values that CInt accepts.
    ''' </summary>
    Private Sub ComputeAPAMT()
        Dim iAMT, iFees, iPaymentAMT, iPurchaseAMT As Integer
        iFees = 0
        iPaymentAMT = 0
        iAMT = 0
        iFees = CInt(txFees.Text)
        iPaymentAMT = CInt(txPaymentAMT.Text)
        iPurchaseAMT = CInt(txPurchaseAMT.Text)
        iAMT = iFees + iPurchaseAMT - iPaymentAMT
        txAPAMT.Text = iAMT.ToString
    End Sub
    ''' <summary>
    ''' Commits the pending master edit and persists it. Only on success does it accept changes
    ''' across the whole DataSet, switch the action mode and re-enable the grid.
    ''' </summary>
    Private Sub SaveMasterData()
        bmMaster.EndCurrentEdit()
        If objQBF260.UpdateMaster(dsQBF260) Then
            dsQBF260.AcceptChanges()
            Me.ChangeActionMode()
            Me.SetControlEnabled(DataGrid1)
        End If
    End Sub
    Private Sub cboSupplierID_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboSupplierID.MouseDown
        ShowSelectForm(sender)
    End Sub
    ''' <summary>
    ''' Works only in editing modes. The picker's key is the sender's name minus its first three
    ''' characters (cboSupplierID gives SupplierID). On OK with a non-empty ID it fills the ID and
    ''' name, then focuses the text box so its Validating runs.
    ''' </summary>
    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim xPos, yPos As Integer
        Dim strCtrlType As String
        Dim selPanel As frmSelectData
        Select Case Me.CurrActionMode
            Case FormActionMode.BrowseMode, FormActionMode.QueryMode, FormActionMode.SearchMode
                Exit Sub
            Case Else
                xPos = 3 + Me.Location.X + GroupBox1.Location.X + txSupplierID.Location.X
                yPos = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
                selPanel = New frmSelectData(xPos, yPos, Mid(sender.name, 4))
                selPanel.SetParentForm = Me
                strCtrlType = sender.name
                Select Case strCtrlType
                    Case "cboSupplierID"
                        selPanel.OriDataID = txSupplierID.Text.Trim
                        If selPanel.ShowDialog = DialogResult.OK Then
                            If selPanel.DataID <> "" Then
                                txSupplierID.Text = selPanel.DataID
                                lblSupplierName.Text = selPanel.DataName
                                txSupplierID.Focus()
                            End If
                        End If
                End Select
                selPanel.Dispose()
        End Select
    End Sub
End Class
