Imports QBIDDAL
Imports Xunit

''' <summary>
''' The expense, bill, purchase, listing and return classes (the last four master/detail sets
''' saved and read back), their special actions and the item pictures.
''' </summary>
<Collection("Db")>
Public Class DalDocumentTests
    Implements IClassFixture(Of DbFixture)

    ''' <summary>
    ''' Only the key is a parameter; the table and column names are joined into the SQL text, so
    ''' callers pass fixed names.
    ''' </summary>
    Private Shared Function Count(ByVal table As String, ByVal keyCol As String, ByVal key As String) As Integer
        Return CInt(Scalar("SELECT COUNT(*) FROM " & table & " WHERE " & keyCol & " = @p0", key))
    End Function

    ''' <summary>
    ''' An expense goes through search, add, filtered search, modify and delete, each checked
    ''' against the table.
    ''' </summary>
    <Fact>
    Public Sub QBF140_Expenses()
        Dim dal As New QBF140 With {.ExpenseName = "DAL140"}
        Dim ds As DataSet = dal.CreateDataSet()
        ' The name search is empty before the add, so the later counts belong to this test alone.
        Assert.Equal(0, ds.Tables("QBF140").Rows.Count)
        NewRow(ds.Tables("QBF140"), "ExpenseName", "DAL140廣告費", "ExpenseType", "0", "ExpenseDate", "2030/04/01", "AMT", 500, "IsShare", False, "Notes", "網路")
        Save(dal.AddData(ds), dal, ds)

        ' Each call builds a fresh instance with fresh filters; every filter matches the added row
        ' except ExpenseType, which the caller varies.
        Dim find = Function(type As String) New QBF140 With {.ExpenseName = "DAL140", .BegDate = "2030/3/1", .EndDate = "2030/4/30",
                                                               .ExpenseAMT = 500, .ExpenseType = type}.CreateDataSet().Tables("QBF140")
        Assert.Equal(1, find("0").Rows.Count)
        ' Type "1" misses the type-"0" row, so ExpenseType takes part in the search.
        Assert.Equal(0, find("1").Rows.Count)
        ' ExNo is numbered by the table, so the row is read back before it is changed.
        ds = dal.CreateDataSet()
        Dim r As DataRow = ds.Tables("QBF140").Rows(0)
        ' The date written as "2030/04/01" text comes back as the same text.
        Assert.Equal("2030/04/01", r("ExpenseDate"))
        r("AMT") = 800
        Save(dal.ModifyData(ds), dal, ds)
        ' The change of AMT from 500 to 800 reaches the table, since a new search reads 800.
        Assert.Equal(800, CInt(find("0").Rows(0)("AMT")))
        r.Delete()
        Save(dal.DeleteData(ds), dal, ds)
        Assert.Equal(0, dal.CreateDataSet().Tables("QBF140").Rows.Count)
    End Sub

    ''' <summary>The expense is split over the lines by SaleAMT, the last taking the rest, into
    ''' ADExpense (type 0, advertising) or OtherExpense (type 1).</summary>
    <Theory>
    <InlineData(0, "ADExpense")>
    <InlineData(1, "OtherExpense")>
    Public Sub QBF140_ShareExpense(ByVal shareType As Integer, ByVal column As String)
        ' Each theory case gets its own item, DAL141I0 or DAL141I1, so the two runs never share
        ' bill lines.
        Dim item As String = "DAL141I" & shareType
        AddItem(item, "分攤商品")
        Exec("INSERT INTO QBF140 (ExpenseName, ExpenseType, ExpenseDate, AMT, IsShare) VALUES (@p0, @p1, '2030-08-01', 100, 0)", item, CStr(shareType))
        ' ExNo is assigned by the table, so the new expense is found again by its name.
        Dim exNo As Integer = CInt(Scalar("SELECT ExNo FROM QBF140 WHERE ExpenseName = @p0", item))
        ' The filters limit the lines to this item's August 2030 bills; "分攤" is part of the item
        ' name "分攤商品", and CurrExNo names the expense to mark.
        Dim dal As New QBF140 With {.BegBillDate = "2030/8/1", .EndBillDate = "2030/8/31", .BegItemNo = item, .EndItemNo = item,
                                    .ItemName = "分攤", .CurrExNo = exNo, .ShareType = CStr(shareType)}
        Assert.False(dal.ShareExpense(100))     ' no sold lines yet: nothing shared
        AddBill("DAL141B" & shareType & "1", #8/2/2030#, Nothing, item, 100)
        AddBill("DAL141B" & shareType & "2", #8/3/2030#, Nothing, item, 200)
        ' Two lines with sales of 100 and 200 make 300. The first line gets 100 × 100 / 300 =
        ' 33.3, kept as 33, and the last takes the rest, 100 − 33 = 67.
        Assert.True(dal.ShareExpense(100))
        Assert.Equal(33, CInt(Scalar("SELECT " & column & " FROM QBF250 WHERE BillNo = @p0", "DAL141B" & shareType & "1")))
        Assert.Equal(67, CInt(Scalar("SELECT " & column & " FROM QBF250 WHERE BillNo = @p0", "DAL141B" & shareType & "2")))
        ' A successful share sets IsShare on the expense named by CurrExNo.
        Assert.True(CBool(Scalar("SELECT IsShare FROM QBF140 WHERE ExNo = @p0", exNo)))
        ' Large amounts: the share times a line's sales passes the Integer range.
        AddBill("DAL141B" & shareType & "3", #8/4/2030#, Nothing, item, 50000)
        ' A third line of 50000 makes 100000 × 50000 = 5,000,000,000, beyond Integer's
        ' 2,147,483,647.
        Assert.True(dal.ShareExpense(100000))
        ' The item's column adds up to both shares, 100 + 100000, so the first share stays and
        ' none of the new share is lost to rounding.
        Assert.Equal(100 + 100000, CInt(Scalar("SELECT SUM(" & column & ") FROM QBF250 WHERE ItemNo = @p0", item)))
    End Sub

    ''' <summary>
    ''' A bill with lines is saved head first, searched, given a new number and edited line by line.
    ''' </summary>
    <Fact>
    Public Sub QBF240_BillsWithLines()
        AddItem("DAL240I", "襯衫")
        AddCustomer("DAL240C", "林大華")
        Dim dal As New QBF240 With {.BegID = "DAL240A", .EndID = "DAL240A"}
        Dim ds As DataSet = dal.CreateDataSet()
        NewRow(ds.Tables("QBF240"), "BillNo", "DAL240A01", "BillDate", "2030/05/06", "CustomerID", "DAL240C", "PayMode", "0", "PayData", "",
               "BillState", "1", "rName", "林先生", "rAddress", "", "rTel", "02-777", "rMobile", "", "rEmail", "", "SumFreight", 60,
               "ForBuyer", True, "SumSaleAMT", 300, "SumAMT", 360, "BillAppraise", "1", "Description", "", "CustAppraise", "1",
               "CustComment", "", "ARAMT", 360, "Notes", "", "IsFirstTran", True, "SiteNo", "1", "FreightMode", "")
        ' As on the screens, a document is saved before its lines.
        Save(dal.AddData(ds), dal, ds)
        ' Each line carries the head's BillNo and a SEQ of 1 and then 2.
        For seq As Integer = 1 To 2
            NewRow(ds.Tables("QBF250"), "BillNo", "DAL240A01", "SEQ", seq, "ItemNo", "DAL240I", "Price", 150, "QTY", 1, "SaleAMT", 150,
                   "Freight", 0, "ADExpense", 0, "OtherExpense", 0, "StockCost", 0, "CostAMT", 0, "ProfitAMT", 0, "LotNo", "", "Notes", "")
        Next
        ' Save has accepted the head, so this second AddData finds only the two new lines in the
        ' Added state.
        Save(dal.AddData(ds), dal, ds)
        ' False means the number is taken, as with CheckDuplicate in the master tests.
        Assert.False(dal.CheckBillNo("DAL240A01"))
        ' The next number after DAL240A01 under the prefix keeps the two-digit width: DAL240A02.
        Assert.Equal("DAL240A02", dal.AddBillNo("DAL240A"))
        ' A date gives yyyyMMdd and a three-digit count: 1999/12/3 becomes 19991203 and then 001.
        Assert.Equal("19991203001", dal.AddBillNo("1999/12/3"))

        ' The name, rName and rTel filters are parts of the stored values ("大華", "林", "777"), and
        ' ShowHasAR keeps the bill because its ARAMT is 360.
        Dim hit As DataSet = New QBF240 With {.BegID = "DAL240A", .EndID = "DAL240A", .BegDate = "2030/5/1", .EndDate = "2030/5/31",
            .CustomerName = "大華", .SiteNo = "1", .BillState = "1", .rName = "林", .rTel = "777", .ShowHasAR = True}.CreateDataSet()
        ' CustomerName is joined in from the customer table, and BillDate comes back as yyyy/MM/dd
        ' text.
        Assert.Equal("林大華", hit.Tables("QBF240").Rows(0)("CustomerName"))
        Assert.Equal("2030/05/06", hit.Tables("QBF240").Rows(0)("BillDate"))
        Assert.Equal(2, hit.Tables("QBF240").Rows(0).GetChildRows("BillOrder").Length)
        ' The bill has state 1, so a search for state "5" finds nothing.
        Assert.Equal(0, New QBF240 With {.BegID = "DAL240A", .EndID = "DAL240A", .BillState = "5"}.CreateDataSet().Tables("QBF240").Rows.Count)

        ' Modify: a new bill number, saved at once as the screen does (the lines follow), then one
        ' line changed, one removed, one added.
        Dim bill As DataRow = ds.Tables("QBF240").Rows(0)
        ' UpdateMaster saves the renamed head alone. AcceptChanges then clears that change, so the
        ' ModifyData that follows sees only the line edits.
        bill("BillNo") = "DAL240B01"
        Assert.True(dal.UpdateMaster(ds))
        ds.AcceptChanges()
        ' The lines are still found under the head after its key changed, so in the DataSet they
        ' already carry DAL240B01.
        Dim lines() As DataRow = bill.GetChildRows("BillOrder")
        lines(0)("QTY") = 2
        lines(1).Delete()
        NewRow(ds.Tables("QBF250"), "BillNo", "DAL240B01", "SEQ", 3, "ItemNo", "DAL240I", "Price", 80, "QTY", 1, "SaleAMT", 80,
               "Freight", 0, "ADExpense", 0, "OtherExpense", 0, "StockCost", 0, "CostAMT", 0, "ProfitAMT", 0, "LotNo", "", "Notes", "")
        Save(dal.ModifyData(ds), dal, ds)
        Assert.Equal(0, Count("QBF250", "BillNo", "DAL240A01"))
        Dim back As DataTable = New QBF240 With {.BegID = "DAL240B01", .EndID = "DAL240B01"}.CreateDataSet().Tables("QBF250")
        Assert.Equal("1:2 3:1", String.Join(" ", back.Select("", "SEQ").Select(Function(x) x("SEQ") & ":" & x("QTY"))))
    End Sub

    <Fact>
    Public Sub QBF240_ShiftBack_TurnsBillIntoReturn()
        AddItem("DAL242I", "外套")
        AddCustomer("DAL242C", "陳")
        ' The bill is dated today and has two lines, 400 and 100; AddBill gives it an ARAMT of 10.
        AddBill("DAL242B1", Today, "DAL242C", "DAL242I", 400, 100)
        Dim dal As New QBF240
        Assert.True(dal.ShiftBack("DAL242B1"))
        ' The return is found by its Notes, which hold the number of the bill it came from.
        Dim backNo As String = CStr(Scalar("SELECT BackNo FROM QBF560 WHERE Notes = @p0", "DAL242B1"))
        Assert.StartsWith(Today.ToString("yyyyMMdd"), backNo)
        ' The return carries the bill's customer and its total, 400 + 100 = 500.
        Assert.Equal(500, CInt(Scalar("SELECT SumAMT FROM QBF560 WHERE BackNo = @p0 AND CustomerID = 'DAL242C'", backNo)))
        Assert.Equal(2, Count("QBF570", "BackNo", backNo))
        ' Turning the bill into a return sets its outstanding amount from 10 to 0.
        Assert.Equal(0, CInt(Scalar("SELECT ARAMT FROM QBF240 WHERE BillNo = 'DAL242B1'")))
        Assert.False(dal.ShiftBack("DAL242B1"))     ' a bill is returned once
    End Sub

    <Fact>
    Public Sub QBF260_PurchasesWithLines()
        AddItem("DAL260I", "紙箱")
        Exec("INSERT INTO QBF120 (SupplierID, SupplierName) VALUES ('DAL260S', N'紙業行')")
        Dim dal As New QBF260 With {.BegID = "DAL260A", .EndID = "DAL260A"}
        Dim ds As DataSet = dal.CreateDataSet()
        ' 1000 + 50 fees − 300 paid = 750 still payable, which ShowStillAP keeps in the search
        ' below.
        NewRow(ds.Tables("QBF260"), "PurchaseNo", "DAL260A01", "PurchaseDate", "2030/06/07", "SupplierID", "DAL260S", "PurchaseAMT", 1000,
               "Fees", 50, "PaymentAMT", 300, "APAMT", 750, "Notes", "")
        For seq As Integer = 1 To 2
            NewRow(ds.Tables("QBF270"), "PurchaseNo", "DAL260A01", "SEQ", seq, "ItemNo", "DAL260I", "Price", 50, "QTY", 10, "AMT", 500,
                   "CostAMT", 50, "LotNo", "DAL260L" & seq, "SaleQTY", 0, "Notes", "")
        Next
        ' Unlike the bill, the head and its lines go in one AddData.
        Save(dal.AddData(ds), dal, ds)
        Assert.False(dal.CheckPurchaseNo("DAL260A01"))
        Assert.Equal("DAL260A02", dal.AddPurchaseNo("DAL260A"))

        Dim hit As DataSet = New QBF260 With {.BegID = "DAL260A", .EndID = "DAL260A", .BegDate = "2030/6/1", .EndDate = "2030/6/30",
                                              .SupplierName = "紙業", .ShowStillAP = True}.CreateDataSet()
        Assert.Equal("紙業行", hit.Tables("QBF260").Rows(0)("SupplierName"))
        Assert.Equal(2, hit.Tables("QBF260").Rows(0).GetChildRows("PurchaseOrder").Length)
        ' A supplier-name part that matches nothing gives an empty search.
        Assert.Equal(0, New QBF260 With {.BegID = "DAL260A", .EndID = "DAL260A", .SupplierName = "無此"}.CreateDataSet().Tables("QBF260").Rows.Count)

        Dim head As DataRow = ds.Tables("QBF260").Rows(0)
        ' The key change and a line edit are saved in one ModifyData with no UpdateMaster first;
        ' afterwards no line is left under the old number.
        head("PurchaseNo") = "DAL260B01"
        head.GetChildRows("PurchaseOrder")(1)("QTY") = 12
        Save(dal.ModifyData(ds), dal, ds)
        Assert.Equal(0, Count("QBF270", "PurchaseNo", "DAL260A01"))
        Assert.Equal(12, CInt(Scalar("SELECT QTY FROM QBF270 WHERE PurchaseNo = 'DAL260B01' AND SEQ = 2")))
    End Sub

    ''' <summary>A listing and its winning bids; then ShiftBillNo turns a win into a bill.</summary>
    <Fact>
    Public Sub QBF340_ListingsWithWinners()
        AddItem("DAL340I", "手錶")
        AddCustomer("DAL340C", "張三")
        Dim dal As New QBF340 With {.BegID = "DAL340A", .EndID = "DAL340A"}
        Dim ds As DataSet = dal.CreateDataSet()
        ' SumEndQTY and SumEndAMT agree with the one winning bid added below: 2 × 1200 = 2400.
        NewRow(ds.Tables("QBF340"), "SiteNo", "1", "BidNo", "DAL340A01", "ItemNo", "DAL340I", "Days", 7, "StartDate", "2030/07/01",
               "EndDate", "2030/07/08", "StartPrice", 1000, "BidQTY", 3, "Notes", "", "SumEndQTY", 2, "SumEndAMT", 2400)
        Save(dal.AddData(ds), dal, ds)
        ' The empty BillNo marks a win that has not yet been billed.
        NewRow(ds.Tables("QBF350"), "BidNo", "DAL340A01", "SEQ", 1, "CustomerID", "DAL340C", "QTY", 2, "EndPrice", 1200, "EndAMT", 2400,
               "BillNo", "", "Notes", "")
        Save(dal.AddData(ds), dal, ds)
        Assert.False(dal.CheckDuplicate("DAL340A01"))
        Assert.Equal("DAL340A02", dal.AddBidNo("DAL340A"))

        Dim hit As DataSet = New QBF340 With {.BegID = "DAL340A", .EndID = "DAL340A", .BegItemNo = "DAL340I", .EndItemNo = "DAL340I", .BidQTY = 3}.CreateDataSet()
        Assert.Equal("手錶", hit.Tables("QBF340").Rows(0)("ItemName"))
        Assert.Equal("張三", hit.Tables("QBF340").Rows(0).GetChildRows("BidOrder")(0)("CustomerName"))
        ' The listing has BidQTY 3, so a search for 4 misses it.
        Assert.Equal(0, New QBF340 With {.BegID = "DAL340A", .EndID = "DAL340A", .BidQTY = 4}.CreateDataSet().Tables("QBF340").Rows.Count)

        Dim listing As DataRow = ds.Tables("QBF340").Rows(0)
        ' Only a child row changes, and ModifyData saves it by itself.
        listing.GetChildRows("BidOrder")(0)("Notes") = "已聯絡"
        Save(dal.ModifyData(ds), dal, ds)
        Assert.Equal("已聯絡", Scalar("SELECT Notes FROM QBF350 WHERE BidNo = 'DAL340A01' AND SEQ = 1"))

        ' The answer is the text "True" or "False". The new bill's number is written back into the
        ' bid row, which is how it is found next.
        Assert.Equal("True", dal.ShiftBillNo("DAL340A01", 1))
        Dim billNo As String = CStr(Scalar("SELECT BillNo FROM QBF350 WHERE BidNo = 'DAL340A01'"))
        Assert.StartsWith(Today.ToString("yyyyMMdd"), billNo)
        Assert.Equal("DAL340C", Scalar("SELECT CustomerID FROM QBF240 WHERE BillNo = @p0", billNo))
        ' The bill line's SaleAMT is the bid's EndAMT, 2400.
        Assert.Equal(2400, CInt(Scalar("SELECT SaleAMT FROM QBF250 WHERE BillNo = @p0 AND ItemNo = 'DAL340I'", billNo)))
        ' The bid row now holds a BillNo, and a second call answers "False".
        Assert.Equal("False", dal.ShiftBillNo("DAL340A01", 1))     ' a win is billed once
    End Sub

    <Fact>
    Public Sub QBF560_ReturnsWithLines()
        AddItem("DAL560I", "帽子")
        AddCustomer("DAL560C", "李四")
        Dim dal As New QBF560 With {.BegID = "DAL560A", .EndID = "DAL560A"}
        Dim ds As DataSet = dal.CreateDataSet()
        NewRow(ds.Tables("QBF560"), "BackNo", "DAL560A01", "BackDate", "2030/09/10", "CustomerID", "DAL560C", "SumAMT", 300, "Notes", "")
        ' As with the bill, the head is saved before its line, with two AddData calls.
        Save(dal.AddData(ds), dal, ds)
        NewRow(ds.Tables("QBF570"), "BackNo", "DAL560A01", "SEQ", 1, "ItemNo", "DAL560I", "QTY", 1, "AMT", 300, "BillLotNo", "", "Notes", "")
        Save(dal.AddData(ds), dal, ds)
        Assert.False(dal.CheckDuplicate("DAL560A01"))
        Assert.Equal("DAL560A02", dal.AddBackNo("DAL560A"))

        Dim hit As DataSet = New QBF560 With {.BegID = "DAL560A", .EndID = "DAL560A", .BegDate = "2030/9/1", .EndDate = "2030/9/30", .CustomerName = "李"}.CreateDataSet()
        Assert.Equal("2030/09/10", hit.Tables("QBF560").Rows(0)("BackDate"))
        Assert.Equal("帽子", hit.Tables("QBF560").Rows(0).GetChildRows("BackOrder")(0)("ItemName"))
        ' An EndDate of 2030/9/9 falls before the return's date of 2030/9/10, so nothing is found.
        Assert.Equal(0, New QBF560 With {.BegID = "DAL560A", .EndID = "DAL560A", .EndDate = "2030/9/9"}.CreateDataSet().Tables("QBF560").Rows.Count)

        Dim head As DataRow = ds.Tables("QBF560").Rows(0)
        head("BackNo") = "DAL560B01"
        ' The head is renamed and saved on its own first; the line edit that follows is then
        ' stored under DAL560B01, and none is left under DAL560A01.
        Assert.True(dal.UpdateMaster(ds))
        ds.AcceptChanges()
        head.GetChildRows("BackOrder")(0)("QTY") = 3
        Save(dal.ModifyData(ds), dal, ds)
        Assert.Equal(0, Count("QBF570", "BackNo", "DAL560A01"))
        Assert.Equal(3, CInt(Scalar("SELECT QTY FROM QBF570 WHERE BackNo = 'DAL560B01'")))
    End Sub

    <Fact>
    Public Sub QBFImage_InsertUpdateRemove()
        AddItem("DAL900I", "相機")
        Dim img As New QBFImage With {.ItemNo = "DAL900I"}
        Assert.Equal(0, img.CreateDataset().Tables("QBFImage").Rows.Count)
        ' The third argument is stored as Description and the fourth as FileName, as the reads
        ' below show.
        Assert.True(img.InsertImage("DAL900I", New Byte() {1, 2, 3}, "正面", "jpg"))
        Dim ds As DataSet = img.CreateDataset()
        Dim r As DataRow = ds.Tables("QBFImage").Rows(0)
        Assert.Equal(New Byte() {1, 2, 3}, CType(r("Image"), Byte()))
        Assert.Equal("jpg", r("FileName"))

        ' The picture is addressed by its item and by the SEQ read back from the table.
        Assert.True(img.UpdateImage("DAL900I", CInt(r("SEQ")), New Byte() {9, 8}, "背面", "png"))
        r = img.CreateDataset().Tables("QBFImage").Rows(0)
        Assert.Equal(New Byte() {9, 8}, CType(r("Image"), Byte()))
        Assert.Equal("背面", r("Description"))

        r.Delete()
        ' RemoveImage takes the DataSet that holds the row marked as deleted.
        Assert.True(img.RemoveImage(r.Table.DataSet))
        Assert.Equal(0, img.CreateDataset().Tables("QBFImage").Rows.Count)
    End Sub
End Class
