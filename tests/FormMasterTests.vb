Imports Xunit
Imports WELVONO
Imports QBIDDAL

''' <summary>
''' The master-data screens driven as a user would: query dialog, add with the next
''' number, the screen's own duplicate message, change, delete; the item screen's code lookups
''' and pictures; the expense screen and its sharing over sold lines. (Each print button is
''' taken by ReportTests.)
''' Codes the tests type start with "FM".
''' </summary>
<Collection("Db")>
Public Class FormMasterTests
    Implements IClassFixture(Of DbFixture)

#Region " Helpers "

    Private Shared Function Count(ByVal table As String, ByVal column As String, ByVal value As String) As Integer
        Return CInt(DalDb.Scalar("SELECT COUNT(*) FROM " & table & " WHERE " & column & " = @p0", value))
    End Function

    ''' <summary>Answers Mono's file dialog with a path (its file name box, then Open or Save).</summary>
    Private Shared Function PickFile(ByVal d As Form, ByVal path As String) As Boolean
        ' Any other form gives False, so this can sit behind another handler (see merge below) and
        ' the form falls through to FormDriver's default handling.
        If Not d.GetType().FullName.Contains("CommonDialog") Then Return False
        ' The file name box is the one editable combo whose type is exactly ComboBox. First throws
        ' if the dialog has none, which fails the test inside Run.
        d.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        ' Matching the button by its text lets the same helper answer both the open and the save
        ' dialog.
        d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
        ' True tells FormDriver the dialog is handled, so it is not answered again with the
        ' message-box default.
        Return True
    End Function

    ''' <summary>
    ''' One code-and-name screen through its job: add (the next number is proposed), save; a second
    ''' add typing the first code gets the screen's duplicate message and an empty box; the query
    ''' dialog finds the row by its name; change the name; delete.
    ''' </summary>
    Private Shared Sub MasterJob(Of T As {Form, New})(ByVal table As String, ByVal key As String, ByVal name As String,
                                                     ByVal code As String, ByVal duplicate As String)
        ' The whole job runs in one Run, so Messages gathers every box shown from the first Add
        ' on. The exact-array asserts below therefore also prove that no other message appeared.
        FormDriver.Run(Sub()
                           Dim f As T = Open(Of T)()
                           Press(f, "tbAdd")
                           ' Add must already propose a key before anything is typed.
                           Assert.NotEqual("", Ctl(Of TextBox)(f, "tx" & key).Text)
                           Type(f, "tx" & key, code)
                           Type(f, "tx" & name, "甲" & table)
                           Press(f, "tbSave")
                           ' The save is checked in the database, not only on the screen.
                           Assert.Equal(1, Count(table, key, code))

                           Press(f, "tbAdd")
                           ' The key is typed in lower case, so the screen's duplicate check must
                           ' ignore case to catch it.
                           Type(f, "tx" & key, code.ToLower())
                           Assert.Equal({duplicate}, Messages.ToArray())
                           ' After the duplicate message the key box is emptied, so the
                           ' half-entered record never holds a taken key.
                           Assert.Equal("", Ctl(Of TextBox)(f, "tx" & key).Text)
                           ' Cancel drops the unsaved second record before the query replaces what
                           ' the form shows.
                           Press(f, "tbCancel")

                           ' Answer must be set before tbQuery is pressed, because the query
                           ' dialog is modal and is answered from the timer while the press waits.
                           FormDriver.Answer = Query("tx" & name, "甲" & table)
                           Press(f, "tbQuery")
                           Assert.Equal(code, Ctl(Of TextBox)(f, "tx" & key).Text)
                           Press(f, "tbModify")
                           Type(f, "tx" & name, "乙" & table)
                           Press(f, "tbSave")
                           Assert.Equal("乙" & table, DalDb.Scalar("SELECT " & name & " FROM " & table & " WHERE " & key & " = @p0", code))

                           ' The clear leaves only the delete confirmation to compare.
                           ' MessageAnswer is still Yes, so the confirmation is accepted and the
                           ' row goes.
                           Messages.Clear()
                           Press(f, "tbRemove")
                           Assert.Equal({"確定要刪除此筆資料嗎？"}, Messages.ToArray())
                           Assert.Equal(0, Count(table, key, code))
                           f.Close()
                       End Sub)
    End Sub

#End Region

#Region " Code and name screens "

    <Fact>
    Public Sub Suppliers_Job()
        MasterJob(Of frmQBF120)("QBF120", "SupplierID", "SupplierName", "FM120A", "廠商代號輸入重覆")
    End Sub

    <Fact>
    Public Sub Sites_Job()
        ' The site key is given as a single letter, F, rather than an FM code.
        MasterJob(Of frmQBF130)("QBF130", "SiteNo", "SiteName", "F", "網站編號輸入重覆")
    End Sub

    ''' <summary>The category and brand screens show the site screen's message on a duplicate.</summary>
    <Fact>
    Public Sub Categories_Job()
        MasterJob(Of frmQBF200)("QBF200", "CategoryNo", "CategoryName", "FM200A", "網站編號輸入重覆")
    End Sub

    <Fact>
    Public Sub Brands_Job()
        MasterJob(Of frmQBF210)("QBF210", "BrandNo", "BrandName", "FM210A", "網站編號輸入重覆")
    End Sub

    ''' <summary>Customers: rank combo and sex buttons write their columns and show them again; the
    ''' query dialog's rank combo filters.</summary>
    <Fact>
    Public Sub Customers_Job()
        ' A second customer whose name also contains 美麗 makes the partial-name query at 433 find
        ' two rows, giving tbNext a record to move to.
        DalDb.AddCustomer("FM110B", "林美麗")
        FormDriver.Run(Sub()
                           Dim f As frmQBF110 = Open(Of frmQBF110)()
                           Press(f, "tbAdd")
                           Assert.NotEqual("", Ctl(Of TextBox)(f, "txCustomerID").Text)
                           Type(f, "txCustomerID", "FM110A")
                           Type(f, "txCustomerName", "陳美麗")
                           Ctl(Of RadioButton)(f, "rFemale").Checked = True
                           Dim rank As ComboBox = Ctl(Of ComboBox)(f, "cboRankNo")
                           rank.SelectedIndex = rank.FindStringExact("優良客戶")
                           ' Setting SelectedIndex from code does not raise
                           ' SelectionChangeCommitted, which WinForms fires only on a user's
                           ' choice. The handler is therefore called by reflection so the form
                           ' copies the rank into its record.
                           f.GetType().GetMethod("cboRankNo_SelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {rank, EventArgs.Empty})
                           Press(f, "tbSave")
                           Assert.Equal("優良客戶", rank.Text)
                           ' Ticking rFemale stores "1" in the FM column.
                           Assert.Equal("1", DalDb.Scalar("SELECT FM FROM QBF110 WHERE CustomerID = 'FM110A'"))
                           Dim rankNo As String = CStr(DalDb.Scalar("SELECT RankNo FROM QBF110 WHERE CustomerID = 'FM110A'"))
                           ' The stored RankNo is the QBF100 key of the chosen rank name, not the
                           ' text shown in the combo.
                           Assert.Equal(rankNo, CStr(DalDb.Scalar("SELECT RankNo FROM QBF100 WHERE RankName = '優良客戶'")))

                           Press(f, "tbAdd")
                           Type(f, "txCustomerID", "fm110a")
                           Assert.Equal({"客戶帳號輸入重覆"}, Messages.ToArray())
                           Press(f, "tbCancel")

                           FormDriver.Answer = Query("txCustomerName", "美麗")
                           Press(f, "tbQuery")
                           ' The query's result opens on FM110A, and the sex button is shown again
                           ' from the stored column.
                           Assert.Equal("FM110A", Ctl(Of TextBox)(f, "txCustomerID").Text)
                           Assert.True(Ctl(Of RadioButton)(f, "rFemale").Checked)
                           ' Moving between the two found customers must reload the rank combo for
                           ' each row: FM110B shows 新客戶, and going back shows 優良客戶 again.
                           Press(f, "tbNext")
                           Assert.Equal("新客戶", Ctl(Of ComboBox)(f, "cboRankNo").Text)
                           Press(f, "tbPrevious")
                           Assert.Equal("優良客戶", Ctl(Of ComboBox)(f, "cboRankNo").Text)
                           Press(f, "tbRemove")
                           Assert.Equal(0, Count("QBF110", "CustomerID", "FM110A"))
                           f.Close()
                       End Sub)
    End Sub

#End Region

#Region " Items and pictures "

    ''' <summary>Codes typed on the item screen fill the names; an unknown code is refused with the
    ''' screen's message and emptied.</summary>
    <Fact>
    Public Sub Items_CodeLookups()
        ' Category and brand rows are inserted straight into the database so the item screen has
        ' codes to look up.
        DalDb.Exec("INSERT INTO QBF200 (CategoryNo, CategoryName, Notes) VALUES ('FMC1', '上衣', '')")
        DalDb.Exec("INSERT INTO QBF210 (BrandNo, BrandName, Notes) VALUES ('FMB1', '好牌', '')")
        FormDriver.Run(Sub()
                           Dim f As frmQBF220 = Open(Of frmQBF220)()
                           Press(f, "tbAdd")
                           Type(f, "txItemNo", "FM220A")
                           Type(f, "txItemName", "紅襯衫")
                           Type(f, "txCategoryNo", "FMC1")
                           Type(f, "txBrandNo", "FMB1")
                           Assert.Equal("上衣", Ctl(Of Label)(f, "lblCategoryName").Text)
                           Assert.Equal("好牌", Ctl(Of Label)(f, "lblBrandName").Text)
                           ' No supplier has this code, so the lookup refuses it with one message
                           ' and empties the box. The item is then saved with no supplier.
                           Type(f, "txSupplierID", "NOPE")
                           Assert.Equal({"無此廠商代號，請重新輸入！"}, Messages.ToArray())
                           Assert.Equal("", Ctl(Of TextBox)(f, "txSupplierID").Text)
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        ' The two codes are joined with || so one query checks that both columns were saved.
        Assert.Equal("FMC1|FMB1", DalDb.Scalar("SELECT CategoryNo || '|' || BrandNo FROM QBF220 WHERE ItemNo = 'FM220A'"))
        ' The item DAL's DataSet carries CategoryName, filled from QBF200 for the item's category
        ' code.
        Assert.Equal("上衣", New QBF220 With {.BegID = "FM220A", .EndID = "FM220A"}.CreateDataSet().Tables("QBF220").Rows(0)("CategoryName"))
    End Sub

    ''' <summary>A picture from a file and one through the merge editor are stored for the item,
    ''' browsed, exported to a file and deleted.</summary>
    <Fact>
    Public Sub Items_PictureRoundTrip()
        DalDb.AddItem("FM221A", "藍襯衫")
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "fm221-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim red As String = IO.Path.Combine(dir, "red.png")
        ' A plain 40 by 30 red PNG is drawn to a temporary folder and used as the picture file.
        ' The Finally block removes the folder even when the test fails.
        Using bmp As New Drawing.Bitmap(40, 30), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
            g.Clear(Drawing.Color.Red)
            bmp.Save(red, Drawing.Imaging.ImageFormat.Png)
        End Using
        Try
            FormDriver.Run(Sub()
                               Dim f As frmQBF220 = Open(Of frmQBF220)()
                               FormDriver.Answer = Query("txBegID", "FM221A", "txEndID", "FM221A")
                               Press(f, "tbQuery")
                               Press(f, "tbModify")
                               Ctl(Of CheckBox)(f, "chk").Checked = True
                               Pump()
                               ' 否: straight from a file.
                               FormDriver.MessageAnswer = DialogResult.No
                               ' With No chosen on the question box, the file dialog that follows
                               ' is answered with red.png.
                               FormDriver.Answer = Function(d) PickFile(d, red)
                               Click(f, "butAddImage")
                               ' lblPosition reads current picture over picture count.
                               Assert.Equal("1/1", Ctl(Of Label)(f, "lblPosition").Text)
                               Click(f, "butSaveImage")
                               ' 是: through the merge editor, which opens the same file.
                               FormDriver.MessageAnswer = DialogResult.Yes
                               Dim merge As Func(Of Form, Boolean) = Function(d As Form)
                                                                         ' Anything other than the merge editor, including
                                                                         ' the file dialog the editor opens, goes to PickFile
                                                                         ' with the same file.
                                                                         If Not TypeOf d Is ImageMerge.Form1 Then Return PickFile(d, red)
                                                                         ' The clicks are posted rather than made at once.
                                                                         ' butOpen opens a modal file dialog, so clicking it
                                                                         ' inside the timer's handler would block that
                                                                         ' handler, and the dialog could then never be
                                                                         ' answered.
                                                                         d.BeginInvoke(New Action(Sub()
                                                                                                      Ctl(Of Button)(d, "butOpen").PerformClick()
                                                                                                      Ctl(Of Button)(d, "butOK").PerformClick()
                                                                                                  End Sub))
                                                                         Return True
                                                                     End Function
                               FormDriver.Answer = merge
                               Click(f, "butAddImage")
                               Assert.Equal("2/2", Ctl(Of Label)(f, "lblPosition").Text)
                               ' The newest picture, by SEQ descending, is stored with "png" in
                               ' FileName.
                               Assert.Equal("png", DalDb.Scalar("SELECT FileName FROM QBFImage WHERE ItemNo = 'FM221A' ORDER BY SEQ DESC"))
                               Click(f, "butSaveImage")
                               Click(f, "butFirst")
                               Assert.Equal("1/2", Ctl(Of Label)(f, "lblPosition").Text)

                               FormDriver.Answer = Function(d) PickFile(d, IO.Path.Combine(dir, "out.png"))
                               Click(f, "butExport")
                               ' ORDER BY SEQ gives the first picture, the one shown after
                               ' butFirst. The exported file must be byte for byte the stored
                               ' bytes.
                               Dim stored() As Byte = CType(DalDb.Scalar("SELECT Image FROM QBFImage WHERE ItemNo = 'FM221A' ORDER BY SEQ"), Byte())
                               Assert.Equal(stored, IO.File.ReadAllBytes(IO.Path.Combine(dir, "out.png")))

                               Messages.Clear()
                               Click(f, "butDeleteImage")
                               ' Deleting shows the confirmation first, then the success box, and
                               ' both are answered by default.
                               Assert.Equal({"確定要刪除此張圖片? ", "圖片刪除成功!!"}, Messages.ToArray())
                               ' The first picture left shows, after a delete as after a cancel.
                               Assert.Equal("1/1", Ctl(Of Label)(f, "lblPosition").Text)
                               ' A picture added through the editor and then cancelled is not
                               ' kept, so the position stays 1/1 and the remaining picture is
                               ' still shown.
                               FormDriver.MessageAnswer = DialogResult.Yes
                               FormDriver.Answer = merge
                               Click(f, "butAddImage")
                               Click(f, "butCancel")
                               Assert.Equal("1/1", Ctl(Of Label)(f, "lblPosition").Text)
                               Assert.NotNull(Ctl(Of PictureBox)(f, "PictureBox1").Image)
                               ' The item still saves.
                               Type(f, "txItemName", "紅襯衫")
                               Press(f, "tbSave")
                               f.Close()
                           End Sub)
            ' Of the two pictures added, one was deleted and the cancelled one never stored, which
            ' leaves exactly one row.
            Assert.Equal(1, Count("QBFImage", "ItemNo", "FM221A"))
            Assert.Equal("紅襯衫", DalDb.Scalar("SELECT ItemName FROM QBF220 WHERE ItemNo = 'FM221A'"))
        Finally
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

#End Region

#Region " Expenses "

    ''' <summary>An expense entered on the screen, then shared through frmQBF140sh over a bill's
    ''' two sold lines by their sale amounts (100 and 200) into ADExpense.</summary>
    <Fact>
    Public Sub Expenses_ShareOverSoldLines()
        ' The bill is built through the QBF240 DAL, with its header first and then two sold lines.
        DalDb.AddItem("FM140I", "分攤襯衫")
        Dim bills As New QBF240 With {.BegID = "FM140B", .EndID = "FM140B"}
        Dim ds As DataSet = bills.CreateDataSet()
        DalDb.NewRow(ds.Tables("QBF240"), "BillNo", "FM140B01", "BillDate", "2031/03/05", "CustomerID", DBNull.Value, "PayMode", "0",
            "PayData", "", "BillState", "1", "rName", "", "rAddress", "", "rTel", "", "rMobile", "", "rEmail", "", "SumFreight", 0,
            "ForBuyer", True, "SumSaleAMT", 300, "SumAMT", 300, "BillAppraise", "1", "Description", "", "CustAppraise", "1",
            "CustComment", "", "ARAMT", 300, "Notes", "", "IsFirstTran", True, "SiteNo", "1", "FreightMode", "")
        ' ErrorMessage is passed as the assert's message, so a failed save shows the reason the
        ' DAL gave.
        Assert.True(bills.AddData(ds), bills.ErrorMessage)
        For seq As Integer = 1 To 2
            DalDb.NewRow(ds.Tables("QBF250"), "BillNo", "FM140B01", "SEQ", seq, "ItemNo", "FM140I", "Price", 100 * seq, "QTY", 1,
                "SaleAMT", 100 * seq, "Freight", 0, "ADExpense", 0, "OtherExpense", 0, "StockCost", 0, "CostAMT", 0, "ProfitAMT", 0,
                "LotNo", "", "Notes", "")
        Next
        ' AddData is called a second time on the same DataSet so that the added QBF250 lines are
        ' saved as well.
        Assert.True(bills.AddData(ds), bills.ErrorMessage)

        FormDriver.Run(Sub()
                           Dim f As frmQBF140 = Open(Of frmQBF140)()
                           Press(f, "tbAdd")
                           ' The name's picker serves the record being entered.
                           Assert.True(Ctl(Of Control)(f, "cboExpenseName").Enabled)
                           Type(f, "txExpenseName", "FM廣告費")
                           ' The expense of 90 is the amount that the sharing splits over the two
                           ' lines.
                           Type(f, "txAMT", "90")
                           Press(f, "tbSave")
                           ' A new expense's number comes from the database: query to see it.
                           FormDriver.Answer = Query("txExpenseName", "FM廣告費")
                           Press(f, "tbQuery")
                           ' Before sharing, the label reports that it has not run, and the name
                           ' picker is off for a saved record.
                           Assert.Equal("未執行費用分攤", Ctl(Of Label)(f, "lblIsShare").Text)
                           Assert.False(Ctl(Of Control)(f, "cboExpenseName").Enabled)

                           ' The date range covers the bill's date of 2031/03/05, and the item
                           ' range holds only FM140I, so the sharing sees exactly the bill's two
                           ' lines.
                           FormDriver.Answer = Query("txBegDate", "2031/03/01", "txEndDate", "2031/03/31", "txBegID", "FM140I", "txEndID", "FM140I")
                           Click(f, "butShift")
                           Assert.Equal({"分攤完成!!"}, Messages.ToArray())
                           Assert.Equal("已執行費用分攤", Ctl(Of Label)(f, "lblIsShare").Text)
                           ' After sharing, butShift is disabled, so the same expense cannot be
                           ' shared a second time.
                           Assert.False(Ctl(Of Button)(f, "butShift").Enabled)
                           f.Close()
                       End Sub)
        ' 90 is shared by sale amount over a total of 300: 90×100/300 = 30 and 90×200/300 = 60.
        ' The inner ORDER BY SEQ fixes the order that GROUP_CONCAT joins them in.
        Assert.Equal("30,60", DalDb.Scalar("SELECT GROUP_CONCAT(ADExpense) FROM (SELECT ADExpense FROM QBF250 WHERE BillNo = 'FM140B01' ORDER BY SEQ)"))
    End Sub

#End Region
End Class
