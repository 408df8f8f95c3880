' Editing logic for the QBF240 form: it recomputes the sale, freight and receivable totals of the
' current master row from its BillOrder child rows, checks or generates the bill number, and
' drives the bill state from the contact, receive, send, finish and give-up buttons. The totals
' run as a chain: ComputeSaleAMT writes txSumSaleAMT and calls ComputeAMT, then
' ComputeShareFreight reads that text box to split the freight over the child rows. The shared
' state is dsQBF240, bmMaster (whose Position picks the master row) and CurrActionMode, which
' controls lookups, bill-number checks and button enabling. A changed or generated bill number
' saves the master row at once through SaveMasterData.
Imports WINBase.FormActionMode
Imports QBIDDAL
Imports System.Runtime.Remoting
Imports QbossHelper
Imports SQLHelper


Partial Public Class frmQBF240
    Inherits WINBase.SingleFormBase

#Region " Windows Form Designer generated code "

#End Region
    '而是使用系統所產生的



    Protected Overrides Sub RunBeforeModify()
        CurrDate = Me.txBillDate.Text
        ' Order matters here: ComputeSaleAMT writes txSumSaleAMT (and refreshes the totals through
        ' ComputeAMT), and ComputeShareFreight then reads that text box as the denominator for
        ' splitting freight.
        ComputeSaleAMT()
        ComputeShareFreight()
    End Sub

    ''' <summary>
    ''' Returns True when a customer ID is present. With a blank ID it asks the user, with No as the
    ''' default button, and only a Yes answer lets the save go on.
    ''' </summary>
    Protected Overrides Function BeforeUpdateToDataBase() As Boolean
        Dim myRtnValue As Boolean = False

        '存檔前，先檢查是否沒有輸入客戶帳號。
        If Me.txCustomerID.Text.Trim = "" Then
            Select Case MessageBox.Show("您的客戶帳號尚未輸入，是否仍要儲存？", "訊息", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                                        MessageBoxDefaultButton.Button2)
                Case DialogResult.Yes
                    myRtnValue = True
            End Select
        Else
            myRtnValue = True
        End If

        Return myRtnValue
    End Function


    ''' <summary>
    ''' Sums SaleAMT over the BillOrder child rows of the current master row. CurrentAMT is added
    ''' only when the grid cursor is past the last child row, which is a row still being typed. For
    ''' example, with children 100, 200 and 300 and the cursor at index 3 with CurrentAMT 50, 3+1
    ''' &gt; 3 holds and the total is 650. At index 1 the 50 is ignored and the total is 600.
    ''' </summary>
    Private Sub ComputeSaleAMT(Optional ByVal CurrentAMT As Single = 0)
        '計算所有的銷貨成本總金額(SaleAMT,Qty*Cost)。
        Dim MRow, CRow As DataRow
        Dim mySumAMT As Integer = 0

        MRow = Me.dsQBF240.Tables("QBF240").Rows(bmMaster.Position)
        mySumAMT = 0
        '計算所有銷貨成本總金額
        For Each CRow In MRow.GetChildRows("BillOrder")
            mySumAMT = mySumAMT + CRow.Item("SaleAMT")
        Next
        If Me.DataGrid1.CurrentRowIndex + 1 > MRow.GetChildRows("BillOrder").Length Then
            mySumAMT = mySumAMT + CurrentAMT
        End If

        Me.txSumSaleAMT.Text = mySumAMT.ToString
        ' ComputeAMT reads the text just written, so it must run after txSumSaleAMT is set.
        ComputeAMT()

    End Sub
    Private Sub ComputeAMT()
        Dim myARAMT As Integer
        Dim mySumFreight As Integer
        Dim mySumAMT As Integer
        Dim myShareFreight As Integer
        Dim mySumSaleAMT As Integer

        mySumAMT = 0
        mySumFreight = 0
        myShareFreight = 0
        mySumSaleAMT = 0
        myARAMT = 0

        mySumFreight = CInt(Me.txSumFreight.Text)
        ' Freight counts toward the bill total only when chkForBuyer is checked.
        ' ComputeShareFreight uses the opposite flag.
        myShareFreight = IIf(chkForBuyer.Checked = True, 1, 0)
        mySumSaleAMT = CInt(Me.txSumSaleAMT.Text)
        mySumAMT = mySumFreight * myShareFreight + mySumSaleAMT
        ' The receivable equals the total only in states 0, 1, 3 or blank. Any other state leaves
        ' it 0. For example, freight 100 (checked) plus sales 700 gives a total of 800; state "2"
        ' still shows a receivable of 0.
        Select Case Me.txBillState.Text.Trim
            Case "0", "1", "3", ""
                myARAMT = mySumAMT
        End Select
        Me.txARAMT.Text = myARAMT.ToString
        Me.txSumAMT.Text = mySumAMT.ToString

    End Sub
    ''' <summary>
    ''' Splits the freight over the child rows in proportion to each row's SaleAMT. When chkForBuyer
    ''' is checked, the freight to split is 0 and every row's Freight is set to 0.
    ''' </summary>
    Private Sub ComputeShareFreight()
        'txFreight（未計算負擔人時，Sum şFreight分攤運費欄位 Notes：ex單價=350 
        '分攤運費=50 此次出貨數量=2 負擔人為客戶 
        '運費計算：(50*2 = 100，單價350*2=700，所以運費為100/5條邊*2=40）

        Dim MRow, CRow As DataRow
        Dim myShareFreight As Integer
        Dim mySumFreight As Integer
        Dim mySumSaleAMT As Integer
        Dim myFreight As Integer    '一定不可以寫在迴圈內，否則會造成過多次建變數，可
        Dim myShareSaleAMT As Integer

        myShareFreight = IIf(chkForBuyer.Checked, 0, 1)
        mySumFreight = CInt(Me.txSumFreight.Text) * myShareFreight
        mySumSaleAMT = CInt(Me.txSumSaleAMT.Text)
        myFreight = 0
        myShareSaleAMT = 0

        ' Each row takes its share of the remaining freight over the remaining sales, and both
        ' remainders are then reduced. The last row with sales therefore absorbs any rounding, and
        ' the row freights add up to the total. Example: freight 100, rows 300 and 700:
        ' 100*300/1000 = 30, leaving 70 and 700; then 70*700/700 = 70, so 30+70 = 100.
        MRow = Me.dsQBF240.Tables("QBF240").Rows(Me.bmMaster.Position)

        '計算各筆的運費 SumFreight * SaleAMT / mySumSaleAMT
        For Each CRow In MRow.GetChildRows("BillOrder")
            ' Once the remaining freight reaches 0, every later row is set to 0 without dividing.
            If mySumFreight = 0 Then
                CRow.Item("Freight") = 0
            ElseIf Math.Abs(mySumSaleAMT) >= 0.00001 Then   '分母不等於0才可以CAL
                myShareSaleAMT = CInt(CRow.Item("SaleAMT"))
                myFreight = objUti.RoundValue((mySumFreight * myShareSaleAMT) / mySumSaleAMT, 0)
                CRow.Item("Freight") = myFreight
                ' Shrinking the denominator along with the freight keeps the proportions of the
                ' rows not yet processed.
                mySumSaleAMT = mySumSaleAMT - myShareSaleAMT
                mySumFreight = mySumFreight - myFreight
            Else
                CRow.Item("Freight") = 0
            End If
        Next

    End Sub

    ''' <summary>
    ''' EndCurrentEdit pushes the bound control values into the row before the dataset goes to
    ''' UpdateMaster. On failure nothing below runs, so the row keeps its pending changes.
    ''' </summary>
    Private Sub SaveMasterData()

        Me.bmMaster.EndCurrentEdit()
        If objQBF240.UpdateMaster(dsQBF240) Then

            '只要呼叫update成功，一定要重置dataset
            dsQBF240.AcceptChanges()

            '將ActionMode設定為修改狀態
            ChangeActionMode()
            ' The detail grid is enabled only after the master row has been saved successfully.
            SetControlEnabled(Me.DataGrid1)

        End If
    End Sub


