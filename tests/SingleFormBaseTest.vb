Imports System.Threading
Imports Xunit
Imports WELVONO
Imports QBIDDAL

''' <summary>
''' The rules of the maintenance forms' base (WINBase.SingleFormBase) that the screens rest on,
''' seen through the real screens: what each mode lets the user touch, cancel, the combo box that
''' picks the record, and the trial limit on 新增.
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

    ''' <summary>Not activated (the helper always refuses), the customer screen hides 新增 once it
    ''' loads more than 10 customers, and shows it with 10.</summary>
    <Fact>
    Public Sub TrialLimitHidesAddPastTenCustomers()
        ' The other tests' customers are taken out meanwhile and put back after.
        Dim dal As New QBF110
        Dim all As DataSet = dal.CreateDataSet()
        Dim others As DataTable = all.Tables("QBF110").Copy()
        For Each r As DataRow In all.Tables("QBF110").Rows
            r.Delete()
        Next
        DalDb.Save(dal.DeleteData(all), dal, all)
        Try
            Dim mine As DataSet = New QBF110().CreateDataSet()
            For i As Integer = 1 To 10
                Customer(mine, "TRIAL" & i.ToString("00"))
            Next
            DalDb.Save(dal.AddData(mine), dal, mine)
            Assert.True(AddShown())
            Customer(mine, "TRIAL11")
            DalDb.Save(dal.AddData(mine), dal, mine)
            Assert.False(AddShown())
        Finally
            DalDb.Exec("DELETE FROM QBF110")
            Dim back As DataSet = New QBF110().CreateDataSet()
            back.Tables("QBF110").Merge(others)
            For Each r As DataRow In back.Tables("QBF110").Rows
                r.SetAdded()
            Next
            DalDb.Save(dal.AddData(back), dal, back)
        End Try
    End Sub

    ' A customer as the screen makes one: the texts it leaves empty are empty, not null.
    Private Shared Sub Customer(ByVal ds As DataSet, ByVal id As String)
        DalDb.NewRow(ds.Tables("QBF110"), "CustomerID", id, "CustomerName", "試用", "FM", "0", "RankNo", "4",
                     "Email", "", "TEL1", "", "TEL2", "", "Mobile", "", "Address1", "", "Address2", "", "Fax", "", "Notes", "")
    End Sub

    ' Opens the customer screen, lets its check of the limit (a thread of its own) finish.
    Private Shared Function AddShown() As Boolean
        Dim shown As Boolean
        FormDriver.Run(
            Sub()
                Dim f As frmQBF110 = Open(Of frmQBF110)()
                Dim check As Thread = CType(GetType(frmQBF110).GetField("newThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Thread)
                check.Join(10000)
                Pump()
                shown = Button(f, "tbAdd").Available
                f.Close()
            End Sub)
        Return shown
    End Function

End Class
