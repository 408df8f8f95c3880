Imports QBIDDAL
Imports Xunit

''' <summary>
''' Settings, logins, the menu, the pickers' lists (SelectData), the code-to-name lookups (GetData)
''' and the reports' data sets (BAReport).
''' </summary>
<Collection("Db")>
Public Class DalLookupTests
    Implements IClassFixture(Of DbFixture)

    <Fact>
    Public Sub QBFPar_SettingsAndReminders()
        Dim par As New QBFPar
        Assert.Equal("", par.GetParValue("DALParNone"))
        Assert.Equal("更新成功!!", par.UpdatePar("DALPar1", "台北市中正路1號"))    ' a new name is added
        Assert.Equal("台北市中正路1號", par.GetParValue("DALPar1"))
        Assert.Equal("更新成功!!", par.UpdatePar("DALPar1", "高雄"))              ' an existing one changed
        Assert.Equal("高雄", par.GetParValue("DALPar1"))

        ' Reminder 7 counts the given-up bills (state 6) under its caption.
        Dim before As Integer = CInt(par.GetRemind("7")(0)("MyCount"))
        Exec("INSERT INTO QBF240 (BillNo, BillDate, BillState, SiteNo) VALUES ('DALPAR01', '2030-01-01', '6', '1')")
        Dim remind As DataView = par.GetRemind("7")
        Assert.Equal(before + 1, CInt(remind(0)("MyCount")))
        Assert.Equal("棄標", remind(0)("Caption"))
    End Sub

    <Fact>
    Public Sub UserAuth_LoginAndChange()
        Exec("INSERT INTO QBFAuth (UserID, UserPassword) VALUES ('DALuser', 'pw1')")
        Dim auth As New UserAuth
        Assert.True(auth.LoginValidated("DALuser", "pw1"))
        Assert.False(auth.LoginValidated("DALuser", "wrong"))
        Assert.True(auth.UpdateAuth("DALuser", "DALuser2", "pw2"))
        Assert.True(auth.LoginValidated("DALuser2", "pw2"))
        Assert.False(auth.LoginValidated("DALuser", "pw1"))
        Assert.False(auth.UpdateAuth("DALnobody", "x", "y"))
    End Sub

    <Fact>
    Public Sub QBIDMenu_ListsTheScreens()
        Dim menu As DataTable = New QBIDMenu().CreateDataSet()
        Dim classes = menu.Select().Select(Function(r) CStr(r("ClassName"))).ToList()
        Assert.Contains("WELVONO.frmQBF100", classes)
        Assert.Contains("TelveNor.frmQBR403Dlg", classes)
    End Sub

    ''' <summary>Every list a picker asks for comes back in its table.</summary>
    <Theory>
    <InlineData("RankNo", "QBF100")> <InlineData("CustomerID", "QBF110")> <InlineData("SupplierID", "QBF120")>
    <InlineData("SiteNo", "QBF130")> <InlineData("CategoryNo", "QBF200")> <InlineData("BrandNo", "QBF210")>
    <InlineData("ItemNo", "QBF220")> <InlineData("QBF220Notes", "QBF220Notes")> <InlineData("QBF220Unit", "QBF220Unit")>
    <InlineData("BidNo", "QBF340")> <InlineData("PurchaseNo", "QBF260")> <InlineData("BackNo", "QBF560")>
    <InlineData("ExpenseName", "ExpenseName")> <InlineData("QBF140Notes", "QBF140Notes")> <InlineData("BillNo", "QBF240")>
    <InlineData("QBF240Notes", "QBF240Notes")> <InlineData("QBF240Description", "QBF240Description")>
    <InlineData("QBF240CustComment", "QBF240CustComment")> <InlineData("PayData", "PayData")>
    <InlineData("OpenPurchase", "QBF270")> <InlineData("rData", "rData")>
    Public Sub SelectData_Lists(ByVal key As String, ByVal table As String)
        Dim ds As DataSet = New SelectData().CreateDataSet(key)
        Assert.Equal(table, Assert.Single(ds.Tables.Cast(Of DataTable)).TableName)
    End Sub

    ''' <summary>The bill list shows each state's label; the lots list keeps lots with stock left,
    ''' of one item when DataID names it.</summary>
    <Fact>
    Public Sub SelectData_BillStatesAndOpenLots()
        AddItem("DALSELI", "雨傘")
        AddCustomer("DALSELC", "吳")
        AddBill("DALSELB", #1/2/2030#, "DALSELC", "DALSELI", 50)
        Exec("UPDATE QBF240 SET BillState = '4' WHERE BillNo = 'DALSELB'")
        Dim bills As DataTable = New SelectData().CreateDataSet("BillNo").Tables("QBF240")
        Assert.Equal("已收款-已寄貨", bills.Select("BillNo = 'DALSELB'")(0)("BillState"))

        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate) VALUES ('DALSELP', '2030-01-01')")
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, QTY, SaleQTY, LotNo) VALUES ('DALSELP', 1, 'DALSELI', 5, 2, 'DALSELL1')")
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, QTY, SaleQTY, LotNo) VALUES ('DALSELP', 2, 'DALSELI', 5, 5, 'DALSELL2')")
        Dim lots As DataTable = New SelectData With {.DataID = "DALSELI"}.CreateDataSet("OpenPurchase").Tables("QBF270")
        Assert.Equal("DALSELL1", Assert.Single(lots.Rows.Cast(Of DataRow)())("LotNo"))
        Assert.Equal("DALSELL1", New QBF240().GetLotPurchaseData("DALSELL1").Tables(0).Rows(0)("LotNo"))
    End Sub

    <Fact>
    Public Sub GetData_NamesOfCodes()
        AddCustomer("DALGETC", "鄭")
        Exec("INSERT INTO QBF120 (SupplierID, SupplierName) VALUES ('DALGETS', N'三商')")
        Exec("INSERT INTO QBF200 (CategoryNo, CategoryName) VALUES ('DALGETK', '玩具')")
        Exec("INSERT INTO QBF210 (BrandNo, BrandName) VALUES ('DALGETB', '樂高')")
        AddItem("DALGETI", "積木", "DALGETK", "DALGETB")
        Dim gd As New GetData
        For Each c In {({"dalgetc", "CustomerName", "CustomerID", "鄭"}), ({"DALGETS", "SupplierName", "SupplierID", "三商"}),
                       ({"DALGETK", "CategoryName", "CategoryNo", "玩具"}), ({"DALGETB", "BrandName", "BrandNo", "樂高"}),
                       ({"1", "SiteNo", "SiteNo", "1"}), ({"DALGETI", "ItemName", "ItemNo", "積木"})}
            Dim id As String = c(0)
            Assert.Equal(c(3), gd.GetDataValue(id, c(1), c(2)))
            Assert.Equal(c(0).ToUpper(), id)     ' the code comes back as stored
        Next
        Dim missing As String = "DALNONE"
        Assert.Equal("", gd.GetDataValue(missing, "ItemName", "ItemNo"))
        Assert.Equal("DALNONE", missing)
        Assert.Equal({"DALGETI", "積木", "個", "100"}, gd.GetProductName("DALGETI"))
    End Sub

    Private Shared mReportRows As Boolean

    ''' <summary>One of each kind of row, all numbered from "DALR", dated in June 2030.</summary>
    Private Shared Sub ReportRows()
        If mReportRows Then Exit Sub
        AddCustomer("DALRC", "DALR客戶")
        Exec("INSERT INTO QBF120 (SupplierID, SupplierName) VALUES ('DALRS', N'DALR廠商')")
        Exec("INSERT INTO QBF200 (CategoryNo, CategoryName) VALUES ('DALRK', 'DALR類別')")
        Exec("INSERT INTO QBF210 (BrandNo, BrandName) VALUES ('DALRB', 'DALR品牌')")
        AddItem("DALRI", "DALR商品", "DALRK", "DALRB")
        Exec("INSERT INTO QBF140 (ExpenseName, ExpenseType, ExpenseDate, AMT) VALUES ('DALR費用', '0', '2030-06-15', 10)")
        AddBill("DALRB1", #6/15/2030#, "DALRC", "DALRI", 300)
        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, SupplierID) VALUES ('DALRP1', '2030-06-10', 'DALRS')")
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, Price, QTY, AMT) VALUES ('DALRP1', 1, 'DALRI', 10, 5, 50)")
        Exec("INSERT INTO QBF340 (SiteNo, BidNo, ItemNo, StartDate, EndDate, BidQTY) VALUES ('1', 'DALRL1', 'DALRI', '2030-06-01', '2030-06-08', 1)")
        Exec("INSERT INTO QBF350 (BidNo, SEQ, CustomerID, QTY) VALUES ('DALRL1', 1, 'DALRC', 1)")
        Exec("INSERT INTO QBF560 (BackNo, BackDate, CustomerID) VALUES ('DALRR1', '2030-06-20', 'DALRC')")
        Exec("INSERT INTO QBF570 (BackNo, SEQ, ItemNo, QTY, AMT) VALUES ('DALRR1', 1, 'DALRI', 1, 300)")
        mReportRows = True
    End Sub

    ''' <summary>
    ''' Each report name gives its tables, each holding the test's rows. The code ranges start at
    ''' "DALR", the name filter is "DALR" except where it is the site name (QBF340, QBF350). QBR112,
    ''' QBR113 and QBR404 take the paths of QBR111 and QBR403.
    ''' </summary>
    <Theory>
    <InlineData("QBF110", "QBF110")> <InlineData("QBF120", "QBF120")> <InlineData("QBF140", "QBF140")>
    <InlineData("QBF200", "QBF200")> <InlineData("QBF210", "QBF210")> <InlineData("QBF220", "QBF220")>
    <InlineData("QBF240", "QBF240 QBF250")> <InlineData("QBF260", "QBF260 QBF270")> <InlineData("QBF340", "QBF340")>
    <InlineData("QBF350", "QBF340 QBF350")> <InlineData("QBF560", "QBF560 QBF570")> <InlineData("QBR110", "QBF240 QBF250")>
    <InlineData("QBR111", "QBF240 QBF250")> <InlineData("QBR201", "QBF240 QBF250")> <InlineData("QBR400", "QBR400")>
    <InlineData("QBR401", "QBR401")> <InlineData("QBR403", "QBR403")> <InlineData("QBR100", "QBR100")>
    <InlineData("QBR200", "QBR200")> <InlineData("QBR402", "QBR402")>
    Public Sub BAReport_DataSets(ByVal report As String, ByVal tables As String)
        ReportRows()
        Dim ba As New BAReport With {.BegID = "DALR", .EndID = "DALR", .BegItemNo = "DALR", .EndItemNo = "DALR",
            .BegCustomerID = "DALR", .EndCustomerID = "DALR", .BegDate = "2030/6/1", .EndDate = "2030/6/30", .RankNo = "4"}
        If report <> "QBF340" AndAlso report <> "QBF350" Then ba.Name = "DALR"
        Dim ds As DataSet = If(report.StartsWith("QBR") AndAlso "QBR100 QBR200 QBR402".Contains(report),
                               ba.CreateDataSet_MR(report), ba.CreateDataSet(report))
        Assert.Equal(tables.Split(" "c).OrderBy(Function(t) t), ds.Tables.Cast(Of DataTable).Select(Function(t) t.TableName).OrderBy(Function(t) t))
        For Each t As DataTable In ds.Tables
            Assert.True(t.Rows.Count > 0, report & ": " & t.TableName & " is empty")
        Next
    End Sub
End Class
