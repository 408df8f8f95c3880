Imports Xunit
Imports WELVONO

''' <summary>
''' The master/detail screens (bills, purchases, listings, winning bids, returns) driven as a user
''' would, and the rules they rest on. Codes start with "FT". They have a database of their own
''' (IClassFixture): the bill screen hides Add past 10 bills, and other tests leave bills.
''' </summary>
<Collection("Db")>
Public Class FormTransTests
    Implements IClassFixture(Of DbFixture)

    ' The detail lines of a form's grid, as the grid's new row and cell edits reach them.
    Friend Shared Function Lines(ByVal f As Form) As CurrencyManager
        Dim g As DataGrid = Ctl(Of DataGrid)(f, "DataGrid1")
        Return CType(f.BindingContext(g.DataSource, g.DataMember), CurrencyManager)
    End Function

    Friend Shared Sub AddLine(ByVal f As Form, ByVal ParamArray pairs() As Object)
        Dim cm As CurrencyManager = Lines(f)
        cm.AddNew()
        Dim r As DataRowView = CType(cm.Current, DataRowView)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            r(CStr(pairs(i))) = pairs(i + 1)
        Next
        cm.EndCurrentEdit()
        Pump()
    End Sub

    ' Clicks one of the form's own buttons (MyXPButton).
    Friend Shared Sub Click(ByVal f As Form, ByVal name As String)
        Dim b As Control = Ctl(Of Control)(f, name)
        b.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
        Pump()
    End Sub

    ' Types into a box as a user does: the text comes with a key held down, and goes into the row
    ' when the box is left.
    Friend Shared Sub Key(ByVal f As Form, ByVal name As String, ByVal text As String)
        Dim c As TextBox = Ctl(Of TextBox)(f, name)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        c.Focus()
        GetType(Control).GetMethod("OnKeyDown", flags).Invoke(c, {New KeyEventArgs(Keys.A)})
        c.Text = text
        c.Modified = True
        GetType(Control).GetMethod("OnKeyUp", flags).Invoke(c, {New KeyEventArgs(Keys.A)})
        f.ValidateChildren()
        Pump()
    End Sub

    Friend Shared Function Db(ByVal sql As String) As String
        Return Convert.ToString(Scalar(sql))
    End Function

    <Fact>
    Public Sub Bill_AddWithCustomerAndLine()
        AddCustomer("FTC1", "陳大文")
        AddItem("FTI1", "藍色杯子")
        FormDriver.Run(Sub()
                           Dim f As frmQBF240 = Open(Of frmQBF240)()
                           Ctl(Of RadioButton)(f, "rOpenItem").Checked = True
                           Press(f, "tbAdd")
                           Key(f, "txBillDate", "2031/3/4")
                           ' The number comes from the date, and the bill is saved at once.
                           Assert.Equal("20310304001", Ctl(Of TextBox)(f, "txBillNo").Text)
                           Assert.Equal("1", Db("SELECT COUNT(*) FROM QBF240 WHERE BillNo = '20310304001'"))
                           Key(f, "txCustomerID", "FTC1")
                           Assert.Contains("是否要將客戶資料填入收件人資訊中?", Messages)
                           Ctl(Of TabControl)(f, "TabControl1").SelectedTab = Ctl(Of TabPage)(f, "TabPage3")
                           Pump()
                           Assert.Equal("陳大文", Ctl(Of TextBox)(f, "txRName").Text)
                           Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 0
                           Key(f, "txSumFreight", "60")
                           FormDriver.Answer = Function(d As Form)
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
        Assert.Equal("300", Db("SELECT SUM(SaleAMT) FROM QBF250 WHERE BillNo = '20310304001'"))
        Assert.Equal("360", Db("SELECT ARAMT FROM QBF240 WHERE BillNo = '20310304001'"))
        Assert.Equal("FTC1", Db("SELECT CustomerID FROM QBF240 WHERE BillNo = '20310304001'"))
        Assert.Equal("2031/03/04", Db("SELECT CONVERT(varchar, BillDate, 111) FROM QBF240 WHERE BillNo = '20310304001'"))
    End Sub

    ' Modify splits the seller's freight over the lines by amount; the stage buttons set the state
    ' and the dates of the stages passed; saving without a customer asks first; 退貨 turns the
    ' bill into a return and clears its receivable.
    <Fact>
    Public Sub Bill_FreightStagesAndReturn()
        AddItem("FTI2", "紅色杯子")
        Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, BillState, SumFreight, ForBuyer, ARAMT, SiteNo) VALUES ('FTB2', @p0, NULL, '0', 100, 0, 0, '1')", #3/5/2031#)
        For Each amt As Integer In {700, 200, 100}
            Exec("INSERT INTO QBF250 (BillNo, SEQ, ItemNo, Price, QTY, SaleAMT, LotNo) VALUES ('FTB2', @p0, 'FTI2', @p1, 1, @p1, '')", amt \ 100, amt)
        Next
        FormDriver.Run(Sub()
                           Dim f As frmQBF240 = Open(Of frmQBF240)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTB2"
                           Pump()
                           Press(f, "tbModify")
                           Assert.Equal({"10", "20", "70"}, Enumerable.Range(0, 3).Select(Function(i) CStr(CType(Lines(f).List(i), DataRowView)("Freight"))).ToArray())
                           Assert.Equal("1000", Ctl(Of TextBox)(f, "txSumAMT").Text)
                           Assert.Equal("1000", Ctl(Of TextBox)(f, "txARAMT").Text)
                           ' The stage buttons and dates are on the 處理進度 page.
                           Ctl(Of TabControl)(f, "TabControl1").SelectedTab = Ctl(Of TabPage)(f, "TabPage2")
                           Pump()
                           Click(f, "butSend")
                           Assert.Equal("3", Ctl(Of TextBox)(f, "txBillState").Text)
                           Assert.NotEqual("", Ctl(Of Label)(f, "lblContactDate").Text)
                           Assert.Equal("", Ctl(Of Label)(f, "lblReceiveDate").Text)
                           Click(f, "butReceive")
                           Assert.Equal("4", Ctl(Of TextBox)(f, "txBillState").Text)
                           Press(f, "tbSave")
                           Assert.Contains("您的客戶帳號尚未輸入，是否仍要儲存？", Messages)
                           Click(f, "butBack")
                           Assert.Contains("轉檔完成!!", Messages)
                           f.Close()
                       End Sub)
        Assert.Equal("4", Db("SELECT BillState FROM QBF240 WHERE BillNo = 'FTB2'"))
        Assert.NotEqual("", Db("SELECT SendDate FROM QBF240 WHERE BillNo = 'FTB2'"))
        Assert.Equal("100", Db("SELECT SUM(Freight) FROM QBF250 WHERE BillNo = 'FTB2'"))
        Assert.Equal("3", Db("SELECT COUNT(*) FROM QBF570 r INNER JOIN QBF560 b ON r.BackNo = b.BackNo WHERE b.Notes = 'FTB2'"))
        Assert.Equal("0", Db("SELECT ARAMT FROM QBF240 WHERE BillNo = 'FTB2'"))
    End Sub

    ' Winning bids are entered in Modify and saved; 結轉訂單 turns each into a bill of today.
    <Fact>
    Public Sub Bids_SaveAndShiftToBills()
        AddItem("FTI3", "綠色杯子")
        AddCustomer("FTC3", "林小華")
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
                           Click(f, "butShift")
                           f.Close()
                       End Sub)
        Dim billNo As String = Db("SELECT BillNo FROM QBF350 WHERE BidNo = 'FTL3'")
        Assert.StartsWith(Format(Today, "yyyyMMdd"), billNo)
        Assert.Equal("FTC3", Db("SELECT CustomerID FROM QBF240 WHERE BillNo = '" & billNo & "'"))
        Assert.Equal("240", Db("SELECT SaleAMT FROM QBF250 WHERE BillNo = '" & billNo & "'"))
    End Sub

    ' A query that finds no return leaves the form usable: a new return gets its number from the
    ' date and takes its lines.
    <Fact>
    Public Sub Return_AddAfterEmptyQuery()
        AddItem("FTI5", "白色杯子")
        FormDriver.Run(Sub()
                           Dim f As frmQBF560 = Open(Of frmQBF560)()
                           FormDriver.Answer = Function(d As Form)
                                                   If Not TypeOf d Is frmQBF560Query Then Return False
                                                   Ctl(Of TextBox)(d, "txBegID").Text = "FTNONE"
                                                   Ctl(Of TextBox)(d, "txEndID").Text = "FTNONE"
                                                   d.DialogResult = DialogResult.OK
                                                   Return True
                                               End Function
                           Press(f, "tbQuery")
                           Assert.Equal(0, Lines(f).Count)
                           Press(f, "tbAdd")
                           Key(f, "txBackDate", "2031/6/7")
                           Assert.Equal("20310607001", Ctl(Of TextBox)(f, "txBackNo").Text)
                           AddLine(f, "ItemNo", "FTI5", "QTY", 1, "AMT", 80)
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("80", Db("SELECT SUM(AMT) FROM QBF570 WHERE BackNo = '20310607001'"))
    End Sub

    ' A new purchase: its number comes from the date and it is saved at once; the supplier is
    ' looked up by its code; the lines, entered once the header is saved, make the total and the
    ' payable, and each line becomes a lot numbered after the purchase.
    <Fact>
    Public Sub Purchase_AddWithSupplierAndLines()
        AddItem("FTI6", "黃色杯子")
        Exec("INSERT INTO QBF120 (SupplierID, SupplierName) VALUES ('FTS6', '大同批發')")
        FormDriver.Run(Sub()
                           Dim f As frmQBF260 = Open(Of frmQBF260)()
                           Press(f, "tbAdd")
                           Key(f, "txPurchaseDate", "2031/4/5")
                           Assert.Equal("20310405001", Ctl(Of TextBox)(f, "txPurchaseNo").Text)
                           Assert.Equal("1", Db("SELECT COUNT(*) FROM QBF260 WHERE PurchaseNo = '20310405001'"))
                           Key(f, "txSupplierID", "FTS6")
                           Assert.Equal("大同批發", Ctl(Of Label)(f, "lblSupplierName").Text)
                           AddLine(f, "ItemNo", "FTI6", "QTY", 3, "Price", 40)
                           AddLine(f, "ItemNo", "FTI6", "QTY", 1, "Price", 50)
                           Assert.Equal("170", Ctl(Of TextBox)(f, "txPurchaseAMT").Text)
                           Key(f, "txPaymentAMT", "20")
                           Assert.Equal("150", Ctl(Of TextBox)(f, "txAPAMT").Text)
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("20310405001001,20310405001002", Db("SELECT MIN(LotNo) + ',' + MAX(LotNo) FROM QBF270 WHERE PurchaseNo = '20310405001'"))
        Assert.Equal("170", Db("SELECT SUM(AMT) FROM QBF270 WHERE PurchaseNo = '20310405001'"))
        Assert.Equal("FTS6 150 2031/04/05", Db("SELECT SupplierID + ' ' + CONVERT(varchar, APAMT) + ' ' + CONVERT(varchar, PurchaseDate, 111) FROM QBF260 WHERE PurchaseNo = '20310405001'"))
    End Sub

    ' Saving a purchase without a supplier asks first: No keeps it in hand, unsaved; Yes saves it.
    <Fact>
    Public Sub Purchase_SaveWithoutSupplierAsks()
        AddItem("FTI7", "橘色杯子")
        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES ('FTP7', @p0, 0, 0, 0, 0)", #4/6/2031#)
        FormDriver.Run(Sub()
                           Dim f As frmQBF260 = Open(Of frmQBF260)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTP7"
                           Pump()
                           Press(f, "tbModify")
                           AddLine(f, "ItemNo", "FTI7", "QTY", 2, "Price", 30)
                           FormDriver.MessageAnswer = DialogResult.No
                           Press(f, "tbSave")
                           Assert.Contains("您的廠商代號尚未輸入，是否仍要儲存？", Messages)
                           Assert.True(CType(Ctl(Of ToolStrip)(f, "tbMain").Items("tbSave"), ToolStripButton).Enabled)
                           Assert.Equal("0", Db("SELECT COUNT(*) FROM QBF270 WHERE PurchaseNo = 'FTP7'"))
                           FormDriver.MessageAnswer = DialogResult.Yes
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("60", Db("SELECT SUM(AMT) FROM QBF270 WHERE PurchaseNo = 'FTP7'"))
    End Sub

    ' In lot mode an item on a bill line opens the item's lots; the lot picked gives the line its
    ' lot number and cost.
    <Fact>
    Public Sub Bill_LineFromPurchaseLot()
        AddItem("FTI8", "灰色杯子")
        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES ('FTP8', @p0, 90, 0, 0, 90)", #4/7/2031#)
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, Notes) VALUES ('FTP8', 1, 'FTI8', 45, 2, 90, 0, '', 0, '')")
        Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, BillState, SumFreight, ForBuyer, ARAMT, SiteNo) VALUES ('FTB8', @p0, NULL, '0', 0, 1, 0, '1')", #4/8/2031#)
        Dim listed As New List(Of String)
        FormDriver.Run(Sub()
                           Dim f As frmQBF240 = Open(Of frmQBF240)()
                           Ctl(Of RadioButton)(f, "rOpenPurchase").Checked = True
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FTB8"
                           Pump()
                           Press(f, "tbModify")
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
        Assert.Equal({"FTP8001"}, listed.ToArray())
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
                           Dim bidNo As String = Ctl(Of TextBox)(f, "txBidNo").Text
                           Assert.NotEqual("", bidNo)
                           Key(f, "txItemNo", "FTI9")
                           Assert.Equal("紫色杯子", Ctl(Of Label)(f, "lblItemName").Text)
                           Key(f, "txSiteNo", "1")
                           Assert.NotEqual("", Ctl(Of Label)(f, "lblSiteName").Text)
                           Key(f, "txStartDate", "2031/5/1")
                           Key(f, "txDays", "7")
                           Assert.Equal("2031/05/08", Ctl(Of TextBox)(f, "txEndDate").Text)
                           Key(f, "txStartPrice", "120")
                           Press(f, "tbSave")
                           FormDriver.Answer = Function(d As Form)
                                                   If Not TypeOf d Is frmQBF340Query Then Return False
                                                   Ctl(Of TextBox)(d, "txBegItemNo").Text = "FTI9"
                                                   Ctl(Of TextBox)(d, "txEndItemNo").Text = "FTI9"
                                                   d.DialogResult = DialogResult.OK
                                                   Return True
                                               End Function
                           Press(f, "tbQuery")
                           Assert.Equal(bidNo, Ctl(Of TextBox)(f, "txBidNo").Text)
                           Assert.Equal(1, CType(f.BindingContext(Ctl(Of ComboBox)(f, "cboID").DataSource), CurrencyManager).Count)
                           f.Close()
                       End Sub)
        Assert.Equal("FTI9 2031/05/08 120", Db("SELECT ItemNo + ' ' + CONVERT(varchar, EndDate, 111) + ' ' + CONVERT(varchar, StartPrice) FROM QBF340 WHERE ItemNo = 'FTI9'"))
    End Sub

    ' 列印 on each master/detail screen opens its report dialog.
    <Fact>
    Public Sub PrintOpensReportDialogs()
        Dim opened As New List(Of String)
        FormDriver.Run(Sub()
                           FormDriver.Answer = Function(d As Form)
                                                   opened.Add(d.GetType().Name)
                                                   d.DialogResult = DialogResult.Cancel
                                                   Return True
                                               End Function
                           For Each f As Form In New Form() {Open(Of frmQBF240)(), Open(Of frmQBF260)(), Open(Of frmQBF340)(), Open(Of frmQBF350)(), Open(Of frmQBF560)()}
                               Press(f, "tbPrint")
                               f.Close()
                           Next
                       End Sub)
        Assert.Equal({"frmQBF240Dlg", "frmQBF260Dlg", "frmQBF340Dlg", "frmQBF350Dlg", "frmQBF560Dlg"}, opened.ToArray())
    End Sub
End Class
