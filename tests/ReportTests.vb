Imports System.Reflection
Imports Xunit
Imports TelveNor

''' <summary>What the preview window shows: its title, the report's name and formula lines, and each table.</summary>
Public Class Shown
    Public Title As String
    Public Header As String
    ''' <summary>
    ''' Keyed by DataTable.TableName. Read assigns by that name, so a later tab with the same table
    ''' name replaces an earlier one.
    ''' </summary>
    Public ReadOnly Tables As New Dictionary(Of String, DataTable)

    ''' <summary>The values of a column that begin with "RP" (the rows ReportData made), in order.</summary>
    Public Function Keys(ByVal table As String, ByVal column As String) As String
        ' Convert.ToString turns DBNull into an empty string, which fails the "RP" test and is
        ' dropped. Kept values are joined by single spaces in the viewer's row order, for example
        ' "RPA01 RPA02". An absent table name throws.
        Return String.Join(" ", Tables(table).Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(column))).Where(Function(v) v.StartsWith("RP")))
    End Function
End Class

''' <summary>
''' Each report as the user reaches it: the screen's print button (列印) or the main menu's 報表
''' row opens the dialog modally; the dialog's filters are set, 確定 opens ReportForm, which
''' builds the data through BAReport and hands it to the viewer; the test reads the viewer.
''' </summary>
<Collection("Db")>
Public Class ReportTests
    Implements IClassFixture(Of DbFixture)

    ''' <summary>Previews, with no message box shown meanwhile.</summary>
    Private Shared Function Reports(ByVal open As Action(Of Action), ByVal ParamArray fills() As Action(Of Form)) As List(Of Shown)
        ' Previews leaves the message boxes in FormDriver.Messages. This variant additionally
        ' requires that none was shown.
        Dim result As List(Of Shown) = Previews(open, fills)
        Assert.Empty(FormDriver.Messages)
        Return result
    End Function

    ''' <summary>Opens a dialog (open), then for each filter set in turn fills it, presses 確定 and
    ''' reads the preview window, which it then closes. The message boxes shown stay in
    ''' FormDriver.Messages.</summary>
    Private Shared Function Previews(ByVal open As Action(Of Action), ByVal ParamArray fills() As Action(Of Form)) As List(Of Shown)
        ' One dialog serves every fill in turn and is never reset. Boxes a fill does not name keep
        ' the values an earlier fill gave them.
        Dim result As New List(Of Shown)
        Dim failure As Exception = Nothing
        ' Runs inside the dialog's own message loop. An exception cannot cross that loop, so it is
        ' kept in failure and rethrown after Run returns.
        Dim work = Sub(dlg As Form)
                       Try
                           For Each fill As Action(Of Form) In fills
                               fill(dlg)
                               Ctl(Of Button)(dlg, "bnOK").PerformClick()
                               Pump()
                               ' Last picks the newest ReportForm. The one read on the previous
                               ' pass was closed below.
                               Dim rf As Form = Application.OpenForms.OfType(Of ReportForm)().Last()
                               result.Add(Read(rf))
                               rf.Close()
                           Next
                       Catch ex As Exception
                           failure = ex
                       End Try
                       ' Closing the dialog, even after a failure, ends its modal loop, so the
                       ' open action can return.
                       dlg.Close()
                   End Sub
        FormDriver.Run(Sub()
                           ReportData.Make()
                           ' Run from the dialog's own loop, so that an error box it raises is answered too.
                           FormDriver.Answer = Function(dlg As Form) TypeOf dlg Is WINBase.PrintFormBase AndAlso
                                                   dlg.BeginInvoke(New MethodInvoker(Sub() work(dlg))) IsNot Nothing
                           ' Neither FromScreen nor FromMenu uses the argument.
                           open(Nothing)
                       End Sub)
        ' The kept exception becomes the inner exception, so its stack trace survives.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Return result
    End Function

    Private Shared Function Read(ByVal rf As Form) As Shown
        ' The viewer is the control named CRV. The header is its first TextBox, and each TabPage
        ' holds one DataGridView bound to a DataTable. A DataSource of another type makes CType
        ' throw.
        Dim viewer As Control = rf.Controls("CRV")
        Dim s As New Shown With {.Title = rf.Text, .Header = viewer.Controls.OfType(Of TextBox)().First().Text}
        For Each page As TabPage In viewer.Controls.OfType(Of TabControl)().First().TabPages
            Dim t As DataTable = CType(page.Controls.OfType(Of DataGridView)().First().DataSource, DataTable)
            s.Tables(t.TableName) = t
        Next
        Return s
    End Function

    ''' <summary>The screen's 列印 button, as WELVONO's RunPrintReport opens the dialog.</summary>
    Private Shared Function FromScreen(ByVal screen As String) As Action(Of Action)
        ' The Pump lets the screen finish loading before its print button is pressed. The screen
        ' is closed only after that press returns, once the dialog has been closed.
        Return Sub(x)
                   Dim frm As Form = WELVONO.frmMain.OpenScreen(screen)
                   frm.Show()
                   Pump()
                   Press(frm, "tbPrint")
                   frm.Close()
               End Sub
    End Function

    ''' <summary>The main menu's 報表 row: frmMain opens the class it names as a modal dialog.</summary>
    Private Shared Function FromMenu(ByVal dialog As String) As Action(Of Action)
        ' ShowDialog blocks until work in Previews closes the dialog.
        Return Sub(x) WELVONO.frmMain.OpenScreen("TelveNor." & dialog).ShowDialog()
    End Function

    ''' <summary>Sets the dialog's boxes by name: text boxes take the text, check and radio boxes
    ''' True/False, combo boxes an index (a data-bound one, which loads on focus, a value).</summary>
    Private Shared Function Fill(ByVal ParamArray pairs() As Object) As Action(Of Form)
        ' pairs alternate box name and value. An odd count makes pairs(i + 1) go out of range on
        ' the last name.
        Return Sub(dlg)
                   For i As Integer = 0 To pairs.Length - 1 Step 2
                       Dim c As Control = Ctl(Of Control)(dlg, CStr(pairs(i)))
                       ' Focus and Pump come first, so a combo box that fills its list on focus
                       ' has its items before a value is chosen.
                       c.Focus()
                       Pump()
                       If TypeOf c Is CheckBox Then
                           CType(c, CheckBox).Checked = CBool(pairs(i + 1))
                       ElseIf TypeOf c Is RadioButton Then
                           CType(c, RadioButton).Checked = CBool(pairs(i + 1))
                       ElseIf TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DataSource IsNot Nothing Then
                           CType(c, ComboBox).SelectedValue = pairs(i + 1)
                       ElseIf TypeOf c Is ComboBox Then
                           CType(c, ComboBox).SelectedIndex = CInt(pairs(i + 1))
                       Else
                           c.Text = CStr(pairs(i + 1))
                       End If
                       ' Validating every child after each value runs the dialog's checks as if
                       ' the user had left the box.
                       dlg.ValidateChildren()
                   Next
               End Sub
    End Function

    ''' <summary>
    ''' A fill with no pairs changes nothing, so the first preview shows the dialog's defaults.
    ''' </summary>
    Private Shared ReadOnly Blank As Action(Of Form) = Fill()

    ''' <summary>The five master lists, each through its own dialog and query, take the same
    ''' steps: a code range gives its one row, a name filter (the range cleared) the other.</summary>
    <Theory>
    <InlineData("frmQBF110", "QBF110", "CustomerID", "RPU", "txCustomerName", "王小明")>
    <InlineData("frmQBF120", "QBF120", "SupplierID", "RPS", "txSupplierName", "紙業")>
    <InlineData("frmQBF200", "QBF200", "CategoryNo", "RPC", "txCategoryName", "文具")>
    <InlineData("frmQBF210", "QBF210", "BrandNo", "RPB", "txBrandName", "百樂")>
    <InlineData("frmQBF220", "QBF220", "ItemNo", "RPI", "txItemName", "原子筆")>
    Public Sub MasterList(ByVal screen As String, ByVal table As String, ByVal key As String, ByVal code As String, ByVal nameBox As String, ByVal name As String)
        ' For QBF110, code "RPU" gives a range of RPU2..RPU2. The second fill clears that range,
        ' so 王小明 alone finds RPU1.
        Dim r = Reports(FromScreen("WELVONO." & screen),
                        Fill("txBegID", code & "2", "txEndID", code & "2"),
                        Fill("txBegID", "", "txEndID", "", nameBox, name))
        Assert.Equal("報表：" & table & ".rpt", r(0).Header)
        Assert.StartsWith("報表預覽 - ", r(0).Title)
        Assert.Equal(code & "2", r(0).Keys(table, key))
        ' The row count covers the whole table, not only RP rows, so the range must exclude every
        ' other test's rows.
        Assert.Equal(1, r(0).Tables(table).Rows.Count)
        Assert.Equal(code & "1", r(1).Keys(table, key))
    End Sub

    <Fact>
    Public Sub QBF110_CustomerList_ByRank()
        ' Of the two customers, only RPU2 has RankNo 3.
        Dim r = Reports(FromScreen("WELVONO.frmQBF110"), Fill("txBegID", "RP", "txEndID", "RP", "cboRankNo", "3"))
        Assert.Equal("RPU2", r(0).Keys("QBF110", "CustomerID"))
    End Sub

    <Fact>
    Public Sub QBF140_ExpenseList()
        ' r(0) takes defaults. r(1) covers 04/01..12/31, so only 郵資 (04/01). r(2) moves the start
        ' to 01/01 with type index 0, leaving 廣告費 (type "0"). r(3) adds an amount of 501, and both
        ' 500 and 80 fall short.
        Dim r = Reports(FromScreen("WELVONO.frmQBF140"), Blank,
                        Fill("txBegDate", "2001/04/01", "txEndDate", "2001/12/31"),
                        Fill("txBegDate", "2001/01/01", "cboExpenseType", 0),
                        Fill("txAMT", "501"))
        Assert.Equal("報表：QBF140.rpt", r(0).Header)
        Assert.Equal("RP郵資 RP廣告費", r(0).Keys("QBF140", "ExpenseName"))
        Assert.Equal("RP郵資", r(1).Keys("QBF140", "ExpenseName"))
        Assert.Equal(1, r(1).Tables("QBF140").Rows.Count)
        Assert.Equal("RP廣告費", r(2).Keys("QBF140", "ExpenseName"))
        Assert.Equal(0, r(3).Tables("QBF140").Rows.Count)
    End Sub

    <Fact>
    Public Sub QBF240_BillList()
        ' r(0) holds both bills. r(1) expects RPA02, the bill with 500 due. r(2) expects RPA01,
        ' the first deal. r(3) matches RPA02's receiver 李小姐 and tel 04-5555 on site 1. r(4) names
        ' nobody, so both tables are empty.
        Dim r = Reports(FromScreen("WELVONO.frmQBF240"), Blank,
                        Fill("txBegID", "RP", "txEndID", "RP", "chk", True),
                        Fill("chk", False, "rFirstTran", True),
                        Fill("rAll", True, "txRName", "李", "txRTel", "5555", "cboBillState", 4, "txSiteNo", "1"),
                        Fill("txCustomerName", "查無此人"))
        Assert.Equal("RPA01 RPA02", r(0).Keys("QBF240", "BillNo"))
        Assert.Equal("RPA01 RPA02", r(0).Keys("QBF250", "BillNo"))
        Assert.Equal("RPA02", r(1).Keys("QBF240", "BillNo"))
        Assert.Equal("RPA02", r(1).Keys("QBF250", "BillNo"))
        Assert.Equal("RPA01", r(2).Keys("QBF240", "BillNo"))
        Assert.Equal("RPA02", r(3).Keys("QBF240", "BillNo"))
        Assert.Equal(0, r(4).Tables("QBF240").Rows.Count + r(4).Tables("QBF250").Rows.Count)
    End Sub

    <Fact>
    Public Sub QBF260_PurchaseList()
        ' r(0) holds both purchases. r(1) adds chk to the 2001 range and expects RPP01, which
        ' still owes 1000. r(2) clears chk and matches RPS2 (電器行), giving RPP02.
        Dim r = Reports(FromScreen("WELVONO.frmQBF260"), Blank,
                        Fill("txBegDate", "2001/01/01", "txEndDate", "2001/12/31", "chk", True),
                        Fill("chk", False, "txSupplierName", "電器"))
        Assert.Equal("RPP01 RPP02", r(0).Keys("QBF260", "PurchaseNo"))
        Assert.Equal("RPP01 RPP02", r(0).Keys("QBF270", "PurchaseNo"))
        Assert.Equal("RPP01", r(1).Keys("QBF260", "PurchaseNo"))
        Assert.Equal("RPP01", r(1).Keys("QBF270", "PurchaseNo"))
        Assert.Equal("RPP02", r(2).Keys("QBF260", "PurchaseNo"))
    End Sub

    <Fact>
    Public Sub QBF340_ListingList()
        ' r(1) expects only RPL03, which ends in 2070. r(2) expects RPL01, the only listing with
        ' BidQTY above 1. r(3) keeps listings of RPI2 on the named site. r(4) names a site that
        ' matches none.
        Dim r = Reports(FromScreen("WELVONO.frmQBF340"), Blank,
                        Fill("txBegID", "RPL", "txEndID", "RPL", "chkNonEnd", True),
                        Fill("chkNonEnd", False, "txBidQTY", "2"),
                        Fill("txBidQTY", "0", "txBegItemNo", "RPI2", "txEndItemNo", "RPI2", "txSiteName", "拍賣網站"),
                        Fill("txSiteName", "查無此站"))
        Assert.Equal("RPL01 RPL02 RPL03", r(0).Keys("QBF340", "BidNo"))
        Assert.Equal("RPL03", r(1).Keys("QBF340", "BidNo"))
        Assert.Equal("RPL01", r(2).Keys("QBF340", "BidNo"))
        Assert.Equal("RPL02 RPL03", r(3).Keys("QBF340", "BidNo"))
        Assert.Equal(0, r(4).Tables("QBF340").Rows.Count)
    End Sub

    <Fact>
    Public Sub QBF350_ListingWinners()
        ' The winners table holds only RPL01's row even when all three listings show. The code
        ' range narrows both tables.
        Dim r = Reports(FromScreen("WELVONO.frmQBF350"), Blank,
                        Fill("txBegID", "RPL01", "txEndID", "RPL01"),
                        Fill("txBegID", "", "txEndID", "", "txSiteName", "查無此站"))
        Assert.Equal("RPL01 RPL02 RPL03", r(0).Keys("QBF340", "BidNo"))
        Assert.Equal("RPL01", r(0).Keys("QBF350", "BidNo"))
        Assert.Equal("RPL01", r(1).Keys("QBF340", "BidNo"))
        Assert.Equal("RPU1", r(1).Keys("QBF350", "CustomerID"))
        Assert.Equal(0, r(2).Tables("QBF340").Rows.Count + r(2).Tables("QBF350").Rows.Count)
    End Sub

    <Fact>
    Public Sub QBF560_ReturnList()
        ' r(1) limits dates to 05/01 and customer to 李小華 (RPU2). Its return line carries the item
        ' name from RPI2. r(2) moves the end date before the start date, so nothing is left.
        Dim r = Reports(FromScreen("WELVONO.frmQBF560"), Blank,
                        Fill("txBegDate", "2001/05/01", "txEndDate", "2001/05/01", "txCustomerName", "李小華"),
                        Fill("txEndDate", "2001/04/30"))
        Assert.Equal("RPR01", r(0).Keys("QBF560", "BackNo"))
        Assert.Equal("RPR01", r(1).Keys("QBF560", "BackNo"))
        Assert.Equal("RP電鍋", r(1).Tables("QBF570").Rows(0)("ItemName"))
        Assert.Equal(1, r(1).Tables("QBF570").Rows.Count)
        Assert.Equal(0, r(2).Tables("QBF560").Rows.Count + r(2).Tables("QBF570").Rows.Count)
    End Sub

    <Fact>
    Public Sub QBR110_CustomerTransactions()
        ' Of the two bills, only RPA01 belongs to a customer with RankNo 1.
        Dim r = Reports(FromMenu("frmQBR110Dlg"), Blank,
                        Fill("txBegDate", "2001/01/01", "txEndDate", "2001/12/31", "cboRankNo", "1", "txSiteNo", "1"),
                        Fill("txCustomerName", "查無此人"))
        Assert.Equal("報表：QBR110.rpt", r(0).Header)
        Assert.Equal("RPA01 RPA02", r(0).Keys("QBF240", "BillNo"))
        Assert.Equal("RPA01", r(1).Keys("QBF240", "BillNo"))
        Assert.Equal(1, r(1).Tables("QBF240").Rows.Count)
        Assert.Equal("RPA01", r(1).Keys("QBF250", "BillNo"))
        Assert.Equal(0, r(2).Tables("QBF240").Rows.Count + r(2).Tables("QBF250").Rows.Count)
    End Sub

    ''' <summary>The mail statement and its two label layouts share the customer filters.</summary>
    <Fact>
    Public Sub QBR111_MailStatementAndLabels()
        ' Read before the preview so the header's CompanyName line can be matched exactly.
        Dim company As String = New QBIDDAL.QBFPar().GetParValue("comCompanyName")
        ' cboPageType picks the layout: the default gives QBR111, 1 gives QBR112 and 2 gives
        ' QBR113. The customer range picks RPU2's bill, then RPU1's.
        Dim r = Reports(FromMenu("frmQBR111Dlg"), Blank,
                        Fill("cboPageType", 1, "txBegID", "RPU2", "txEndID", "RPU2"),
                        Fill("cboPageType", 2, "txBegID", "RPU1", "txEndID", "RPU1"),
                        Fill("txRName", "查無此人"))
        Assert.StartsWith("報表：QBR111.rpt" & vbCrLf & "CompanyName = '" & company & "'" & vbCrLf & "Tel = 'TEL：", r(0).Header)
        Assert.Contains("Address = '", r(0).Header)
        Assert.Equal("RPA01 RPA02", r(0).Keys("QBF240", "BillNo"))
        Assert.Equal("報表：QBR112.rpt", r(1).Header)
        Assert.Equal("RPA02", r(1).Keys("QBF240", "BillNo"))
        Assert.Equal(1, r(1).Tables("QBF240").Rows.Count)
        Assert.Equal("報表：QBR113.rpt", r(2).Header)
        Assert.Equal("RPA01", r(2).Keys("QBF240", "BillNo"))
        Assert.Equal(0, r(3).Tables("QBF240").Rows.Count)
    End Sub

    ''' <summary>Sales and purchase statistics, each through its own dialog, query and choice of
    ''' the formula MyGroupString by report type, take the same steps; their fourth grouping
    ''' differs.</summary>
    <Theory>
    <InlineData("frmQBR200Dlg", "QBR200", "CustomerID")>
    <InlineData("PurchaseStatisticsDialog", "QBR100", "SupplierID")>
    Public Sub Statistics(ByVal dialog As String, ByVal table As String, ByVal fourth As String)
        ' Each report type sets MyGroupString. Category 家電 leaves RPI2 and brand 百樂 leaves RPI1,
        ' because each fill clears the previous name box. The last fill keeps the RPI2 range and
        ' adds a name that matches nothing.
        Dim r = Reports(FromMenu(dialog), Blank,
                        Fill("cboReportType", 1, "txCategoryName", "家電", "txBegDate", "2001/01/01", "txEndDate", "2001/12/31"),
                        Fill("cboReportType", 2, "txCategoryName", "", "txBrandName", "百樂"),
                        Fill("cboReportType", 3, "txBrandName", "", "txBegID", "RPI2", "txEndID", "RPI2"),
                        Fill("txItemName", "查無此品"))
        Assert.Equal("報表：" & table & ".rpt" & vbCrLf & "MyGroupString = 'ItemNo'", r(0).Header)
        Assert.Equal("RPI1 RPI2", r(0).Keys(table, "ItemNo"))
        Assert.EndsWith("'CategoryNo'", r(1).Header)
        Assert.Equal("RPI2", r(1).Keys(table, "ItemNo"))
        Assert.EndsWith("'BrandNo'", r(2).Header)
        Assert.Equal("RPI1", r(2).Keys(table, "ItemNo"))
        Assert.EndsWith("'" & fourth & "'", r(3).Header)
        Assert.Equal("RPI2", r(3).Keys(table, "ItemNo"))
        Assert.Equal(1, r(3).Tables(table).Rows.Count)
        Assert.Equal(0, r(4).Tables(table).Rows.Count)
    End Sub

    <Fact>
    Public Sub QBR201_DailySales()
        ' r(1) is RPI2 in 2001, the single RPA02 line. r(2) clears the range and finds 原子筆 on
        ' RPA01. r(3) restores the range while the name stays set.
        Dim r = Reports(FromMenu("frmQBR201Dlg"), Blank,
                        Fill("txBegID", "RPI2", "txEndID", "RPI2", "txBegDate", "2001/01/01", "txEndDate", "2001/12/31"),
                        Fill("txBegID", "", "txEndID", "", "txItemName", "原子筆"),
                        Fill("txBegID", "RPI2", "txEndID", "RPI2"),
                        Fill("txCustomerName", "查無此人"))
        Assert.Equal("RPA01 RPA02", r(0).Keys("QBF250", "BillNo"))
        Assert.Equal("RPA02", r(1).Keys("QBF250", "BillNo"))
        Assert.Equal(1, r(1).Tables("QBF250").Rows.Count)
        Assert.Equal("RPA01", r(2).Keys("QBF250", "BillNo"))
        ' A name and an item range together: RPI1 is named so, but lies outside the range.
        Assert.Equal(0, r(3).Tables("QBF250").Rows.Count)
        Assert.Equal(0, r(4).Tables("QBF240").Rows.Count + r(4).Tables("QBF250").Rows.Count)
    End Sub

    <Fact>
    Public Sub QBR400_ItemProfit()
        ' cboOrder 1 orders by margin. For RPI1, ProfitAMT is 60 sale − 2 × 10 cost = 40. Index 0
        ' orders by ItemNo.
        Dim r = Reports(FromMenu("frmQBR400Dlg"), Blank,
                        Fill("cboOrder", 1, "txBegID", "RPI1", "txEndID", "RPI1", "txBegDate", "2001/01/01", "txEndDate", "2001/12/31"),
                        Fill("cboOrder", 0, "txItemName", "查無此品"))
        Assert.Equal("報表：QBR400.rpt", r(0).Header)
        Assert.Equal("RPI1 RPI2", r(0).Keys("QBR400", "ItemNo"))
        Assert.Equal("報表：QBR400.rpt" & vbCrLf & "OrderName = '毛利率'" & vbCrLf & "OrderField = {@Rate}", r(1).Header)
        Assert.Equal(1, r(1).Tables("QBR400").Rows.Count)
        Assert.Equal(40, CInt(r(1).Tables("QBR400").Rows(0)("ProfitAMT")))
        Assert.Contains("OrderField = {QBR400.ItemNo}", r(2).Header)
        Assert.Equal(0, r(2).Tables("QBR400").Rows.Count)
    End Sub

    <Fact>
    Public Sub QBR401_StockStatus()
        ' The default adds the ZeroPrint formula, and clearing chkBox empties it. RPI1's quantity
        ' is 100 bought − 2 sold = 98. By 2001/02/01, only RPI1's purchase on 01/10 has happened.
        Dim r = Reports(FromMenu("frmQBR401Dlg"), Blank,
                        Fill("chkBox", False, "txBegID", "RPI1", "txEndID", "RPI1", "txEndDate", "2001/02/01"),
                        Fill("txItemName", "查無此品"))
        Assert.Equal("報表：QBR401.rpt" & vbCrLf & "ZeroPrint = Sum ({QBR401.QTY}, {QBR401.ItemNo}) = 0  ", r(0).Header)
        Assert.Equal("RPI1 RPI1 RPI2 RPI2 RPI2", r(0).Keys("QBR401", "ItemNo"))
        Assert.Equal(98, r(0).Tables("QBR401").Select("ItemNo = 'RPI1'").Sum(Function(x) CInt(x("QTY"))))
        Assert.Equal("報表：QBR401.rpt" & vbCrLf & "ZeroPrint = ", r(1).Header)
        Assert.Equal("RPI1", r(1).Keys("QBR401", "ItemNo"))
        Assert.Equal(0, r(2).Tables("QBR401").Rows.Count)
    End Sub

    <Fact>
    Public Sub QBR402_ItemPurchaseSales()
        ' From 04/01, RPI2 has no purchase (RPP02 is 02/10) but has one sale (RPA02, 04/10) and
        ' one return (RPR01, 05/01). The range excludes all of RPI1's movements (01/10, 03/10), so
        ' RPI2 is the only row.
        Dim r = Reports(FromMenu("frmQBR402Dlg"), Blank,
                        Fill("txBegDate", "2001/04/01", "txEndDate", "2001/12/31"),
                        Fill("txItemName", "查無此品"))
        Assert.Equal("RPI1 RPI2", r(0).Keys("QBR402", "ItemNo"))
        Dim cooker As DataRow = r(1).Tables("QBR402").Select("ItemNo = 'RPI2'")(0)
        Assert.Equal("RPI2", r(1).Keys("QBR402", "ItemNo"))
        Assert.Equal("0 1 1", cooker("PurchaseQTY") & " " & cooker("SaleQTY") & " " & cooker("BackQTY"))
        Assert.Equal(0, r(2).Tables("QBR402").Rows.Count)
    End Sub

    ''' <summary>The cost detail and the bill cost detail share the filters and the rows; the
    ''' report type picks the layout.</summary>
    <Fact>
    Public Sub QBR403_QBR404_CostDetail()
        ' Both layouts read a table named QBR403. Report type 1 switches the header to QBR404.rpt.
        Dim r = Reports(FromMenu("frmQBR403Dlg"), Blank,
                        Fill("cboReportType", 1, "txBegID", "RPI2", "txEndID", "RPI2"),
                        Fill("txItemName", "查無此品"))
        Assert.Equal("報表：QBR403.rpt", r(0).Header)
        Assert.Equal("RPA01 RPA02", r(0).Keys("QBR403", "BillNo"))
        Assert.Equal("報表：QBR404.rpt", r(1).Header)
        Assert.Equal("RPA02", r(1).Keys("QBR403", "BillNo"))
        Assert.Equal(1, r(1).Tables("QBR403").Rows.Count)
        Assert.Equal(0, r(2).Tables("QBR403").Rows.Count)
    End Sub

    ''' <summary>A date the database can't take shows the error box instead of an empty report,
    ''' through CreateDataSet (QBR201) and CreateDataSet_MR (QBR200).</summary>
    <Theory>
    <InlineData("frmQBR201Dlg")>
    <InlineData("frmQBR200Dlg")>
    Public Sub BadDate_ShowsTheError(ByVal dialog As String)
        ' This calls Previews, not Reports, because a message box is the expected outcome. Month
        ' 13 is not a valid date.
        Previews(FromMenu(dialog), Fill("txBegDate", "2001/13/01"))
        Assert.Single(FormDriver.Messages)
    End Sub

    ''' <summary>Every drop button of every dialog opens the lookup popup with the list its name
    ''' asks for, and the row picked lands in one of the dialog's boxes.</summary>
    <Fact>
    Public Sub Dialogs_Pickers()
        Dim dialogs() As String = {"frmQBF110Dlg", "frmQBF120Dlg", "frmQBF140Dlg", "frmQBF200Dlg", "frmQBF210Dlg", "frmQBF220Dlg",
            "frmQBF240Dlg", "frmQBF260Dlg", "frmQBF340Dlg", "frmQBF350Dlg", "frmQBF560Dlg", "frmQBR110Dlg", "frmQBR111Dlg",
            "frmQBR200Dlg", "frmQBR201Dlg", "frmQBR400Dlg", "frmQBR401Dlg", "frmQBR402Dlg", "frmQBR403Dlg", "PurchaseStatisticsDialog"}
        Dim failures As New List(Of String)
        FormDriver.Run(Sub()
                           ReportData.Make()
                           ' OnMouseDown is protected, so reflection is used to simulate pressing
                           ' each drop button.
                           Dim onMouseDown As MethodInfo = GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance)
                           For Each name As String In dialogs
                               Dim dlg As Form = WELVONO.frmMain.OpenScreen("TelveNor." & name)
                               dlg.Show()
                               Pump()
                               For Each drop As WINBase.ucDropButton In Descendants(dlg).OfType(Of WINBase.ucDropButton)()
                                   Dim before As String = Boxes(dlg)
                                   Dim popup As String = ""
                                   ' Only a form with a DataGridView among its direct controls
                                   ' counts as the popup. It records the popup type and row count,
                                   ' selects the first row and presses 確定.
                                   FormDriver.Answer = Function(f As Form)
                                                           Dim grid As DataGridView = f.Controls.OfType(Of DataGridView)().FirstOrDefault()
                                                           If grid Is Nothing Then Return False
                                                           popup = f.GetType().FullName & " " & grid.Rows.Count
                                                           If grid.Rows.Count > 0 Then grid.CurrentCell = grid.Rows(0).Cells(0)
                                                           Descendants(f).OfType(Of Button)().First(Function(b) b.Text = "確定").PerformClick()
                                                           Return True
                                                       End Function
                                   onMouseDown.Invoke(drop, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                                   Pump()
                                   ' The return dialog expects its popup from a different library
                                   ' than every other dialog.
                                   Dim want As String = If(name = "frmQBF560Dlg", "ALDETECPub.frmSelectData", "QBIDPub.frmSelectData")
                                   ' A missing popup leaves popup empty, which fails StartsWith.
                                   ' The check ends in " 0" to catch an empty list, while a count
                                   ' such as 10 does not end in " 0". Boxes unchanged means the
                                   ' pick landed nowhere.
                                   If Not popup.StartsWith(want & " ") OrElse popup.EndsWith(" 0") OrElse Boxes(dlg) = before Then
                                       failures.Add(name & "." & drop.Name & ": " & popup)
                                   End If
                               Next
                               dlg.Close()
                           Next
                       End Sub)
        Assert.Empty(failures)
    End Sub

    Private Shared Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        ' Lazy and depth-first: each control comes before its own descendants, at every level of
        ' nesting.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    Private Shared Function Boxes(ByVal dlg As Form) As String
        ' A snapshot of every TextBox's text joined by "|". Any box changing makes the string
        ' differ.
        Return String.Join("|", Descendants(dlg).OfType(Of TextBox)().Select(Function(t) t.Text))
    End Function
End Class
