Imports System.Threading
Imports Xunit
Imports WELVONO
Imports QBIDDAL

''' <summary>
''' The rules of the maintenance forms' base (WINBase.SingleFormBase) that the screens rest on,
''' seen through the real screens: what each mode lets the user touch, cancel, the combo box that
''' picks the record, and the trial limit past 10 rows.
''' </summary>
<Collection("Db")>
Public Class SingleFormBaseTest
    Implements IClassFixture(Of DbFixture)

    Private Shared Function Button(ByVal f As Form, ByVal name As String) As ToolStripItem
        Return f.Controls.OfType(Of ToolStrip)().First().Items(name)
    End Function

    Private Shared Function Master(ByVal f As Form) As BindingManagerBase
        Return f.BindingContext(Ctl(Of DataGrid)(f, "DataGrid1").DataSource, "QBF100")
    End Function

    ''' <summary>Browse shows, Add and Modify edit, Cancel undoes; the toolbar follows.</summary>
    <Fact>
    Public Sub ModesSetTheControlsAndCancelUndoes()
        FormDriver.Run(
            Sub()
                Dim f As frmQBF100 = Open(Of frmQBF100)()
                Dim name As TextBox = Ctl(Of TextBox)(f, "txRankName")
                Dim count As Integer = Master(f).Count
                Assert.True(name.ReadOnly)
                Assert.True(Ctl(Of ComboBox)(f, "cboID").Enabled)
                Assert.False(Ctl(Of Control)(f, "butFindNo").Visible)
                Assert.Equal({True, True, True, False, False}, {"tbQuery", "tbAdd", "tbModify", "tbSave", "tbCancel"}.Select(Function(b) Button(f, b).Enabled).ToArray())

                Press(f, "tbAdd")
                Assert.False(name.ReadOnly)
                Assert.False(Ctl(Of ComboBox)(f, "cboID").Enabled)
                Assert.False(Ctl(Of DataGrid)(f, "DataGrid1").Enabled)
                Assert.True(Ctl(Of Control)(f, "butFindNo").Visible)
                Assert.Equal({False, False, False, True, True}, {"tbQuery", "tbAdd", "tbModify", "tbSave", "tbCancel"}.Select(Function(b) Button(f, b).Enabled).ToArray())
                ' The code the form suggests is in the new row at once, as .NET's EndCurrentEdit
                ' would take it (the forms save such numbers themselves).
                Assert.Equal(Ctl(Of TextBox)(f, "txRankNo").Text, CStr(CType(Master(f).Current, DataRowView)("RankNo")))
                Press(f, "tbCancel")
                Assert.Equal(count, Master(f).Count)
                Assert.True(name.ReadOnly)
                Assert.Equal(WINBase.FormActionMode.Browse, f.CurrActionMode)

                Master(f).Position = 0
                Dim before As String = name.Text
                Press(f, "tbModify")
                Assert.False(name.ReadOnly)
                Assert.True(Ctl(Of ComboBox)(f, "cboID").Enabled)
                Type(f, "txRankName", "不存的名")
                Press(f, "tbCancel")
                Assert.Equal(before, name.Text)
                f.Close()
            End Sub)
        Assert.Equal(0, CInt(DalDb.Scalar("SELECT COUNT(*) FROM QBF100 WHERE RankName = @p0", "不存的名")))
    End Sub

    ''' <summary>The combo box of codes shares the master's place: picking a code moves the
    ''' record, moving the record shows its code.</summary>
    <Fact>
    Public Sub CodeComboMovesTheRecord()
        FormDriver.Run(
            Sub()
                Dim f As frmQBF100 = Open(Of frmQBF100)()
                Dim cbo As ComboBox = Ctl(Of ComboBox)(f, "cboID")
                Assert.Equal(Master(f).Count, cbo.Items.Count)
                Assert.Equal({"1", "2", "3", "4"}, Enumerable.Range(0, 4).Select(Function(i) cbo.GetItemText(cbo.Items(i))).ToArray())
                cbo.SelectedIndex = 2
                Pump()
                Assert.Equal(2, Master(f).Position)
                Assert.Equal("一般客戶", Ctl(Of TextBox)(f, "txRankName").Text)
                Press(f, "tbNext")
                Assert.Equal("4", cbo.Text)
                f.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' Not activated (the licence helper refuses), a screen that loads more than 10 rows hides
    ''' what it keeps for the licensed: customers and items 新增, bills 新增 and 修改, purchases
    ''' Excel and 下一步. With 10 rows all are there; with 11 those are gone and the rest stay.
    ''' F3 adds while 新增 is there and not once it is gone (the bill screen takes no toolbar keys).
    ''' </summary>
    <Theory>
    <InlineData("frmQBF110", "tbAdd")>
    <InlineData("frmQBF220", "tbAdd")>
    <InlineData("frmQBF240", "tbAdd tbModify")>
    <InlineData("frmQBF260", "tbExcel tbNextStep")>
    Public Sub TrialLimitPastTenRows(ByVal screen As String, ByVal hidden As String)
        For i As Integer = 1 To 10
            AddRow(screen, i)
        Next
        Assert.Equal(Limited, Shown(screen))
        AddRow(screen, 11)
        Assert.Equal(Limited.Except(hidden.Split(" "c)).ToArray(), Shown(screen))
    End Sub

    ' The toolbar buttons looked at: those the screens hide past 10 rows, and 刪除, which none hides.
    Private Shared ReadOnly Limited() As String = {"tbAdd", "tbModify", "tbRemove", "tbExcel", "tbNextStep"}

    ' A row of the screen's table, numbered i, as the screen would load it.
    Private Shared Sub AddRow(ByVal screen As String, ByVal i As Integer)
        Dim code As String = "TRIAL" & i.ToString("00")
        Select Case screen
            Case "frmQBF110"
                DalDb.AddCustomer(code, "試用")
            Case "frmQBF220"
                DalDb.AddItem(code, "試用")
            Case "frmQBF240"
                DalDb.Exec("INSERT INTO QBF240 (BillNo, BillDate, BillState, SumFreight, ForBuyer, ARAMT, SiteNo) VALUES (@p0, '2031-01-01', '0', 0, 1, 0, '1')", code)
            Case "frmQBF260"
                DalDb.Exec("INSERT INTO QBF260 (PurchaseNo, PurchaseDate, PurchaseAMT, Fees, PaymentAMT, APAMT) VALUES (@p0, '2031-01-01', 0, 0, 0, 0)", code)
        End Select
    End Sub

    ' Opens the screen and lets its check of the limit (a thread of its own) finish; gives the
    ' buttons of Limited still there. F3 must start an add while 新增 is there, and do nothing
    ' once it is gone.
    Private Shared Function Shown(ByVal screen As String) As String()
        Dim names As New List(Of String)
        FormDriver.Run(
            Sub()
                Dim t As Type = GetType(frmQBF100).Assembly.GetType("WELVONO." & screen)
                Dim f As WINBase.SingleFormBase = CType(Activator.CreateInstance(t), WINBase.SingleFormBase)
                f.Show()
                Pump()
                Dim check As Thread = CType(t.GetField("newThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Thread)
                check.Join(10000)
                Pump()
                names.AddRange(Limited.Where(Function(b) Button(f, b).Available))
                If screen <> "frmQBF240" Then
                    GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.F3)})
                    Pump()
                    Assert.Equal(names.Contains("tbAdd"), f.CurrActionMode = WINBase.FormActionMode.Add)
                    If f.CurrActionMode = WINBase.FormActionMode.Add Then Press(f, "tbCancel")
                End If
                f.Close()
            End Sub)
        Return names.ToArray()
    End Function

End Class