#Region " 選擇鈕按下所觸發的事件 "

    ''' <summary>
    ''' One handler serves all six lookup combo boxes. ShowSelectForm tells them apart by the
    ''' sender's name.
    ''' </summary>
    Private Sub cboCustomerID_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboSiteNo.MouseDown, cboCustomerID.MouseDown, cboPayData.MouseDown, cboQBF240Notes.MouseDown, cboQBF240Description.MouseDown, cboQBF240CustComment.MouseDown
        ShowSelectForm(sender)

    End Sub
    ''' <summary>
    ''' Does nothing in Browse, Print or GiveUp mode. Otherwise it opens a modal picker placed under
    ''' the related text box; the position is the sum of the form, tab control, tab page and control
    ''' offsets plus fixed margins of 7 and 23.
    ''' </summary>
    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim myfrmSelectData As QBIDPub.frmSelectData
        Dim myLeft, myTop As Integer
        Dim myDataType As String    '放置資料類型，如部門代號（Dept)..等

        Select Case Me.CurrActionMode
            Case WINBase.FormActionMode.Browse, WINBase.FormActionMode.Print, WINBase.FormActionMode.GiveUp
            Case Else
                myLeft = 0
                Dim myName As String
                myName = sender.name

                Select Case myName
                    Case "cboPayData"    '付款資料
                        myLeft = 7 + Me.Location.X + Me.TabControl1.Location.X + Me.txPayData.Location.X
                        myTop = 23 + Me.Location.Y + Me.TabControl1.Location.Y + Me.TabPage1.Location.Y + sender.Location.Y + Me.txPayData.Height
                    Case "cboQBF240Description", "cboQBF240CustComment"    '單品描述或客戶留言
                        myLeft = 7 + Me.Location.X + Me.TabControl1.Location.X + Me.txDescription.Location.X
                        myTop = 23 + Me.Location.Y + Me.TabControl1.Location.Y + Me.TabPage1.Location.Y + sender.Location.Y + Me.txDescription.Height
                    ' This branch also covers cboCustomerID, cboSiteNo and cboQBF240Notes, which
                    ' are positioned against txCustomerID's column and the combo's own height.
                    Case Else    '客戶帳號或郵遞區號或地址或電話或手機或e-mail
                        myLeft = 7 + Me.Location.X + Me.TabControl1.Location.X + Me.txCustomerID.Location.X
                        myTop = 23 + Me.Location.Y + Me.TabControl1.Location.Y + Me.TabPage1.Location.Y + sender.Location.Y + sender.Height
                End Select

                '不管傳入何object，只要是內含Name的物件(Form,UserControl,Panel....）,MID去掉ComboBox開結所加入的cbo三個字元
                '用途：判斷是選擇何種資料，如果是數值或貨幣這一類計算，可以直接取代文字框的資料，如frmQB1111的cboUnitPrice...）
                myfrmSelectData = New QBIDPub.frmSelectData(myLeft, myTop, Mid(sender.name, 4))
                ' Mid(name, 4) passes the name without its first three characters, so
                ' "cboCustomerID" becomes "CustomerID" as the picker's data key.
                myfrmSelectData.SetParentForm = Me
                myDataType = sender.name

                ' A target is overwritten only when the picker returns OK with a non-empty DataID.
                ' Customer and site also fill their name labels and pass the current value as
                ' OriDataID; the other pickers start from an empty value.
                Select Case myDataType
                    Case "cboCustomerID"                    '客戶帳號
                        myfrmSelectData.OriDataID = Me.txCustomerID.Text.Trim
                        If myfrmSelectData.ShowDialog = DialogResult.OK Then
                            If myfrmSelectData.DataID <> "" Then
                                Me.txCustomerID.Text = myfrmSelectData.DataID
                                Me.lblCustomerName.Text = myfrmSelectData.DataName
                                Me.txCustomerID.Focus()
                            End If
                        End If
                    Case "cboSiteNo"
                        myfrmSelectData.OriDataID = Me.txSiteNo.Text.Trim
                        If myfrmSelectData.ShowDialog = DialogResult.OK Then
                            If myfrmSelectData.DataID <> "" Then
                                Me.txSiteNo.Text = myfrmSelectData.DataID
                                Me.lblSiteName.Text = myfrmSelectData.DataName
                                Me.txSiteNo.Focus()
                            End If
                        End If
                    Case "cboPayData"                       '付款資料
                        myfrmSelectData.OriDataID = ""
                        If myfrmSelectData.ShowDialog = DialogResult.OK Then
                            If myfrmSelectData.DataID <> "" Then
                                Me.txPayData.Text = myfrmSelectData.DataID
                                Me.txPayData.Focus()
                            End If
                        End If
                    Case "cboQBF240Notes"                   '注意事項
                        myfrmSelectData.OriDataID = ""
                        If myfrmSelectData.ShowDialog = DialogResult.OK Then
                            If myfrmSelectData.DataID <> "" Then
                                Me.txNotes.Text = myfrmSelectData.DataID
                                Me.txNotes.Focus()
                            End If
                        End If
                    Case "cboQBF240Description"             '單品描述
                        myfrmSelectData.OriDataID = ""
                        If myfrmSelectData.ShowDialog = DialogResult.OK Then
                            If myfrmSelectData.DataID <> "" Then
                                Me.txDescription.Text = myfrmSelectData.DataID
                                Me.txDescription.Focus()
                            End If
                        End If

                    Case "cboQBF240CustComment"             '客戶問題詢問/意見
                        myfrmSelectData.OriDataID = ""
                        If myfrmSelectData.ShowDialog = DialogResult.OK Then
                            If myfrmSelectData.DataID <> "" Then
                                Me.txCustComment.Text = myfrmSelectData.DataID
                                Me.txCustComment.Focus()
                            End If
                        End If

                End Select
                ' The picker is shown with ShowDialog, so it is disposed explicitly after use.
                myfrmSelectData.Dispose()


        End Select
    End Sub

#End Region

#Region " 按下Enter Tab跳格 "


    ''' <summary>
    ''' Enter or Down moves focus forward and Up moves it back; the "+" prefix is Shift in SendKeys
    ''' notation.
    ''' </summary>
    Private Sub txBillDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txREmail.KeyDown, txRMobile.KeyDown, txRTel.KeyDown, txRAddress.KeyDown, txRName.KeyDown, txDescription.KeyDown, txCustComment.KeyDown, txBillDate.KeyDown, txBillNo.KeyDown, txCustomerID.KeyDown, txPayData.KeyDown, txNotes.KeyDown, txSiteNo.KeyDown, txSumFreight.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                SendKeys.Send("{TAB}")
            Case Keys.Up
                SendKeys.Send("+{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Sets the bill state code: contact 1; receive 2, or 4 if already sent; send 3, or 4 if
    ''' already received; finish 5; give up 6. Earlier stages without a date are stamped with the
    ''' current time, so later stages imply the earlier ones.
    ''' </summary>
    Private Sub butContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFinish.Click, butSend.Click, butReceive.Click, butContact.Click, butGiveUp.Click
        Dim mybutName As MyXPButton.MyXPButton
        Dim myCause As Integer

        myCause = 0
        mybutName = sender
        Select Case mybutName.Name
            Case "butContact"      '接觸
                Me.lblContactDate.Text = Now
                myCause = 1
            Case "butReceive"      '收件單
                Me.lblReceiveDate.Text = Now
                If Me.lblContactDate.Text = "" Then Me.lblContactDate.Text = Now
                If Me.lblSendDate.Text = "" Then
                    myCause = 2
                Else
                    myCause = 4
                End If
            Case "butSend"         '出貨
                Me.lblSendDate.Text = Now
                If Me.lblContactDate.Text = "" Then Me.lblContactDate.Text = Now
                If Me.lblReceiveDate.Text = "" Then
                    myCause = 3
                Else
                    myCause = 4
                End If
            Case "butFinish"       '結案
                If Me.lblContactDate.Text = "" Then Me.lblContactDate.Text = Now
                If Me.lblReceiveDate.Text = "" Then Me.lblReceiveDate.Text = Now
                If Me.lblSendDate.Text = "" Then Me.lblSendDate.Text = Now
                Me.lblFinishDate.Text = Now
                myCause = 5
            Case "butGiveUp"       '放棄
                If Me.lblContactDate.Text = "" Then Me.lblContactDate.Text = Now
                If Me.lblReceiveDate.Text = "" Then Me.lblReceiveDate.Text = Now
                If Me.lblSendDate.Text = "" Then Me.lblSendDate.Text = Now
                Me.lblFinishDate.Text = Now
                myCause = 6
        End Select
        ' Writing the state raises TextChanged, which updates cboBillState and its labels through
        ' MyBillState. EndCurrentEdit then commits the dates and state into the bound row.
        Me.txBillState.Text = myCause
        MyButtonEnabled()
        Me.bmMaster.EndCurrentEdit()
    End Sub

    Private Sub txBillState_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txBillState.TextChanged
        MyBillState()
    End Sub
    Private Sub MyBillState()
        Dim mycboBillState As Integer

        ' Non-numeric text maps to index 0. A numeric value is used directly as SelectedIndex, so
        ' it must be a valid index into cboBillState's items.
        mycboBillState = IIf(IsNumeric(Me.txBillState.Text), Me.txBillState.Text, 0)
        Me.cboBillState.SelectedIndex = mycboBillState
        Me.lblBillState.Text = Me.cboBillState.SelectedItem
        Me.lblBillStateName.Text = Me.cboBillState.SelectedItem

    End Sub
    ''' <summary>
    ''' Buttons are enabled only in Edit or FinishUp mode, and each one stays enabled only while its
    ''' date label is blank. Array slots 1 and 2 hold send and receive. Finish and give-up share
    ''' slot 3, so once the finish date is set (both buttons set it), both are disabled.
    ''' </summary>
    Private Sub MyButtonEnabled()
        Dim myButtonEnabled(3) As Boolean
        Select Case Me.CurrActionMode
            Case WINBase.FormActionMode.Edit, WINBase.FormActionMode.FinishUp
                myButtonEnabled(0) = (Me.lblContactDate.Text = "")
                myButtonEnabled(1) = (Me.lblSendDate.Text = "")
                myButtonEnabled(2) = (Me.lblReceiveDate.Text = "")
                myButtonEnabled(3) = (Me.lblFinishDate.Text = "")
            Case Else
                myButtonEnabled(0) = False
                myButtonEnabled(1) = False
                myButtonEnabled(2) = False
                myButtonEnabled(3) = False
        End Select
        Me.butContact.Enabled = myButtonEnabled(0)
        Me.butSend.Enabled = myButtonEnabled(1)
        Me.butReceive.Enabled = myButtonEnabled(2)
        Me.butFinish.Enabled = myButtonEnabled(3)
        Me.butGiveUp.Enabled = myButtonEnabled(3)
    End Sub

    ''' <summary>
    ''' Moving to another record changes which dates are filled, so button states are recomputed.
    ''' </summary>
    Private Sub bmMaster_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmMaster.PositionChanged
        MyButtonEnabled()
    End Sub

    Private Sub cboPayMode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayMode.SelectionChangeCommitted
        Dim FillPayData As String
        ' A template is filled in only when the pay data is blank or only whitespace, so text
        ' already typed is never replaced. Index 5 and any unlisted index leave the field empty.
        If Me.txPayData.Text.Trim = "" Then
            Me.txPayData.Text = ""
            FillPayData = ""
            Select Case cboPayMode.SelectedIndex
                Case 0 '轉帳
                    FillPayData = "轉帳銀行：" & ControlChars.NewLine & "銀行帳號："
                Case 1 '票號
                    FillPayData = "票號："
                Case 2 '貨運
                    FillPayData = "貨運："
                Case 3 '親交
                    FillPayData = "地點：" & ControlChars.NewLine & "時間："
                Case 4 '信用卡號
                    FillPayData = "卡號："
                Case 5 '其他
            End Select
            Me.txPayData.Text = FillPayData
        End If
    End Sub

