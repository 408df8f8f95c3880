Imports QBIDDAL

''' <summary>
''' The rows the report tests read, made once per database through QBIDDAL's own classes as the
''' screens save them. Every code starts with "RP" and every date lies in 2001 (one listing ends
''' in 2070), so a code range or a date range of these reports meets no other test's rows.
''' </summary>
Friend Module ReportData
    ''' <summary>
    ''' Set before any work is done, so a later call in the same process returns at once, even if an
    ''' earlier call threw part of the way through.
    ''' </summary>
    Private mMade As Boolean

    Sub Make()
        If mMade Then Exit Sub
        mMade = True
        ' One customer code, RPU1, stands for the whole set. When it is already taken, every row
        ' below is taken as present and nothing is saved again.
        If Not New QBF110().CheckDuplicate("RPU1") Then Exit Sub     ' made by an earlier run on this file

        ' Each array is a flat list of column and value pairs. Categories, brands and suppliers
        ' are saved before items, because an item row names RPC1 or RPC2, RPB1 or RPB2, and RPS1
        ' or RPS2.
        Master(New QBF200, "QBF200", {"CategoryNo", "RPC1", "CategoryName", "RP文具", "Notes", ""},
                                     {"CategoryNo", "RPC2", "CategoryName", "RP家電", "Notes", ""})
        Master(New QBF210, "QBF210", {"BrandNo", "RPB1", "BrandName", "RP百樂", "Notes", ""},
                                     {"BrandNo", "RPB2", "BrandName", "RP象印", "Notes", ""})
        Master(New QBF120, "QBF120",
               {"SupplierID", "RPS1", "SupplierName", "RP紙業行", "Email", "paper@rp.example", "TEL1", "02-2222", "TEL2", "", "Mobile", "0911000001",
                "Address1", "台北市", "Address2", "", "Fax", "", "Notes", ""},
               {"SupplierID", "RPS2", "SupplierName", "RP電器行", "Email", "volt@rp.example", "TEL1", "", "TEL2", "07-3333", "Mobile", "",
                "Address1", "", "Address2", "高雄市", "Fax", "", "Notes", ""})
        Master(New QBF110, "QBF110",
               {"CustomerID", "RPU1", "CustomerName", "RP王小明", "FM", "1", "Email", "wang@rp.example", "TEL1", "02-1111", "TEL2", "",
                "Mobile", "0922000001", "Address1", "台北市信義路", "Address2", "", "Fax", "", "RankNo", "1", "Notes", ""},
               {"CustomerID", "RPU2", "CustomerName", "RP李小華", "FM", "0", "Email", "lee@rp.example", "TEL1", "", "TEL2", "04-5555",
                "Mobile", "", "Address1", "", "Address2", "台中市", "Fax", "", "RankNo", "3", "Notes", ""})
        ' RPI1 (pen, sale price 30) and RPI2 (rice cooker, 1500) are the two items that every
        ' purchase, listing, bill and return below refers to.
        Master(New QBF220, "QBF220",
               {"ItemNo", "RPI1", "ItemName", "RP原子筆", "ItemSize", "0.5mm", "Unit", "支", "CategoryNo", "RPC1", "BrandNo", "RPB1",
                "SalePrice", 30, "SupplierID", "RPS1", "IsShowImage", False, "Description", "", "Notes", ""},
               {"ItemNo", "RPI2", "ItemName", "RP電鍋", "ItemSize", "10人份", "Unit", "台", "CategoryNo", "RPC2", "BrandNo", "RPB2",
                "SalePrice", 1500, "SupplierID", "RPS2", "IsShowImage", False, "Description", "", "Notes", ""})
        ' Expenses have no code column. Master therefore narrows QBF140 by the name prefix "RP"
        ' instead of a code range.
        Master(New QBF140, "QBF140",
               {"ExpenseName", "RP廣告費", "ExpenseType", "0", "ExpenseDate", "2001/03/01", "AMT", 500, "IsShare", False, "Notes", ""},
               {"ExpenseName", "RP郵資", "ExpenseType", "1", "ExpenseDate", "2001/04/01", "AMT", 80, "IsShare", False, "Notes", ""})

        ' Purchases: RPP01 still owes 1000, RPP02 is paid. As on the screens, a document is saved
        ' before its lines.
        Dim buy As New QBF260 With {.BegID = "RPP", .EndID = "RPP"}
        ' The same DataSet takes the header rows, is saved by AddData, then takes the line rows
        ' and is saved by ModifyData.
        Dim ds As DataSet = buy.CreateDataSet()
        ' Header amounts agree with the lines below. RPP01 is 100 × 10 = 1000 with nothing paid,
        ' so APAMT is 1000. RPP02 is 5 × 1000 = 5000, paid in full, so APAMT is 0.
        NewRow(ds.Tables("QBF260"), "PurchaseNo", "RPP01", "PurchaseDate", "2001/01/10", "SupplierID", "RPS1", "PurchaseAMT", 1000, "Fees", 0,
            "PaymentAMT", 0, "APAMT", 1000, "Notes", "")
        NewRow(ds.Tables("QBF260"), "PurchaseNo", "RPP02", "PurchaseDate", "2001/02/10", "SupplierID", "RPS2", "PurchaseAMT", 5000, "Fees", 0,
            "PaymentAMT", 5000, "APAMT", 0, "Notes", "")
        Save(buy.AddData(ds), buy)
        ' CostAMT holds the unit cost (10 and 1000). The lot numbers RPL1 and RPL2 are the ones
        ' the bill lines and the return sell from.
        NewRow(ds.Tables("QBF270"), "PurchaseNo", "RPP01", "SEQ", 1, "ItemNo", "RPI1", "Price", 10, "QTY", 100, "AMT", 1000, "CostAMT", 10,
            "LotNo", "RPL1", "SaleQTY", 0, "Notes", "")
        NewRow(ds.Tables("QBF270"), "PurchaseNo", "RPP02", "SEQ", 1, "ItemNo", "RPI2", "Price", 1000, "QTY", 5, "AMT", 5000, "CostAMT", 1000,
            "LotNo", "RPL2", "SaleQTY", 0, "Notes", "")
        Save(buy.ModifyData(ds), buy)

        ' Listings: RPL01 (3 bids, won by RPU1) and RPL02 ended in 2001; RPL03 is still open.
        Dim bid As New QBF340 With {.BegID = "RPL", .EndID = "RPL"}
        ds = bid.CreateDataSet()
        ' RPL01 sums to 2 sold × 30 = 60, which matches its single winner row. RPL03 ends in 2070,
        ' so it is the listing an open-only filter leaves.
        NewRow(ds.Tables("QBF340"), "SiteNo", "1", "BidNo", "RPL01", "ItemNo", "RPI1", "Days", 7, "StartDate", "2001/03/01", "EndDate", "2001/03/08",
            "StartPrice", 30, "BidQTY", 3, "Notes", "", "SumEndQTY", 2, "SumEndAMT", 60)
        NewRow(ds.Tables("QBF340"), "SiteNo", "1", "BidNo", "RPL02", "ItemNo", "RPI2", "Days", 7, "StartDate", "2001/04/01", "EndDate", "2001/04/08",
            "StartPrice", 1500, "BidQTY", 1, "Notes", "", "SumEndQTY", 0, "SumEndAMT", 0)
        NewRow(ds.Tables("QBF340"), "SiteNo", "1", "BidNo", "RPL03", "ItemNo", "RPI2", "Days", 7, "StartDate", "2001/05/01", "EndDate", "2070/01/01",
            "StartPrice", 1400, "BidQTY", 1, "Notes", "", "SumEndQTY", 0, "SumEndAMT", 0)
        Save(bid.AddData(ds), bid)
        ' The winner, RPU1, bought 2 at 30 = 60, billed as RPA01.
        NewRow(ds.Tables("QBF350"), "BidNo", "RPL01", "SEQ", 1, "CustomerID", "RPU1", "QTY", 2, "EndPrice", 30, "EndAMT", 60, "BillNo", "RPA01", "Notes", "")
        Save(bid.ModifyData(ds), bid)

        ' Bills: RPA01 (first deal, contacted, paid up) and RPA02 (repeat deal, 500 still due), each
        ' selling from a lot.
        Dim bill As New QBF240 With {.BegID = "RPA", .EndID = "RPA"}
        ds = bill.CreateDataSet()
        ' RPA01 is state "1", has nothing due and is a first deal. RPA02 is state "4", has 500 of
        ' its 1500 due and is a repeat deal. The tests rely on these differences to tell the two
        ' bills apart.
        BillRow(ds, "RPA01", "2001/03/10", "RPU1", "1", "王先生", "02-1111", 60, 0, True)
        BillRow(ds, "RPA02", "2001/04/10", "RPU2", "4", "李小姐", "04-5555", 1500, 500, False)
        Save(bill.AddData(ds), bill)
        ' RPA01 sells 2 of RPI1 at 30 with unit cost 10. LineRow gives CostAMT 20 and ProfitAMT 60
        ' − 20 = 40, which is the profit QBR400_ItemProfit expects.
        LineRow(ds, "RPA01", 60, "RPI1", 30, 2, 10, "RPL1")
        LineRow(ds, "RPA02", 1500, "RPI2", 1500, 1, 1000, "RPL2")
        Save(bill.ModifyData(ds), bill)

        ' A return of the rice cooker.
        Dim back As New QBF560 With {.BegID = "RPR", .EndID = "RPR"}
        ds = back.CreateDataSet()
        ' Notes names the bill RPA02. SumAMT 1500 equals the one rice cooker returned below.
        NewRow(ds.Tables("QBF560"), "BackNo", "RPR01", "BackDate", "2001/05/01", "CustomerID", "RPU2", "SumAMT", 1500, "Notes", "RPA02")
        Save(back.AddData(ds), back)
        ' BillLotNo RPL2 is the lot bought on RPP02 and sold on RPA02.
        NewRow(ds.Tables("QBF570"), "BackNo", "RPR01", "SEQ", 1, "ItemNo", "RPI2", "QTY", 1, "AMT", 1500, "BillLotNo", "RPL2", "Notes", "")
        Save(back.ModifyData(ds), back)
    End Sub

    ''' <summary>
    ''' Fills a bill header with fixed payment, site "1" and appraisal values. SumFreight is 0, so
    ''' SumSaleAMT and SumAMT are both amt.
    ''' </summary>
    Private Sub BillRow(ByVal ds As DataSet, ByVal billNo As String, ByVal billDate As String, ByVal customerID As String, ByVal state As String,
                        ByVal rName As String, ByVal rTel As String, ByVal amt As Integer, ByVal ar As Integer, ByVal first As Boolean)
        NewRow(ds.Tables("QBF240"), "BillNo", billNo, "BillDate", billDate, "CustomerID", customerID, "PayMode", "0", "PayData", "",
            "BillState", state, "rName", rName, "rAddress", "", "rTel", rTel, "rMobile", "", "rEmail", "", "SumFreight", 0,
            "ForBuyer", True, "SumSaleAMT", amt, "SumAMT", amt, "BillAppraise", "1", "Description", "", "CustAppraise", "1",
            "CustComment", "", "ARAMT", ar, "Notes", "", "IsFirstTran", first, "SiteNo", "1", "FreightMode", "")
    End Sub

    ''' <summary>
    ''' Every bill gets a single line with SEQ 1. CostAMT and ProfitAMT are derived: for RPA02, 1000
    ''' × 1 = 1000 cost and 1500 − 1000 = 500 profit.
    ''' </summary>
    Private Sub LineRow(ByVal ds As DataSet, ByVal billNo As String, ByVal amt As Integer, ByVal itemNo As String, ByVal price As Integer,
                        ByVal qty As Integer, ByVal cost As Integer, ByVal lotNo As String)
        NewRow(ds.Tables("QBF250"), "BillNo", billNo, "SEQ", 1, "ItemNo", itemNo, "Price", price, "QTY", qty, "SaleAMT", amt,
            "Freight", 0, "ADExpense", 0, "OtherExpense", 0, "StockCost", cost, "CostAMT", cost * qty, "ProfitAMT", amt - cost * qty,
            "LotNo", lotNo, "Notes", "")
    End Sub

    ''' <summary>Adds the rows to a single-table class's (empty) search result and saves them.</summary>
    Private Sub Master(ByVal dal As Object, ByVal table As String, ByVal ParamArray rows()() As Object)
        ' dal is typed Object, so these members are bound at run time. Each code-keyed class gets
        ' "RP" as both ends of its code range.
        If TypeOf dal Is QBF140 Then
            dal.ExpenseName = "RP"
        Else
            dal.BegID = "RP"
            dal.EndID = "RP"
        End If
        ' The table name passed in must be one of this DataSet's tables, or NewRow receives
        ' Nothing.
        Dim ds As DataSet = dal.CreateDataSet()
        For Each pairs() As Object In rows
            ' Each inner array is passed whole as one row's column and value pairs.
            NewRow(ds.Tables(table), pairs)
        Next
        ' dal is converted to DALBase at run time for Save, so every class passed in must derive
        ' from it.
        Save(dal.AddData(ds), dal)
    End Sub

    ''' <summary>
    ''' A False return from AddData or ModifyData becomes an exception carrying the class's
    ''' ErrorMessage. Make therefore stops at the first failed save.
    ''' </summary>
    Private Sub Save(ByVal ok As Boolean, ByVal dal As DALBase)
        If Not ok Then Throw New InvalidOperationException(dal.ErrorMessage)
    End Sub
End Module
