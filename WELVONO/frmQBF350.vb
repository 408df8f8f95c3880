' Edits header rows and their child rows in one form. The header table is bound to text boxes,
' labels and a combo box, and the child rows, reached through the "BidOrder" relation, appear in
' DataGrid1. RunLoadData rebuilds the DataSet from objQBF340 and rebinds every control, which is
' why lookup and the shift button both finish by calling it. Child edits pass through
' dtQBF350_ColumnChanged, which fills SEQ, price, amount and customer name, and then ComputeTotal
' refreshes the footer totals.
Imports QBIDDAL
Imports QBOSSIDAL


Public Class frmQBF350

    ''' <summary>
    ''' Supplies the DataSet, holds the lookup criteria and performs the per-row shift operation.
    ''' </summary>
    Private objQBF340 As New QBF340                            '主檔本尊
    ''' <summary>
    ''' Used to look up CustomerID and CustomerName values for child rows.
    ''' </summary>
    Private objGetData As New QBIDDAL.GetData                 '一般用查詢 目前未提供
    Private objUti As New Utility

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所必需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定

    End Sub

    ''' <summary>
    ''' Replaced on every RunLoadData, so any reference taken from it earlier goes stale.
    ''' </summary>
    Private dsQBF340 As DataSet
    ''' <summary>
    ''' Declared WithEvents so reassigning it in RunLoadData moves the ColumnChanged handler onto
    ''' the new child table.
    ''' </summary>
    Private WithEvents dtQBF350 As New DataTable
    ''' <summary>
    ''' Its Position selects the header row used by ColumnChanged, ComputeTotal and butShift.
    ''' </summary>
    Private bmMaster As BindingManagerBase
    Private bmDetail As BindingManagerBase
    ''' <summary>
    ''' Re-entrancy guard: it is False while the handler writes to the row, so those writes do not
    ''' re-run the handler. It starts False, so nothing is handled before Load.
    ''' </summary>
    Private QBF350HasChange As Boolean

    Private Sub frmQBF350_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SetGridUIFormat(Me.DataGrid1)

        '表示可以觸發dtQBF350_ColumnChanged事件
        QBF350HasChange = True

    End Sub

    ''' <summary>
    ''' Fills derived values in a child row after any column change. The guard is cleared first
    ''' because each assignment below raises this event again.
    ''' </summary>
    Private Sub dtQBF350_ColumnChanged(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles dtQBF350.ColumnChanged

        Dim CurrRow As DataRow
        Dim ChildRow As DataRow
        Dim i As Integer
        Dim ChildSEQ As Integer
        Dim CurrentData As String
        Dim DefaultVal As String

        Try
            If Me.QBF350HasChange = True Then
                Me.QBF350HasChange = False
                ' A new row gets one more than the last child's SEQ. For children 1, 2, 5: i
                ' reaches 1, 2, then 3 is replaced by 5, and the row gets 6. With no children it
                ' gets 1.
                If e.Row.Item("SEQ") Is Nothing Or IsDBNull(e.Row.Item("SEQ")) Then

                    CurrRow = Me.dsQBF340.Tables("QBF340").Rows(bmMaster.Position)
                    For Each ChildRow In CurrRow.GetChildRows("BidOrder")
                        i = i + 1
                        ChildSEQ = CInt(ChildRow.Item("SEQ"))
                        If i <> ChildSEQ Then
                            i = ChildSEQ
                        End If
                    Next
                    i = i + 1
                    e.Row.Item("SEQ") = i
                End If

                ' A zero price is replaced by the start price text, unless that text is "0".
                If e.Row.Item("EndPrice") = 0 Then
                    If Me.txStartPrice.Text <> "0" Then
                        e.Row.Item("EndPrice") = Me.txStartPrice.Text
                    End If
                End If

                Select Case e.Column.ColumnName
                    Case "QTY", "EndPrice"
                        If IsNumeric(e.Row.Item("QTY")) And IsNumeric(e.Row.Item("EndPrice")) Then
                            ' Rounded to 0 decimals, so 3 × 12.5 is 37.5 before rounding.
                            e.Row.Item("EndAMT") = objUti.RoundValue(CSng(e.Row.Item("QTY")) * CSng(e.Row.Item("EndPrice")), 0)
                        End If
                        ' The current row's values are passed in case the row is still new and not
                        ' yet counted among the child rows.
                        ComputeTotal(CSng(e.Row.Item("EndAMT")), CInt(CSng(e.Row.Item("QTY"))))
                    Case "CustomerID"
                        ' When the lookup returns an empty string, the column gets DefaultVal
                        ' instead. The name is then looked up using the stored ID.
                        CurrentData = objGetData.GetDataValue(IIf(Not IsDBNull(e.Row.Item("CustomerID")), e.Row.Item("CustomerID"), "").ToString, "CustomerID", "CustomerID")
                        e.Row.Item("CustomerID") = IIf(CurrentData = "", DefaultVal, CurrentData)

                        If Not IsDBNull(e.Row.Item("CustomerID")) Then
                            e.Row.Item("CustomerName") = objGetData.GetDataValue(IIf(Not IsDBNull(e.Row.Item("CustomerID")), e.Row.Item("CustomerID"), "").ToString, "CustomerName", "CustomerID")
                        Else
                            e.Row.Item("CustomerName") = ""
                        End If

                End Select

            End If
        Catch ex As Exception
            ' Any error shows as a message. The Finally below re-enables the handler even after an
            ' exception.
            MessageBox.Show(ex.Message)
        Finally
            Me.QBF350HasChange = True
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the data and all bindings. Call it again after anything that changes the stored
    ''' data.
    ''' </summary>
    Protected Overrides Sub RunLoadData()

        Dim grp As GroupBox
        Dim obj As Object
        Dim intLoop As Integer
        Dim txt As TextBox

        Me.dsQBF340 = objQBF340.CreateDataSet
        '加入連結
        For intLoop = 1 To 2
            grp = IIf(intLoop = 1, Me.GroupBox1, Me.GroupBox2)
            For Each obj In grp.Controls
                If UCase(obj.GetType().Name) = "TEXTBOX" Then
                    txt = obj
                    txt.DataBindings.Clear()
                    ' Each text box binds to the column named by its name from the third character
                    ' on, so "txBidNo" binds to "BidNo". Renaming a box breaks its binding.
                    txt.DataBindings.Add(New Binding("Text", Me.dsQBF340, "QBF340." & Mid(txt.Name, 3)))
                End If
            Next
        Next

        Me.cboID.DataSource = dsQBF340
        Me.cboID.DisplayMember = "QBF340.BidNo"
        Me.cboID.ValueMember = "QBF340.BidNo"

        Me.lblSiteName.DataBindings.Clear()
        Me.lblSiteName.DataBindings.Add(New Binding("Text", dsQBF340, "QBF340.SiteName"))

        Me.lblItemName.DataBindings.Clear()
        Me.lblItemName.DataBindings.Add(New Binding("Text", dsQBF340, "QBF340.ItemName"))

        Me.lblUnit.DataBindings.Clear()
        Me.lblUnit.DataBindings.Add(New Binding("Text", dsQBF340, "QBF340.Unit"))

        Me.DataGrid1.DataSource = dsQBF340
        Me.DataGrid1.DataMember = "QBF340.BidOrder"

        ' Defaults for new child rows. QTY starts at 1, so a row with a price has a nonzero
        ' amount.
        With dsQBF340.Tables("QBF350")
            .Columns("QTY").DefaultValue = 1
            .Columns("EndPrice").DefaultValue = 0
            .Columns("EndAMT").DefaultValue = 0
            .Columns("BillNo").DefaultValue = ""
            .Columns("Notes").DefaultValue = ""
        End With

        ' Taken after binding so these managers track the same position as the bound controls.
        Me.bmMaster = Me.BindingContext(dsQBF340, "QBF340")
        Me.bmDetail = Me.BindingContext(dsQBF340, "QBF340.BidOrder")

        Me.dtQBF350 = dsQBF340.Tables("QBF350")
        Me.InitDataAccessObject(dsQBF340, "QBF340", "QBF350", Me.objQBF340)

        '畫面載入後設定焦點
        Me.txBidNo.Focus()

    End Sub

    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)

        Dim objErr As New QBIDDAL.ErrorCatch
        Dim strReturn As String

        ' Turns the column ID into its display field name before the base message shows it.
        strReturn = objErr.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(strReturn)

    End Sub

    Protected Overrides Sub RunControlEnabled()

        Me.SetControlEnabled(Me.DataGrid1)

        ' The combo box is locked while modifying so the header row cannot change mid-edit. The
        ' shift button is locked in lookup mode.
        Me.cboID.Enabled = (Me.CurrActionMode <> WINBase.FormActionMode.Modify)
        Me.butShift.Enabled = (Me.CurrActionMode <> WINBase.FormActionMode.Lookup)

    End Sub

    Protected Overrides Sub RunLookupData()

        Dim frmQ As New frmQBF340Query
        Dim ReturnVal As DialogResult = frmQ.ShowDialog()

        ' Criteria change only on OK, yet the data always reloads, so Cancel reloads with the
        ' previous criteria.
        If ReturnVal = DialogResult.OK Then
            With objQBF340
                .BegID = frmQ.BegID
                .EndID = frmQ.EndID
                .SiteName = frmQ.SiteName
                .BegItemNo = frmQ.BegItemNo
                .EndItemNo = frmQ.EndItemNo
            End With
        End If
        frmQ.Dispose()

        Me.RunLoadData()

    End Sub

    Protected Overrides Sub RunPrintReport()

        Dim frmP As New TelveNor.frmQBF350Dlg
        frmP.ShowDialog()
        frmP.Dispose()

    End Sub

    ''' <summary>
    ''' Sums EndAMT and QTY over the current header's child rows. If the grid row index is past the
    ''' committed count, the caller's values are added. With 2 children and index 2, 3 &gt; 2 holds
    ''' and the new row is counted.
    ''' </summary>
    Private Sub ComputeTotal(Optional ByVal CurrentAMT As Single = 0, Optional ByVal CurrentQTY As Integer = 0)

        Dim CurrRow As DataRow
        Dim ChildRow As DataRow
        Dim SumAMT As Single = 0
        Dim SumQTY As Single = 0

        CurrRow = Me.dsQBF340.Tables("QBF340").Rows(bmMaster.Position)
        SumAMT = 0
        For Each ChildRow In CurrRow.GetChildRows("BidOrder")
            SumAMT = SumAMT + ChildRow.Item("EndAMT")
            SumQTY = SumQTY + ChildRow.Item("QTY")
        Next
        If Me.DataGrid1.CurrentRowIndex + 1 > CurrRow.GetChildRows("BidOrder").Length Then
            SumAMT = SumAMT + CurrentAMT
            SumQTY = SumQTY + CurrentQTY
        End If

        Me.txSumEndAMT.Text = SumAMT.ToString
        Me.txSumEndQTY.Text = SumQTY.ToString

    End Sub

    Private Sub butShift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butShift.Click

        Dim CurrRow As DataRow
        Dim ChildRow As DataRow
        Dim intPos As Integer = bmMaster.Position
        ' Returns when there is no current header row.
        If intPos < 0 Then Exit Sub

        CurrRow = Me.dsQBF340.Tables("QBF340").Rows(bmMaster.Position)
        For Each ChildRow In CurrRow.GetChildRows("BidOrder")
            ' Runs once per child SEQ, using the trimmed bid number from the text box.
            objQBF340.ShiftBillNo(Me.txBidNo.Text.Trim, CInt(ChildRow.Item("SEQ")))
        Next
        MessageBox.Show("轉檔完成!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.RunLoadData()
        ' RunLoadData resets the position, so the saved position is restored here.
        bmMaster.Position = intPos
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick

        If Me.DataGrid1.CurrentRowIndex < 0 Then Exit Sub
        ' Commits the pending cell edit so the grid value read below is current.
        bmDetail.EndCurrentEdit()
        ' Places the selection dialog just below txItemNo on screen, using the offsets of the form
        ' and the group box.
        Dim x As Int32 = 3 + Me.Location.X + Me.GroupBox1.Location.X + Me.txItemNo.Location.X
        Dim y As Int32 = 23 + Me.Location.Y + Me.GroupBox1.Location.Y + Me.txItemNo.Location.Y + Me.txItemNo.Height
        Dim frmlook As New QBIDPub.frmSelectData(x, y, "CustomerID")
        frmlook.SetParentForm = Me
        If Not IsDBNull(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0)) Then
            frmlook.OriDataID = Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0)
        End If
        Dim dlgRes As DialogResult = frmlook.ShowDialog()
        If dlgRes = DialogResult.OK Then
            If frmlook.DataID <> "" Then
                ' Writing the ID to column 0 and the name to column 1 raises ColumnChanged, which
                ' looks up the customer again.
                Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0) = frmlook.DataID
                Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 1) = frmlook.DataName
            End If
        End If
        frmlook.Dispose()

    End Sub

End Class
