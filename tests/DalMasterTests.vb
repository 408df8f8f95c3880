Imports QBIDDAL
Imports Xunit

''' <summary>
''' The single-table maintenance classes, each through its whole job (DalDb.MasterCycle: search
''' with its filters, add, duplicate check, modify with a changed key, delete) and its next free
''' number.
''' </summary>
<Collection("Db")>
Public Class DalMasterTests
    Implements IClassFixture(Of DbFixture)

    <Fact>
    Public Sub QBF100_Ranks()
        ' The name filter "金牌" is part of "金牌客戶" and hits; "銀牌" misses. DAL100B1 is the key the
        ' row is renamed to.
        MasterCycle(Function() New QBF100, "QBF100", "RankNo", "RankName", "DAL100A7", "DAL100B1",
            {"RankName", "金牌客戶"},
            Sub(d) d.RankName = "金牌", Sub(d) d.RankName = "銀牌",
            Sub(d)
                ' The number after DAL100A7 keeps the one-digit width: DAL100A8.
                Assert.Equal("DAL100A8", d.AddRankNo("DAL100A"))
                ' No rank under the prefix: a one-wide number, so the prefix itself.
                Assert.Equal("DAL100Z", d.AddRankNo("DAL100Z"))
            End Sub)
    End Sub

    <Fact>
    Public Sub QBF110_Customers()
        MasterCycle(Function() New QBF110, "QBF110", "CustomerID", "CustomerName", "DAL110A0041", "DAL110B0001",
            {"CustomerName", "王小明", "FM", "1", "Email", "wang@example.com", "TEL1", "02-1234", "TEL2", "", "Mobile", "0912345678",
             "Address1", "台北市", "Address2", "", "Fax", "", "RankNo", "3", "Notes", ""},
            Sub(d)
                ' Each filter is a part of the stored value; RankNo "3" matches exactly, and "2"
                ' in the miss case does not.
                d.CustomerName = "小明" : d.Email = "wang@" : d.TEL = "1234" : d.Mobile = "0912345678" : d.Address = "台北" : d.RankNo = "3"
            End Sub,
            Sub(d) d.RankNo = "2",
            Sub(d)
                ' The number after A0041 keeps four digits, A0042. With no customer under DAL110Z
                ' the count starts at 001, three wide, unlike the rank numbers.
                Assert.Equal("DAL110A0042", d.AddCustomerID("DAL110A"))
                Assert.Equal("DAL110Z001", d.AddCustomerID("DAL110Z"))
            End Sub)
    End Sub

    <Fact>
    Public Sub QBF120_Suppliers()
        MasterCycle(Function() New QBF120, "QBF120", "SupplierID", "SupplierName", "DAL120A05", "DAL120B01",
            {"SupplierName", "大同公司", "Email", "sales@example.com", "TEL1", "", "TEL2", "07-555", "Mobile", "",
             "Address1", "", "Address2", "高雄市", "Fax", "", "Notes", ""},
            Sub(d)
                ' TEL "555" and Address "高雄" match the second phone and address columns, so both
                ' columns of each pair are searched. The miss case uses a Mobile the row does not
                ' have.
                d.SupplierName = "大同" : d.TEL = "555" : d.Address = "高雄" : d.Email = "sales"
            End Sub,
            Sub(d) d.Mobile = "0900000000",
            Sub(d) Assert.Equal("DAL120A06", d.AddSupplierID("DAL120A")))
    End Sub

    ''' <summary>
    ''' The keys "~" and "^" are each one character, and AddSiteNo answers "2" after "1".
    ''' </summary>
    <Fact>
    Public Sub QBF130_Sites()
        ' A site number is one character wide.
        MasterCycle(Function() New QBF130, "QBF130", "SiteNo", "SiteName", "~", "^",
            {"SiteName", "測試網站", "Notes", ""},
            Sub(d) d.SiteName = "測試", Sub(d) d.SiteName = "無此",
            Sub(d) Assert.Equal("2", d.AddSiteNo("1")))
    End Sub

    <Fact>
    Public Sub QBF200_Categories()
        MasterCycle(Function() New QBF200, "QBF200", "CategoryNo", "CategoryName", "DAL200A3", "DAL200B1",
            {"CategoryName", "文具用品", "Notes", "筆"},
            Sub(d) d.CategoryName = "文具", Sub(d) d.CategoryName = "家電",
            Sub(d) Assert.Equal("DAL200A4", d.AddCategoryNo("DAL200A")))
    End Sub

    <Fact>
    Public Sub QBF210_Brands()
        MasterCycle(Function() New QBF210, "QBF210", "BrandNo", "BrandName", "DAL210A3", "DAL210B1",
            {"BrandName", "百樂", "Notes", ""},
            Sub(d) d.BrandName = "百", Sub(d) d.BrandName = "三菱",
            Sub(d) Assert.Equal("DAL210A4", d.AddBrandNo("DAL210A")))
    End Sub

    <Fact>
    Public Sub QBF220_Items()
        ' The category and brand rows exist first, so the item search by their names ("書寫", "雄獅")
        ' finds the item, while the brand "百樂" misses.
        Exec("INSERT INTO QBF200 (CategoryNo, CategoryName) VALUES ('DAL220C', '書寫工具')")
        Exec("INSERT INTO QBF210 (BrandNo, BrandName) VALUES ('DAL220R', '雄獅')")
        MasterCycle(Function() New QBF220, "QBF220", "ItemNo", "ItemName", "DAL220A3", "DAL220B1",
            {"ItemName", "原子筆", "ItemSize", "0.5mm", "Unit", "支", "CategoryNo", "DAL220C", "BrandNo", "DAL220R",
             "SalePrice", 25, "SupplierID", "", "IsShowImage", False, "Description", "藍色", "Notes", ""},
            Sub(d)
                d.ItemName = "原子" : d.CategoryName = "書寫" : d.BrandName = "雄獅"
            End Sub,
            Sub(d) d.BrandName = "百樂",
            Sub(d) Assert.Equal("DAL220A4", d.AddItemNo("DAL220A")))
    End Sub
End Class