#End Region

#Region " 訂單編號檢查並新增 "

    ''' <summary>
    ''' Browse and Print skip validation. FinishUp falls through and is checked like the edit modes.
    ''' </summary>
    Private Sub txBillNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txBillNo.Validating
        Select Case Me.CurrActionMode
            Case WINBase.FormActionMode.Browse, WINBase.FormActionMode.Print
                Exit Sub
            Case WINBase.FormActionMode.FinishUp
        End Select
        Dim strBillNo As String
        Dim Pos As Integer
        Dim OldBillNo As String
        strBillNo = UCase(Me.txBillNo.Text.Trim)
        If strBillNo <> "" Then
            ' Outside Audit mode, a bill number equal to the stored value (compared uppercased and
            ' trimmed) is accepted without a check or save. A DBNull stored value leaves OldBillNo
            ' empty, so any typed number counts as changed.
            If Me.CurrActionMode <> WINBase.FormActionMode.Audit Then
                Pos = Me.bmMaster.Position
                If Not TypeOf Me.dsQBF240.Tables("QBF240").Rows(Pos).Item("BillNo") Is DBNull Then
                    OldBillNo = UCase(CStr(Me.dsQBF240.Tables("QBF240").Rows(Pos).Item("BillNo"))).Trim
                End If
                If strBillNo = OldBillNo Then
                    Exit Sub
                End If
            End If
            If Not objQBF240.CheckBillNo(strBillNo) Then
                ShowErrorMessage("訂單編號輸入重覆")
                ' CancelCurrentEdit reverts all pending edits of the current row, not only the
                ' bill number. In Audit mode only the text is cleared, so the next validation
                ' checks again. Setting e.Cancel keeps focus in the field.
                If Me.CurrActionMode <> WINBase.FormActionMode.Audit Then
                    Me.bmMaster.CancelCurrentEdit()
                Else
                    Me.txBillNo.Text = ""         '如此才可以再次進入檢查
                End If
                e.Cancel = True
                Exit Sub
            End If
        Else
            '自動新增訂單編號為10個字以上，Server 會自動判斷。
            Me.txBillNo.Text = objQBF240.AddBillNo(Me.txBillDate.Text)
        End If
        '只要訂單編號有改變，就先自動update，藉以先隔開錯誤處理的程式碼。
        '如不這樣作，會自動call MyBase.Form_BeforeUpdate,再call MyBase.Form_AfterUpdate
        '在call Form_AfterUpdate時，如沒有[訂單編號]，不會去讀取訂單編號的資料
        SaveMasterData()

    End Sub

#End Region


End Class
