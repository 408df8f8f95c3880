Imports Xunit
Imports WELVONO
Imports Tests.FormTransTests

''' <summary>
''' The lines of the documents (bills, purchases, winning bids, returns) stay with their document:
''' a line still being typed is saved with it, a renamed document keeps its lines, a lot keeps its
''' stock. Codes start with "FL".
''' </summary>
<Collection("Db")>
Public Class FormLinesTests
    Implements IClassFixture(Of DbFixture)

    ' A line typed into the grid's new-row line cell by cell, as a user does (entering that line
    ' adds a row in its edit); the last cell is not left.
    Private Shared Sub TypeLine(ByVal f As Form, ByVal ParamArray pairs() As Object)
        Dim g As DataGrid = Ctl(Of DataGrid)(f, "DataGrid1")
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim intRow As Integer = Lines(f).Count
        g.Focus()
        Lines(f).AddNew()
        For intLoop As Integer = 0 To pairs.Length - 1 Step 2
            Dim intCol As Integer = 0
            Do Until g.TableStyles(0).GridColumnStyles(intCol).MappingName = CStr(pairs(intLoop))
                intCol += 1
            Loop
            g.CurrentCell = New DataGridCell(intRow, intCol)
            Pump()
            Dim txCell As TextBox = CType(g.TableStyles(0).GridColumnStyles(intCol), DataGridTextBoxColumn).TextBox
            txCell.Focus()
            GetType(Control).GetMethod("OnKeyPress", flags).Invoke(txCell, {New KeyPressEventArgs("1"c)})
            txCell.Text = CStr(pairs(intLoop + 1))
            Pump()
        Next
    End Sub

    ' 存檔 right after typing a line saves the line with its document.
    <Fact>
    Public Sub LineTypedThenSaved()
        AddItem("FLI1", "黃色杯子")
        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES ('FLP1', @p0, 0, 0, 0, 0)", #4/6/2031#)
        FormDriver.Run(Sub()
                           Dim f As frmQBF260 = Open(Of frmQBF260)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FLP1"
                           Pump()
                           Press(f, "tbModify")
                           TypeLine(f, "ItemNo", "FLI1", "QTY", "2", "Price", "30")
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("60", Db("SELECT PurchaseAMT FROM QBF260 WHERE PurchaseNo = 'FLP1'"))
        Assert.Equal("FLI1 2 60", Db("SELECT ItemNo + ' ' + CONVERT(varchar, QTY) + ' ' + CONVERT(varchar, AMT) FROM QBF270 WHERE PurchaseNo = 'FLP1'"))
    End Sub

    ' A purchase whose number is cleared in 修改 takes a new one from its date, and a bill
    ' renamed twice in one 修改 takes the last: both keep their lines.
    <Fact>
    Public Sub RenameKeepsLines()
        AddItem("FLI2", "藍色杯子")
        Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES ('FLP2', @p0, 80, 0, 0, 80)", #4/8/2031#)
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, Notes) VALUES ('FLP2', 1, 'FLI2', 40, 1, 40, 0, '', 0, '')")
        Exec("INSERT INTO QBF270 (PurchaseNo, SEQ, ItemNo, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, Notes) VALUES ('FLP2', 2, 'FLI2', 40, 1, 40, 0, '', 0, '')")
        AddBill("FLB2", #4/9/2031#, Nothing, "FLI2", 100, 200)
        FormDriver.Run(Sub()
                           Dim f As Form = Open(Of frmQBF260)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FLP2"
                           Pump()
                           Press(f, "tbModify")
                           Key(f, "txPurchaseNo", "")
                           Assert.Equal("20310408001", Ctl(Of TextBox)(f, "txPurchaseNo").Text)
                           Press(f, "tbSave")
                           f.Close()
                           f = Open(Of frmQBF240)()
                           Ctl(Of ComboBox)(f, "cboID").SelectedValue = "FLB2"
                           Pump()
                           Press(f, "tbModify")
                           Key(f, "txBillNo", "FLB2X")
                           Key(f, "txBillNo", "FLB2Y")
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("2", Db("SELECT COUNT(*) FROM QBF270 WHERE PurchaseNo = '20310408001'"))
        Assert.Equal("300", Db("SELECT SUM(SaleAMT) FROM QBF250 WHERE BillNo = 'FLB2Y'"))
        Assert.Equal("0", Db("SELECT COUNT(*) FROM QBF250 WHERE BillNo <> 'FLB2Y'"))
    End Sub

    ' A purchase whose line is changed right after it was added keeps the line's lot number.
    <Fact>
    Public Sub PurchaseModifiedAfterAddKeepsLots()
        AddItem("FLI3", "綠色杯子")
        FormDriver.Run(Sub()
                           Dim f As frmQBF260 = Open(Of frmQBF260)()
                           Press(f, "tbAdd")
                           Key(f, "txPurchaseDate", "2031/4/10")
                           AddLine(f, "ItemNo", "FLI3", "QTY", 2, "Price", 40)
                           Press(f, "tbSave")
                           Press(f, "tbModify")
                           CType(Lines(f).List(0), DataRowView)("QTY") = 3
                           Lines(f).EndCurrentEdit()
                           Press(f, "tbSave")
                           f.Close()
                       End Sub)
        Assert.Equal("20310410001001 3", Db("SELECT LotNo + ' ' + CONVERT(varchar, QTY) FROM QBF270 WHERE PurchaseNo = '20310410001'"))
    End Sub
End Class
