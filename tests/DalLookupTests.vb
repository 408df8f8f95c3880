Imports QBIDDAL
Imports Xunit

''' <summary>
''' Settings, logins, the pickers' lists (SelectData) and the code-to-name lookups (GetData).
''' </summary>
<Collection("Db")>
Public Class DalLookupTests
    Implements IClassFixture(Of DbFixture)

    <Fact>
    Public Sub QBFPar_SettingsAndReminders()
        Dim par As New QBFPar
        ' A name that has no setting reads as an empty string.
        Assert.Equal("", par.GetParValue("DALParNone"))
        ' UpdatePar answers with the same message text whether it adds a name or changes one.
        Assert.Equal("更新成功!!", par.UpdatePar("DALPar1", "台北市中正路1號"))    ' a new name is added
        Assert.Equal("台北市中正路1號", par.GetParValue("DALPar1"))
        Assert.Equal("更新成功!!", par.UpdatePar("DALPar1", "高雄"))              ' an existing one changed
        Assert.Equal("高雄", par.GetParValue("DALPar1"))

        ' Reminder 7 counts the given-up bills (state 6) under its caption.
        Dim before As Integer = CInt(par.GetRemind("7")(0)("MyCount"))
        ' Other given-up bills may exist, so the test checks that the count rises by one rather
        ' than checking a fixed total.
        Exec("INSERT INTO QBF240 (BillNo, BillDate, BillState, SiteNo) VALUES ('DALPAR01', '2030-01-01', '6', '1')")
        Dim remind As DataView = par.GetRemind("7")
        Assert.Equal(before + 1, CInt(remind(0)("MyCount")))
        Assert.Equal("棄標", remind(0)("Caption"))
    End Sub

    <Fact>
    Public Sub UserAuth_LoginAndChange()
        ' The login row is written straight to the table, with the password as given.
        Exec("INSERT INTO QBFAuth (UserID, UserPassword) VALUES ('DALuser', 'pw1')")
        Dim auth As New UserAuth
        Assert.True(auth.LoginValidated("DALuser", "pw1"))
        Assert.False(auth.LoginValidated("DALuser", "wrong"))
        ' UpdateAuth changes both the user name and the password; the old pair fails afterwards,
        ' and an unknown user is refused.
        Assert.True(auth.UpdateAuth("DALuser", "DALuser2", "pw2"))
        Assert.True(auth.LoginValidated("DALuser2", "pw2"))
        Assert.False(auth.LoginValidated("DALuser", "pw1"))
        Assert.False(auth.UpdateAuth("DALnobody", "x", "y"))
    End Sub

    ''' <summary>The bill list shows each state's label; the lots list keeps lots with stock left,
    ''' of one item when DataID names it: a lot sold out by bill lines goes, and comes back when
    ''' its bill line is deleted.</summary>
    <Fact>
    Public Sub SelectData_BillStatesAndOpenLots()
        AddItem("DALSELI", "雨傘")
        AddCustomer("DALSELC", "吳")
        AddBill("DALSELB", #1/2/2030#, "DALSELC", "DALSELI", 50)
        ' The state is set directly to 4, and the list shows its label rather than the code.
        Exec("UPDATE QBF240 SET BillState = '4' WHERE BillNo = 'DALSELB'")
        Dim bills As DataTable = New SelectData().CreateDataSet("BillNo").Tables("QBF240")
        Assert.Equal("已收款-已寄貨", bills.Select("BillNo = 'DALSELB'")(0)("BillState"))

        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate) VALUES ('DALSELP', '2030-01-01')")
        ' Two lots of 5 for the item, with none sold yet.
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, QTY, SaleQTY, LotNo) VALUES ('DALSELP', 1, 'DALSELI', 5, 0, 'DALSELL1')")
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, QTY, SaleQTY, LotNo) VALUES ('DALSELP', 2, 'DALSELI', 5, 0, 'DALSELL2')")
        Dim dal As New QBF240 With {.BegID = "DALSELB", .EndID = "DALSELB"}
        Dim ds As DataSet = dal.CreateDataSet()
        Dim line As DataRow = ds.Tables("QBF250").Rows(0)
        ' The bill line takes all 5 of lot DALSELL2; once it is saved, that lot's SaleQTY is 5 and
        ' only DALSELL1 stays open.
        line("LotNo") = "DALSELL2"
        line("QTY") = 5
        Save(dal.ModifyData(ds), dal, ds)
        Dim lots As DataTable = New SelectData With {.DataID = "DALSELI"}.CreateDataSet("OpenPurchase").Tables("QBF270")
        Assert.Equal("DALSELL1", Assert.Single(lots.Rows.Cast(Of DataRow)())("LotNo"))
        Assert.Equal("5", New QBF240().GetLotPurchaseData("DALSELL2").Tables(0).Rows(0)("SaleQTY").ToString())
        ' Deleting the line gives its 5 back, so both lots are open again.
        line.Delete()
        Save(dal.ModifyData(ds), dal, ds)
        lots = New SelectData With {.DataID = "DALSELI"}.CreateDataSet("OpenPurchase").Tables("QBF270")
        Assert.Equal(2, lots.Rows.Count)
    End Sub

    <Fact>
    Public Sub GetData_NamesOfCodes()
        AddCustomer("DALGETC", "鄭")
        Exec("INSERT INTO QBF120 (SupplierID, SupplierName) VALUES ('DALGETS', N'三商')")
        Exec("INSERT INTO QBF200 (CategoryNo, CategoryName) VALUES ('DALGETK', '玩具')")
        Exec("INSERT INTO QBF210 (BrandNo, BrandName) VALUES ('DALGETB', '樂高')")
        AddItem("DALGETI", "積木", "DALGETK", "DALGETB")
        Dim gd As New GetData
        ' Each case holds the code, the name column, the code column and the expected name; the
        ' customer code is given in lower case.
        For Each c In {({"dalgetc", "CustomerName", "CustomerID", "鄭"}), ({"DALGETS", "SupplierName", "SupplierID", "三商"}),
                       ({"DALGETK", "CategoryName", "CategoryNo", "玩具"}), ({"DALGETB", "BrandName", "BrandNo", "樂高"}),
                       ({"1", "SiteNo", "SiteNo", "1"}), ({"DALGETI", "ItemName", "ItemNo", "積木"})}
            ' id is a separate variable because GetDataValue writes the stored code into it:
            ' "dalgetc" becomes "DALGETC". The other codes are already upper case.
            Dim id As String = c(0)
            Assert.Equal(c(3), gd.GetDataValue(id, c(1), c(2)))
            Assert.Equal(c(0).ToUpper(), id)     ' the code comes back as stored
        Next
        Dim missing As String = "DALNONE"
        ' An unknown code gives an empty name and leaves the variable as it was.
        Assert.Equal("", gd.GetDataValue(missing, "ItemName", "ItemNo"))
        Assert.Equal("DALNONE", missing)
        ' The answer is code, name, unit and price as text; "個" and 100 are the values AddItem
        ' writes.
        Assert.Equal({"DALGETI", "積木", "個", "100"}, gd.GetProductName("DALGETI"))
    End Sub
End Class
