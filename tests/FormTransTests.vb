Imports Xunit
Imports WELVONO

''' <summary>
''' The master/detail screens (bills, purchases, listings, winning bids, returns) driven as a user
''' would, and the rules they rest on. Codes start with "FT". They have a database of their own
''' (IClassFixture): the bill screen hides Add and Modify past 10 bills, so the bills these
''' tests make stay at 10 or fewer.
''' </summary>
<Collection("Db")>
Public Class FormTransTests
    Implements IClassFixture(Of DbFixture)

    ' The detail lines of a form's grid, as the grid's new row and cell edits reach them.
    Private Shared Function Lines(ByVal f As Form) As CurrencyManager
        ' The binding manager is looked up with the grid's own DataSource and DataMember.
        ' BindingContext hands back the same CurrencyManager for the same pair, so rows added or
        ' read through it are the rows the grid shows and edits.
        Dim g As DataGrid = Ctl(Of DataGrid)(f, "DataGrid1")
        Return CType(f.BindingContext(g.DataSource, g.DataMember), CurrencyManager)
    End Function

    Private Shared Sub AddLine(ByVal f As Form, ByVal ParamArray pairs() As Object)
        ' Name/value pairs alternate, so an odd count fails on pairs(i + 1). For example,
        ' ("ItemNo", "FTI1", "QTY", 2, "Price", 150) fills three columns of one new line.
        Dim cm As CurrencyManager = Lines(f)
        ' AddNew appends a row and makes it Current, so the cast below reaches the new line and
        ' not the selected one.
        cm.AddNew()
        Dim r As DataRowView = CType(cm.Current, DataRowView)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            r(CStr(pairs(i))) = pairs(i + 1)
        Next
        ' EndCurrentEdit commits the new row into the table; until then the form's totals and the
        ' save do not see it. Pump then lets the handlers queued by the commit run.
        cm.EndCurrentEdit()
        Pump()
    End Sub

    ' X's own mouse and key events (xdotool), as a user's reach the form.
    Private Shared Sub Xdo(ByVal args As String)
        ' WaitForExit only means xdotool has sent its events. X delivers them to the form later,
        ' so the loop pumps ten times with 30 ms between, about 300 ms, before the next step.
        Diagnostics.Process.Start("xdotool", args).WaitForExit()
        For intLoop As Integer = 1 To 10
            Pump()
            Threading.Thread.Sleep(30)
        Next
    End Sub

    ' A line typed into the grid as a user does: a click on its new-row line, then the values with
    ' Tab between ("" passes a cell); the last cell is not left.
    Private Shared Sub TypeLine(ByVal f As Form, ByVal ParamArray values() As String)
        Dim g As DataGrid = Ctl(Of DataGrid)(f, "DataGrid1")
        ' The row index equal to the line count is the grid's empty new-row line, just past the
        ' last line; with no lines that is row 0. The click lands 5 pixels inside its first cell.
        ' The point is converted to screen coordinates because xdotool moves the real pointer.
        Dim rct As Drawing.Rectangle = g.GetCellBounds(Lines(f).Count, 0)
        Dim pt As Drawing.Point = g.PointToScreen(New Drawing.Point(rct.X + 5, rct.Y + 5))
        Xdo("mousemove " & pt.X & " " & pt.Y & " click 1")
        For intLoop As Integer = 0 To values.Length - 1
            ' A Tab goes before every value but the first, so values(i) lands in column i. An
            ' empty value still moves one cell. No Tab follows the last value, so that cell stays
            ' in edit.
            If intLoop > 0 Then Xdo("key Tab")
            If values(intLoop) <> "" Then Xdo("type " & values(intLoop))
        Next
    End Sub

    ' Clicks one of the form's own buttons (MyXPButton).
    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        Dim b As Control = Ctl(Of Control)(f, name)
        ' The protected OnClick is invoked through reflection, so the button's Click handlers run
        ' as on a press without needing the pointer. Pump lets whatever the handler posts finish
        ' before the test goes on.
        b.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
        Pump()
    End Sub

    ' Types into a box as a user does: the text comes with a key held down, and goes into the row
    ' when the box is left.
    Private Shared Sub Key(ByVal f As Form, ByVal name As String, ByVal text As String)
        Dim c As TextBox = Ctl(Of TextBox)(f, name)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' Focus first, so that the form's key handlers and the validation below act on the box as
        ' the active control.
        c.Focus()
        GetType(Control).GetMethod("OnKeyDown", flags).Invoke(c, {New KeyEventArgs(Keys.A)})
        ' Modified is set after the text because assigning Text from code leaves Modified False,
        ' and the key pair around it mimics a user typing.
        c.Text = text
        c.Modified = True
        GetType(Control).GetMethod("OnKeyUp", flags).Invoke(c, {New KeyEventArgs(Keys.A)})
        ' ValidateChildren raises validation on the form's controls, which is where the typed
        ' value reaches the bound row and the form's lookups run.
        f.ValidateChildren()
        Pump()
    End Sub

    Private Shared Function Db(ByVal sql As String) As String
        ' Convert.ToString gives an empty string for a null result or a missing row, so "no row"
        ' compares as "" in the assertions.
        Return Convert.ToString(Scalar(sql))
    End Function

    <Fact>
    Public Sub Bill_AddWithCustomerAndLine()
        AddCustomer("FTC1", "陳大文")
        ' Stored with no address, phone, mobile or mail.
        Exec("UPDATE QBF110 SET Address1 = NULL, TEL1 = NULL, Mobile = NULL, Email = NULL WHERE CustomerID = 'FTC1'")
        AddItem("FTI1", "藍色杯子")
        FormDriver.Run(Sub()
                           Dim f As frmQBF240 = Open(Of frmQBF240)()
                           ' Item mode: the line's item can open the item picker, which the Answer
                           ' set below handles.
                           Ctl(Of RadioButton)(f, "rOpenItem").Checked = True
                           Press(f, "tbAdd")
                           ' The date is keyed into the new bill; the number asserted next is its
                           ' year, month and day digits followed by 001.
                           Key(f, "txBillDate", "2031/3/4")
                           ' The number comes from the date, and the bill is saved at once.
                           Assert.Equal("20310304001", Ctl(Of TextBox)(f, "txBillNo").Text)
                           ' The header row is already in the table before any line or customer is
                           ' entered.
                           Assert.Equal("1", Db("SELECT COUNT(*) FROM QBF240 WHERE BillNo = '20310304001'"))
                           Key(f, "txCustomerID", "FTC1")
                           Assert.Contains("是否要將客戶資料填入收件人資訊中?", Messages)
                           ' The customer code typed into the box is looked up, and its name is
                           ' shown in the label.
                           Assert.Equal("陳大文", Ctl(Of Label)(f, "lblCustomerName").Text)
                           ' The recipient box is checked with its own tab page shown and pumped.
                           Ctl(Of TabControl)(f, "TabControl1").SelectedTab = Ctl(Of TabPage)(f, "TabPage3")
                           Pump()
                           Assert.Equal("陳大文", Ctl(Of TextBox)(f, "txRName").Text)
                           Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 0
                           Key(f, "txSumFreight", "60")
                           FormDriver.Answer = Function(d As Form)
                                                   ' During AddLine the item picker may open; Cancel
                                                   ' closes it and leaves the item and price set by the
                                                   ' test.
                                                   If Not TypeOf d Is QBIDPub.frmSelectData Then Return False
                                                   d.DialogResult = DialogResult.Cancel
                                                   Return True
                                               End Function
                           AddLine(f, "ItemNo", "FTI1", "QTY", 2, "Price", 150)
                           ' The buyer bears the freight: it goes onto the total.
                           Assert.Equal("360", Ctl(Of TextBox)(f, "txSumAMT").Text)
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        ' Two at 150 make the single line's 300. The receivable asserted next is 300 plus the 60
        ' freight, which is 360.
        Assert.Equal("300", Db("SELECT SUM(SaleAMT) FROM QBF250 WHERE BillNo = '20310304001'"))
        Assert.Equal("360", Db("SELECT ARAMT FROM QBF240 WHERE BillNo = '20310304001'"))
        Assert.Equal("FTC1", Db("SELECT CustomerID FROM QBF240 WHERE BillNo = '20310304001'"))
        Assert.Equal("2031/03/04", Db("SELECT CONVERT(varchar, BillDate, 111) FROM QBF240 WHERE BillNo = '20310304001'"))
    End Sub

    ' Modify splits the seller's freight over the lines by amount; saving without a customer asks
    ' first; 退貨 turns the bill into a return and clears its receivable.
    <Fact>
    Public Sub Bill_FreightAndReturn()
        AddItem("FTI2", "紅色杯子")
        ' The bill has no customer, so the save later asks first. SumFreight is 100 and ForBuyer
        ' is 0, and it stays open in Modify to be split.
        Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, BillState, SumFreight, ForBuyer, ARAMT, SiteNo) VALUES ('FTB2', @p0, NULL, '0', 100, 0, 0, '1')", #3/5/2031#)
        For Each amt As Integer In {700, 200, 100}
            ' SEQ is amt \ 100, so the lines get SEQ 7, 2 and 1 for amounts 700, 200 and 100.
            Exec("INSERT INTO QBF250 (BillNo, SEQ, ItemNo, Price, QTY, SaleAMT, LotNo) VALUES ('FTB2', @p0, 'FTI2', @p1, 1, @p1, '')", amt \ 100, amt)
        Next
        FormDriver.Run(Sub()
                           Dim f As frmQBF240 = Open(Of frmQBF240)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTB2"
                           Pump()
                           Press(f, "tbModify")
                           ' The lines come back in SEQ order, 1, 2 and 7, with amounts 100, 200
                           ' and 700. The 100 freight splits by share of the 1000 total:
                           ' 100×100/1000 is 10, 200 gives 20 and 700 gives 70.
                           Assert.Equal({"10", "20", "70"}, Enumerable.Range(0, 3).Select(Function(i) CStr(CType(Lines(f).List(i), DataRowView)("Freight"))).ToArray())
                           ' With ForBuyer 0 the freight is not added: total and receivable are
                           ' both the 1000 of the lines, unlike the 360 of the buyer-paid bill
                           ' above.
                           Assert.Equal("1000", Ctl(Of TextBox)(f, "txSumAMT").Text)
                           Assert.Equal("1000", Ctl(Of TextBox)(f, "txARAMT").Text)
                           Press(f, "tbSave")
                           Assert.Contains("您的客戶帳號尚未輸入，是否仍要儲存？", Messages)
                           ' The return button runs only after the save that the confirmation
                           ' allowed; its completion message is asserted next.
                           Click(f, "butBack")
                           Assert.Contains("轉檔完成!!", Messages)
                           f.Close()
                       End Sub)
        ' The three saved shares add back to the whole freight: 10 + 20 + 70 = 100.
        Assert.Equal("100", Db("SELECT SUM(Freight) FROM QBF250 WHERE BillNo = 'FTB2'"))
        ' One return line per bill line. The return header is found through its Notes, which hold
        ' the bill number.
        Assert.Equal("3", Db("SELECT COUNT(*) FROM QBF570 r INNER JOIN QBF560 b ON r.BackNo = b.BackNo WHERE b.Notes = 'FTB2'"))
        Assert.Equal("0", Db("SELECT ARAMT FROM QBF240 WHERE BillNo = 'FTB2'"))
    End Sub

    ' The stage the bill is at, then which of its dates are set (contact, receive, send, finish).
    Private Shared Function Stage(ByVal f As Form) As String
        ' Gives the state text, a space, then for the four date labels in order either the letter
        ' of "CRSF" at that position or "-". For example, state 3 with contact and send dates set
        ' gives "3 C-S-".
        Return Ctl(Of TextBox)(f, "txBillState").Text & " " & String.Concat(
            {"lblContactDate", "lblReceiveDate", "lblSendDate", "lblFinishDate"}.Select(Function(d, i) If(Ctl(Of Label)(f, d).Text = "", "-", "CRSF"(i))))
    End Function

    ' Presses a stage button, which must be enabled, and gives the stage it leaves.
    Private Shared Function StageButton(ByVal f As Form, ByVal button As String) As String
        ' The button must be enabled before the press and disabled after it, so each press is
        ' checked to be a single step.
        Assert.True(Ctl(Of Control)(f, button).Enabled, button & " is disabled")
        Click(f, button)
        Assert.False(Ctl(Of Control)(f, button).Enabled, button & " stays enabled")
        Return Stage(f)
    End Function

    ' The stage buttons on the 處理進度 page set the state and the dates: a stage fills in the
    ' dates of the stages before it left empty, and paid and sent together make state 4. Two bills
    ' go through every button and every state; the state and the dates are saved.
    <Fact>
    Public Sub Bill_StageButtons()
        For Each billNo As String In {"FTS1", "FTS2"}
            ' Both bills start at state 0 with no dates, no customer and no freight.
            Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, BillState, SumFreight, ForBuyer, ARAMT, SiteNo) VALUES (@p0, @p1, NULL, '0', 0, 1, 0, '1')", billNo, #5/6/2031#)
        Next
        FormDriver.Run(Sub()
                           Dim f As frmQBF240 = Open(Of frmQBF240)()
                           ' The stage buttons and date labels are read with their tab page shown.
                           Ctl(Of TabControl)(f, "TabControl1").SelectedTab = Ctl(Of TabPage)(f, "TabPage2")
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTS1"
                           Pump()
                           Assert.Equal("0 ----", Stage(f))
                           Press(f, "tbModify")
                           ' From state 0, send jumps to 3 and also fills the empty contact date,
                           ' but not the receive date.
                           Assert.Equal("3 C-S-", StageButton(f, "butSend"))
                           ' Received after sent gives the combined state 4, whose name is checked
                           ' next, and fills the receive date.
                           Assert.Equal("4 CRS-", StageButton(f, "butReceive"))
                           Assert.Equal("已收款-已寄貨", Ctl(Of Label)(f, "lblBillStateName").Text)
                           Assert.Equal("5 CRSF", StageButton(f, "butFinish"))
                           ' After finish, give-up is no longer offered.
                           Assert.False(Ctl(Of Control)(f, "butGiveUp").Enabled)
                           Press(f, "tbSave")

                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTS2"
                           Pump()
                           Press(f, "tbModify")
                           ' On the second bill the path runs contact (1), receive (2), then
                           ' give-up (6). Give-up fills the send and finish dates that were still
                           ' empty.
                           Assert.Equal("1 C---", StageButton(f, "butContact"))
                           Assert.Equal("2 CR--", StageButton(f, "butReceive"))
                           Assert.Equal("6 CRSF", StageButton(f, "butGiveUp"))
                           ' After give-up, finish is no longer offered.
                           Assert.False(Ctl(Of Control)(f, "butFinish").Enabled)
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        ' Each pair is a bill number and its expected saved state; both bills must also have all
        ' four dates stored.
        For Each bill In {({"FTS1", "5"}), ({"FTS2", "6"})}
            Assert.Equal(bill(1), Db("SELECT BillState FROM QBF240 WHERE BillNo = '" & bill(0) & "'"))
            Assert.Equal("1", Db("SELECT COUNT(*) FROM QBF240 WHERE BillNo = '" & bill(0) & "' AND ContactDate IS NOT NULL AND ReceiveDate IS NOT NULL AND SendDate IS NOT NULL AND FinishDate IS NOT NULL"))
        Next
    End Sub

    ' Winning bids are entered in Modify and saved; 結轉訂單 turns each into a bill of today.
    <Fact>
    Public Sub Bids_SaveAndShiftToBills()
        AddItem("FTI3", "綠色杯子")
        AddCustomer("FTC3", "林小華")
        ' The listing's start price is 120; no winning bid line exists yet.
        Exec("INSERT INTO QBF340 (SiteNo, BidNo, ItemNo, Days, StartDate, EndDate, StartPrice, BidQTY) VALUES ('1', 'FTL3', 'FTI3', 7, @p0, @p1, 120, 5)", #3/1/2031#, #3/8/2031#)
        FormDriver.Run(Sub()
                           Dim f As frmQBF350 = Open(Of frmQBF350)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTL3"
                           Pump()
                           Press(f, "tbModify")
                           ' The price falls back to the start price.
                           AddLine(f, "CustomerID", "FTC3", "QTY", 2)
                           Assert.Equal("240", Ctl(Of TextBox)(f, "txSumEndAMT").Text)
                           Press(f, "tbSave")
                           ' Shift runs on the saved listing and turns its winning bid into a
                           ' bill, checked after the form closes.
                           Click(f, "butShift")
                           ' After a query that finds no listing, 結轉訂單 has nothing to turn.
                           Messages.Clear()
                           ' The query dialog is answered with a range that matches no listing, so
                           ' the form ends with nothing selected.
                           FormDriver.Answer = Query("txBegID", "FTNONE", "txEndID", "FTNONE")
                           Press(f, "tbQuery")
                           Click(f, "butShift")
                           ' A shift with no listing raises no message box at all.
                           Assert.Empty(Messages)
                           f.Close()
                       End Sub)
        ' The bid line records the number of the bill it was shifted into, and that number begins
        ' with today's date digits.
        Dim billNo As String = Db("SELECT BillNo FROM QBF350 WHERE BidNo = 'FTL3'")
        Assert.StartsWith(Format(Today, "yyyyMMdd"), billNo)
        Assert.Equal("FTC3", Db("SELECT CustomerID FROM QBF240 WHERE BillNo = '" & billNo & "'"))
        ' The bill line carries the bid's amount of 240.
        Assert.Equal("240", Db("SELECT SaleAMT FROM QBF250 WHERE BillNo = '" & billNo & "'"))
    End Sub

    ' A query that finds no return leaves the form usable: a new return gets its number from the
    ' date and takes its lines.
    <Fact>
    Public Sub Return_AddAfterEmptyQuery()
        AddItem("FTI5", "白色杯子")
        FormDriver.Run(Sub()
                           Dim f As frmQBF560 = Open(Of frmQBF560)()
                           FormDriver.Answer = Query("txBegID", "FTNONE", "txEndID", "FTNONE")
                           Press(f, "tbQuery")
                           ' The empty query leaves the detail grid with no lines, and Add still
                           ' works after it.
                           Assert.Equal(0, Lines(f).Count)
                           Press(f, "tbAdd")
                           Key(f, "txBackDate", "2031/6/7")
                           ' As with bills, the number is the return date's digits followed by
                           ' 001.
                           Assert.Equal("20310607001", Ctl(Of TextBox)(f, "txBackNo").Text)
                           AddLine(f, "ItemNo", "FTI5", "QTY", 1, "AMT", 80)
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("80", Db("SELECT SUM(AMT) FROM QBF570 WHERE BackNo = '20310607001'"))
    End Sub

    ' A new purchase: its number comes from the date and it is saved at once; the supplier is
    ' looked up by its code; the lines, entered once the header is saved, make the total and the
    ' payable.
    <Fact>
    Public Sub Purchase_AddWithSupplierAndLines()
        AddItem("FTI6", "黃色杯子")
        Exec("INSERT INTO QBF120 (SupplierID, SupplierName) VALUES ('FTS6', '大同批發')")
        FormDriver.Run(Sub()
                           Dim f As frmQBF260 = Open(Of frmQBF260)()
                           Press(f, "tbAdd")
                           Key(f, "txPurchaseDate", "2031/4/5")
                           ' The purchase number comes from its date, and the next line shows the
                           ' header row is already stored.
                           Assert.Equal("20310405001", Ctl(Of TextBox)(f, "txPurchaseNo").Text)
                           Assert.Equal("1", Db("SELECT COUNT(*) FROM QBF260 WHERE PurchaseNo = '20310405001'"))
                           Key(f, "txSupplierID", "FTS6")
                           ' The supplier code typed into the box is looked up, and its name is
                           ' shown in the label.
                           Assert.Equal("大同批發", Ctl(Of Label)(f, "lblSupplierName").Text)
                           AddLine(f, "ItemNo", "FTI6", "QTY", 3, "Price", 40)
                           AddLine(f, "ItemNo", "FTI6", "QTY", 1, "Price", 50)
                           ' 3 × 40 = 120 and 1 × 50 = 50, so the total is 170.
                           Assert.Equal("170", Ctl(Of TextBox)(f, "txPurchaseAMT").Text)
                           Key(f, "txPaymentAMT", "20")
                           ' The payable is the 170 total less the 20 paid.
                           Assert.Equal("150", Ctl(Of TextBox)(f, "txAPAMT").Text)
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("170", Db("SELECT SUM(AMT) FROM QBF270 WHERE PurchaseNo = '20310405001'"))
        ' Supplier, payable and date are joined into one string, so a single query checks all
        ' three.
        Assert.Equal("FTS6 150 2031/04/05", Db("SELECT SupplierID + ' ' + CONVERT(varchar, APAMT) + ' ' + CONVERT(varchar, PurchaseDate, 111) FROM QBF260 WHERE PurchaseNo = '20310405001'"))
    End Sub

    ' Saving a purchase without a supplier asks first: No keeps it in hand, unsaved; Yes saves it.
    <Fact>
    Public Sub Purchase_SaveWithoutSupplierAsks()
        AddItem("FTI7", "橘色杯子")
        ' The purchase has no supplier, so every save asks first.
        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES ('FTP7', @p0, 0, 0, 0, 0)", #4/6/2031#)
        FormDriver.Run(Sub()
                           Dim f As frmQBF260 = Open(Of frmQBF260)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTP7"
                           Pump()
                           Press(f, "tbModify")
                           AddLine(f, "ItemNo", "FTI7", "QTY", 2, "Price", 30)
                           ' The confirmation is answered No.
                           FormDriver.MessageAnswer = DialogResult.No
                           Press(f, "tbSave")
                           Assert.Contains("您的廠商代號尚未輸入，是否仍要儲存？", Messages)
                           ' Save still enabled shows the form is still in its edit, and the count
                           ' next shows no line was written.
                           Assert.True(CType(Ctl(Of ToolStrip)(f, "tbMain").Items("tbSave"), ToolStripButton).Enabled)
                           Assert.Equal("0", Db("SELECT COUNT(*) FROM QBF270 WHERE PurchaseNo = 'FTP7'"))
                           FormDriver.MessageAnswer = DialogResult.Yes
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        ' Once answered Yes, the one line of 2 × 30 = 60 is saved.
        Assert.Equal("60", Db("SELECT SUM(AMT) FROM QBF270 WHERE PurchaseNo = 'FTP7'"))
    End Sub

    ' Lines typed into a new purchase and saved at once (the last cell not left) are saved whole.
    <Fact>
    Public Sub Purchase_LinesTypedThenSaved()
        AddItem("FTI11", "米色杯子")
        Exec("INSERT INTO QBF120 (SupplierID, SupplierName) VALUES ('FTS11', '米行')")
        FormDriver.Run(Sub()
                           Dim f As frmQBF260 = Open(Of frmQBF260)()
                           Press(f, "tbAdd")
                           Key(f, "txPurchaseDate", "2031/4/12")
                           Key(f, "txSupplierID", "FTS11")
                           ' The cells go item, a skipped cell, 30, then 3. The saved line shows
                           ' quantity 3 and amount 90, so 30 is the price and the amount is price
                           ' times quantity.
                           TypeLine(f, "FTI11", "", "30", "3")
                           ' The save comes while the last cell is still in edit; that line must
                           ' still be saved whole.
                           Press(f, "tbSave")
                           Press(f, "tbModify")
                           ' A second line, 40 × 2 = 80, is typed in a later Modify, so the two
                           ' lines are 170 in all.
                           TypeLine(f, "FTI11", "", "40", "2")
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        ' MIN and MAX of the line strings pick the two lines in text order, "2 80" before "3 90",
        ' so the check does not depend on their row order.
        Assert.Equal("FTI11 2 80,FTI11 3 90", Db("SELECT MIN(ItemNo + ' ' + CONVERT(varchar, QTY) + ' ' + CONVERT(varchar, AMT)) + ',' + MAX(ItemNo + ' ' + CONVERT(varchar, QTY) + ' ' + CONVERT(varchar, AMT)) FROM QBF270 WHERE PurchaseNo = '20310412001'"))
        Assert.Equal("170", Db("SELECT PurchaseAMT FROM QBF260 WHERE PurchaseNo = '20310412001'"))
    End Sub

    ' In item mode a double-click on a line opens the item picker once: the item picked gives the
    ' line its code and price.
    <Fact>
    Public Sub Bill_LineFromItemPicker()
        AddItem("FTI10", "棕色杯子")
        Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, BillState, SumFreight, ForBuyer, ARAMT, SiteNo) VALUES ('FTB10', @p0, NULL, '0', 0, 1, 0, '1')", #4/9/2031#)
        Dim intPicked As Integer = 0
        FormDriver.Run(Sub()
                           Dim f As frmQBF240 = Open(Of frmQBF240)()
                           Ctl(Of RadioButton)(f, "rOpenItem").Checked = True
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTB10"
                           Pump()
                           Press(f, "tbModify")
                           ' This first answer cancels the picker that AddLine may open, so that
                           ' opening does not count below.
                           FormDriver.Answer = Function(d As Form)
                                                   If Not TypeOf d Is QBIDPub.frmSelectData Then Return False
                                                   d.DialogResult = DialogResult.Cancel
                                                   Return True
                                               End Function
                           AddLine(f, "ItemNo", "FTI10", "QTY", 1)
                           ' The price is forced to 0, so a non-zero saved price can only have
                           ' come through the pick.
                           CType(Lines(f).Current, DataRowView)("Price") = 0
                           ' Counts every picker that opens: the first is confirmed with its OK
                           ' button and any later one is cancelled. The count checked at the end
                           ' must be 1.
                           FormDriver.Answer = Function(d As Form)
                                                   If Not TypeOf d Is QBIDPub.frmSelectData Then Return False
                                                   intPicked += 1
                                                   If intPicked = 1 Then
                                                       Ctl(Of Button)(d, "bnOK").PerformClick()
                                                   Else
                                                       d.DialogResult = DialogResult.Cancel
                                                   End If
                                                   Return True
                                               End Function
                           ' The protected OnDoubleClick is invoked through reflection, so the
                           ' grid's double-click handler runs as on a real double-click.
                           GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of DataGrid)(f, "DataGrid1"), {EventArgs.Empty})
                           Pump()
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal(1, intPicked)
        ' The saved price is 100, not the 0 set above, so the picked item replaced both code and
        ' price.
        Assert.Equal("FTI10 100", Db("SELECT ItemNo + ' ' + CONVERT(varchar, Price) FROM QBF250 WHERE BillNo = 'FTB10'"))
    End Sub

    ' A purchase whose lines were typed into the grid, then its number cleared in 修改, takes a new
    ' number from its date, and a bill renamed twice in one 修改 takes the last: both keep their
    ' lines, and the purchase's total is that of its lines.
    <Fact>
    Public Sub RenameKeepsLines()
        AddItem("FLI2", "藍色杯子")
        AddItem("FLI4", "紫色杯子")
        ' This purchase's number has four characters; the four BackSpaces below empty the box
        ' completely.
        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES ('FLP2', @p0, 0, 0, 0, 0)", #4/8/2031#)
        AddBill("FLB2", #4/9/2031#, Nothing, "FLI2", 100, 200)
        FormDriver.Run(Sub()
                           Dim f As Form = Open(Of frmQBF260)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FLP2"
                           Pump()
                           Press(f, "tbModify")
                           ' 250 × 3 = 750 and 480 × 2 = 960 give the 1710 total checked at the
                           ' end.
                           TypeLine(f, "FLI2", "", "250", "3")
                           TypeLine(f, "FLI4", "", "480", "2")
                           Press(f, "tbSave")
                           Press(f, "tbModify")
                           Dim txNo As TextBox = Ctl(Of TextBox)(f, "txPurchaseNo")
                           Dim pt As Drawing.Point = txNo.PointToScreen(New Drawing.Point(5, 5))
                           ' The number box is clicked, then End and four BackSpaces clear its
                           ' text as a user would.
                           Xdo("mousemove " & pt.X & " " & pt.Y & " click 1")
                           Xdo("key End BackSpace BackSpace BackSpace BackSpace")
                           pt = Ctl(Of TextBox)(f, "txNotes").PointToScreen(New Drawing.Point(5, 5))
                           ' Clicking into the notes box leaves the number box, so its validation
                           ' runs and gives the empty number a new one from the date, ending in
                           ' 001.
                           Xdo("mousemove " & pt.X & " " & pt.Y & " click 1")
                           Assert.Equal("20310408001", Ctl(Of TextBox)(f, "txPurchaseNo").Text)
                           Press(f, "tbSave")
                           f.Close()
                           f = Open(Of frmQBF240)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FLB2"
                           Pump()
                           Press(f, "tbModify")
                           Key(f, "txBillNo", "FLB2X")
                           ' The bill is renamed twice within one Modify; only the last name may
                           ' hold the lines after the save.
                           Key(f, "txBillNo", "FLB2Y")
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("FLI2 250 3,FLI4 480 2", Db("SELECT MIN(ItemNo + ' ' + CONVERT(varchar, Price) + ' ' + CONVERT(varchar, QTY)) + ',' + MAX(ItemNo + ' ' + CONVERT(varchar, Price) + ' ' + CONVERT(varchar, QTY)) FROM QBF270 WHERE PurchaseNo = '20310408001'"))
        Assert.Equal("1710", Db("SELECT PurchaseAMT FROM QBF260 WHERE PurchaseNo = '20310408001'"))
        Assert.Equal("300", Db("SELECT SUM(SaleAMT) FROM QBF250 WHERE BillNo = 'FLB2Y'"))
        ' The lines moved with the header: none stay under the first name or the middle one.
        Assert.Equal("0", Db("SELECT COUNT(*) FROM QBF250 WHERE BillNo IN ('FLB2', 'FLB2X')"))
    End Sub

    ' A purchase whose line is changed right after it was added keeps the line's lot number.
    <Fact>
    Public Sub PurchaseModifiedAfterAddKeepsLots()
        AddItem("FLI3", "綠色杯子")
        FormDriver.Run(Sub()
                           Dim f As frmQBF260 = Open(Of frmQBF260)()
                           Press(f, "tbAdd")
                           Key(f, "txPurchaseDate", "2031/4/10")
                           ' The line is added on the new purchase and saved, which gives it its
                           ' lot number.
                           AddLine(f, "ItemNo", "FLI3", "QTY", 2, "Price", 40)
                           Press(f, "tbSave")
                           Press(f, "tbModify")
                           ' Only the quantity changes, from 2 to 3, and the edit is committed
                           ' before the save.
                           CType(Lines(f).List(0), DataRowView)("QTY") = 3
                           Lines(f).EndCurrentEdit()
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        ' The lot number is the purchase number followed by 001, unchanged by the modify, and the
        ' quantity stored is the new 3.
        Assert.Equal("20310410001001 3", Db("SELECT LotNo + ' ' + CONVERT(varchar, QTY) FROM QBF270 WHERE PurchaseNo = '20310410001'"))
    End Sub
    ' In lot mode an item on a bill line opens the item's lots; the lot picked gives the line its
    ' lot number and cost.
    <Fact>
    Public Sub Bill_LineFromPurchaseLot()
        AddItem("FTI8", "灰色杯子")
        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES ('FTP8', @p0, 90, 0, 0, 90)", #4/7/2031#)
        ' The purchase line is stored with an empty LotNo, a price of 45 and a quantity of 2.
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, Notes) VALUES ('FTP8', 1, 'FTI8', 45, 2, 90, 0, '', 0, '')")
        Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, BillState, SumFreight, ForBuyer, ARAMT, SiteNo) VALUES ('FTB8', @p0, NULL, '0', 0, 1, 0, '1')", #4/8/2031#)
        Dim listed As New List(Of String)
        FormDriver.Run(Sub()
                           Dim f As frmQBF240 = Open(Of frmQBF240)()
                           ' Lot mode: the line's item opens the picker of that item's purchase
                           ' lots.
                           Ctl(Of RadioButton)(f, "rOpenPurchase").Checked = True
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTB8"
                           Pump()
                           Press(f, "tbModify")
                           ' Records the lot number of every row the picker lists, then confirms
                           ' with its OK button.
                           FormDriver.Answer = Function(d As Form)
                                                   If Not TypeOf d Is QBIDPub.frmSelectData Then Return False
                                                   For Each r As DataGridViewRow In d.Controls.OfType(Of DataGridView)().First().Rows
                                                       listed.Add(Convert.ToString(CType(r.DataBoundItem, DataRowView)("LotNo")))
                                                   Next
                                                   d.Controls.OfType(Of Panel)().First().Controls.OfType(Of Button)().First(Function(b) b.Text = "確定").PerformClick()
                                                   Return True
                                               End Function
                           AddLine(f, "ItemNo", "FTI8", "QTY", 1, "Price", 80)
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        ' The lot listed is the purchase number followed by the line's 001, although the stored
        ' LotNo is empty; it is the only lot of this item.
        Assert.Equal({"FTP8001"}, listed.ToArray())
        ' The bill line takes the lot number and a cost of 45, which is the lot's price (90 over
        ' 2), not the 80 sale price of the line.
        Assert.Equal("FTP8001 45", Db("SELECT LotNo + ' ' + CONVERT(varchar, StockCost) FROM QBF250 WHERE BillNo = 'FTB8'"))
    End Sub

    ' A listing: site and item are looked up by their codes, the end date follows the start date
    ' and the days; the query finds it by its item.
    <Fact>
    Public Sub Listing_AddAndQueryByItem()
        AddItem("FTI9", "紫色杯子")
        FormDriver.Run(Sub()
                           Dim f As frmQBF340 = Open(Of frmQBF340)()
                           Press(f, "tbAdd")
                           ' A new listing is given a number as soon as Add is pressed.
                           Dim bidNo As String = Ctl(Of TextBox)(f, "txBidNo").Text
                           Assert.NotEqual("", bidNo)
                           Key(f, "txItemNo", "FTI9")
                           Assert.Equal("紫色杯子", Ctl(Of Label)(f, "lblItemName").Text)
                           Key(f, "txSiteNo", "1")
                           Assert.NotEqual("", Ctl(Of Label)(f, "lblSiteName").Text)
                           Key(f, "txStartDate", "2031/5/1")
                           Key(f, "txDays", "7")
                           ' The end date is seven days after the start, the number of days keyed
                           ' in.
                           Assert.Equal("2031/05/08", Ctl(Of TextBox)(f, "txEndDate").Text)
                           Key(f, "txStartPrice", "120")
                           Press(f, "tbSave")
                           ' The query dialog is answered with an item range of FTI9 alone.
                           FormDriver.Answer = Function(d As Form)
                                                   If Not TypeOf d Is frmQBF340Query Then Return False
                                                   Ctl(Of TextBox)(d, "txBegItemNo").Text = "FTI9"
                                                   Ctl(Of TextBox)(d, "txEndItemNo").Text = "FTI9"
                                                   d.DialogResult = DialogResult.OK
                                                   Return True
                                               End Function
                           Press(f, "tbQuery")
                           Assert.Equal(bidNo, Ctl(Of TextBox)(f, "txBidNo").Text)
                           ' The ID combo's list holds only the one listing the query found.
                           Assert.Equal(1, CType(f.BindingContext(Ctl(Of ComboBox)(f, "cboID").DataSource), CurrencyManager).Count)
                           f.Close()
                       End Sub)
        Assert.Equal("FTI9 2031/05/08 120", Db("SELECT ItemNo + ' ' + CONVERT(varchar, EndDate, 111) + ' ' + CONVERT(varchar, StartPrice) FROM QBF340 WHERE ItemNo = 'FTI9'"))
    End Sub

    ' 刪除 on each master/detail screen takes the document and all its lines out of the database.
    <Theory>
    <InlineData("frmQBF240", "QBF240", "QBF250", "BillNo")>
    <InlineData("frmQBF260", "QBF260", "QBF270", "PurchaseNo")>
    <InlineData("frmQBF350", "QBF340", "QBF350", "BidNo")>
    <InlineData("frmQBF560", "QBF560", "QBF570", "BackNo")>
    Public Sub Document_DeleteWithLines(ByVal screen As String, ByVal head As String, ByVal detail As String, ByVal key As String)
        ' The code, for example "FTDQBF240", serves as item, customer and document number at once,
        ' so each insert can reuse @p0 for all three.
        Dim no As String = "FTD" & head
        AddItem(no, "刪除用杯子")
        AddCustomer(no, "刪除用客戶")
        Select Case head
            Case "QBF240"
                Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, BillState, SumFreight, ForBuyer, ARAMT, SiteNo) VALUES (@p0, @p1, @p0, '0', 0, 1, 0, '1')", no, #7/1/2031#)
            Case "QBF260"
                Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES (@p0, @p1, 0, 0, 0, 0)", no, #7/1/2031#)
            Case "QBF340"
                Exec("INSERT INTO QBF340 (SiteNo, BidNo, ItemNo, Days, StartDate, EndDate, StartPrice, BidQTY) VALUES ('1', @p0, @p0, 7, @p1, @p2, 100, 2)", no, #7/1/2031#, #7/8/2031#)
            Case "QBF560"
                Exec("INSERT INTO QBF560 (BackNo, BackDate, CustomerID, SumAMT, Notes) VALUES (@p0, @p1, @p0, 0, '')", no, #7/1/2031#)
        End Select
        ' Every document gets two detail lines, SEQ 1 and 2; the form must show both before the
        ' delete.
        For seq As Integer = 1 To 2
            Select Case head
                Case "QBF240"
                    Exec("INSERT INTO QBF250 (BillNo, SEQ, ItemNo, Price, QTY, SaleAMT, LotNo) VALUES (@p0, @p1, @p0, 10, 1, 10, '')", no, seq)
                Case "QBF260"
                    Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, Notes) VALUES (@p0, @p1, @p0, 10, 1, 10, 0, '', 0, '')", no, seq)
                Case "QBF340"
                    Exec("INSERT INTO QBF350 (BidNo, SEQ, CustomerID, QTY, EndPrice, EndAMT) VALUES (@p0, @p1, @p0, 1, 100, 100)", no, seq)
                Case "QBF560"
                    Exec("INSERT INTO QBF570 (BackNo, SEQ, ItemNo, QTY, AMT, BillLotNo, Notes) VALUES (@p0, @p1, @p0, 1, 10, '', '')", no, seq)
            End Select
        Next
        FormDriver.Run(Sub()
                           ' The screen is built from its type name, found in the same assembly as
                           ' frmQBF240 under the WELVONO namespace, so one theory covers all four
                           ' screens.
                           Dim f As Form = CType(Activator.CreateInstance(GetType(frmQBF240).Assembly.GetType("WELVONO." & screen)), Form)
                           ' Shown and pumped before selecting, so that the form's load work is
                           ' done.
                           f.Show()
                           Pump()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = no
                           Pump()
                           Assert.Equal(2, Lines(f).Count)
                           Press(f, "tbRemove")
                           ' Exactly one message, the delete confirmation, appears; nothing else
                           ' is asked or reported.
                           Assert.Equal({"確定要刪除此筆資料嗎？"}, Messages.ToArray())
                           f.Close()
                       End Sub)
        ' Both counts are joined as "header lines", so "0 0" means neither the document nor any of
        ' its lines is left.
        Assert.Equal("0 0", Db("SELECT COUNT(*) FROM " & head & " WHERE " & key & " = '" & no & "'") & " " &
                            Db("SELECT COUNT(*) FROM " & detail & " WHERE " & key & " = '" & no & "'"))
    End Sub

    ' Moving with the toolbar writes nothing: three purchases passed with > and the last saved
    ' unchanged keep their dates.
    <Fact>
    Public Sub Purchase_MovesWriteNothing()
        For intDay As Integer = 1 To 3
            AddItem("FTM" & intDay, "移動用杯子")
            ' Three purchases on three days in a row, each with one line, so that the moves have
            ' rows to pass over.
            Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES (@p0, @p1, 10, 0, 0, 10)", "FTM" & intDay, New Date(2031, 8, intDay))
            Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, Notes) VALUES (@p0, 1, @p0, 10, 1, 10, 0, '', 0, '')", "FTM" & intDay)
        Next
        FormDriver.Run(Sub()
                           Dim f As Form = Open(Of frmQBF260)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTM1"
                           Pump()
                           Press(f, "tbNext")
                           ' Two presses of Next move from the first purchase to the third.
                           Press(f, "tbNext")
                           Assert.Equal("FTM3 2031/08/03", Ctl(Of TextBox)(f, "txPurchaseNo").Text & " " & Ctl(Of TextBox)(f, "txPurchaseDate").Text)
                           Press(f, "tbModify")
                           ' Modify and then save with nothing changed.
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        ' MIN gives the first purchase, the CASE picks the second and MAX gives the third. All
        ' three keep the dates they were inserted with, so neither the moves nor the unchanged
        ' save rewrote any of them.
        Assert.Equal("FTM1 2031/08/01,FTM2 2031/08/02,FTM3 2031/08/03", Db("SELECT MIN(PurchaseNo + ' ' + CONVERT(varchar, PurchaseDate, 111)) + ',' + MAX(CASE WHEN PurchaseNo = 'FTM2' THEN PurchaseNo + ' ' + CONVERT(varchar, PurchaseDate, 111) END) + ',' + MAX(PurchaseNo + ' ' + CONVERT(varchar, PurchaseDate, 111)) FROM QBF260 WHERE PurchaseNo LIKE 'FTM%'"))
    End Sub
End Class
