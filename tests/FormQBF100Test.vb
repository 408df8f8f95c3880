Imports Xunit
Imports WELVONO
Imports QBIDDAL

''' <summary>
''' The customer-rank screen (frmQBF100) as a user works it: add with the suggested code, change,
''' find through the query dialog and its picker; and the message for a repeated code.
''' </summary>
<Collection("Db")>
Public Class FormQBF100Test
    Implements IClassFixture(Of DbFixture)

    Private Shared Function RankName(ByVal code As String) As String
        Return Convert.ToString(DalDb.Scalar("SELECT RankName FROM QBF100 WHERE RankNo = @p0", code))
    End Function

    Private Shared Function Manager(ByVal f As Form) As BindingManagerBase
        Return f.BindingContext(Ctl(Of DataGrid)(f, "DataGrid1").DataSource, "QBF100")
    End Function

    <Fact>
    Public Sub RanksJob()
        Dim expected As String = New QBF100().AddRankNo("")
        Dim picked As String = Nothing
        FormDriver.Run(
            Sub()
                Dim f As frmQBF100 = Open(Of frmQBF100)()
                Press(f, "tbAdd")
                Dim code As String = Ctl(Of TextBox)(f, "txRankNo").Text
                Assert.Equal(expected, code)
                Type(f, "txRankName", "測試等級")
                Press(f, "tbSave")
                Assert.Empty(Messages)
                Assert.Equal("測試等級", RankName(code))

                Press(f, "tbModify")
                Type(f, "txRankName", "改過等級")
                Press(f, "tbSave")
                Assert.Equal("改過等級", RankName(code))

                ' 查詢: the start code from its picker, the end code typed.
                Answer = Function(d As Form)
                             If TypeOf d Is QBIDPub.frmSelectData Then
                                 Dim grid As DataGridView = d.Controls.OfType(Of DataGridView)().First()
                                 grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value).Trim() = code).Cells(0)
                                 d.Controls.OfType(Of Panel)().First().Controls.OfType(Of Button)().First(Function(b) b.Text = "確定").PerformClick()
                                 Return True
                             End If
                             If Not TypeOf d Is frmQBF100Query Then Return False
                             ' Later, in the dialog's own loop, so that the picker is answered too.
                             d.BeginInvoke(New Action(
                                 Sub()
                                     Dim pick As Control = Ctl(Of Control)(d, "cboBegRankNo")
                                     GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pick, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
                                     Ctl(Of TextBox)(d, "txEndID").Text = code
                                     picked = Ctl(Of TextBox)(d, "txBegID").Text
                                     d.AcceptButton.PerformClick()
                                 End Sub))
                             Return True
                         End Function
                Press(f, "tbQuery")
                Assert.Equal(1, Manager(f).Count)
                Assert.Equal(2, Ctl(Of DataGrid)(f, "DataGrid1").TableStyles("QBF100").GridColumnStyles.Count)
                Assert.Equal("改過等級", Ctl(Of TextBox)(f, "txRankName").Text)
                ' The screen offers no delete: its toolbar hides 刪除 (and F5 with it).
                Assert.False(f.Controls.OfType(Of ToolStrip)().First().Items("tbRemove").Available)
                f.Close()
            End Sub)
        DalDb.Exec("DELETE FROM QBF100 WHERE RankNo = @p0", expected)
    End Sub

    ''' <summary>The suggested number from a typed beginning: the number button, then Ctrl+1.</summary>
    <Fact>
    Public Sub NextNumberFromTheButtonAndCtrl1()
        FormDriver.Run(
            Sub()
                Dim f As frmQBF100 = Open(Of frmQBF100)()
                Press(f, "tbAdd")
                Dim code As TextBox = Ctl(Of TextBox)(f, "txRankNo")
                code.Text = "3"
                Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                GetType(Control).GetMethod("OnClick", flags).Invoke(Ctl(Of PictureBox)(f, "FindNo"), New Object() {EventArgs.Empty})
                Assert.Equal("4", code.Text)
                GetType(Control).GetMethod("OnKeyDown", flags).Invoke(code, New Object() {New KeyEventArgs(Keys.Control Or Keys.D1)})
                Assert.Equal("5", code.Text)
                Press(f, "tbCancel")
                f.Close()
            End Sub)
    End Sub

    ''' <summary>A code already used: on a new row the box is emptied, on an existing row the
    ''' edit rolls back; either way the message shows and the form stays in its edit. A new row
    ''' with no code is refused on save, and a row of a sorted list keeps its own code.</summary>
    <Fact>
    Public Sub RepeatedCode()
        FormDriver.Run(
            Sub()
                Dim f As frmQBF100 = Open(Of frmQBF100)()
                Press(f, "tbAdd")
                Type(f, "txRankNo", "1")
                Assert.Equal({"等級編號輸入重覆"}, Messages.ToArray())
                Assert.Equal("", Ctl(Of TextBox)(f, "txRankNo").Text)
                Assert.Equal(WINBase.FormActionMode.Add, f.CurrActionMode)
                Press(f, "tbCancel")

                ' No code at all: the save is refused with the empty-field message.
                Press(f, "tbAdd")
                Type(f, "txRankNo", "")
                Type(f, "txRankName", "無編號")
                Messages.Clear()
                Press(f, "tbSave")
                Assert.Equal({"「等級編號」不可空白，請輸入資料！"}, Messages.ToArray())
                Assert.Equal(WINBase.FormActionMode.Add, f.CurrActionMode)
                Press(f, "tbCancel")

                Messages.Clear()
                Manager(f).Position = 1
                Press(f, "tbModify")
                Type(f, "txRankNo", "1")
                Assert.Equal({"等級編號輸入重覆"}, Messages.ToArray())
                Assert.Equal("2", Ctl(Of TextBox)(f, "txRankNo").Text)
                Assert.Equal(WINBase.FormActionMode.Modify, f.CurrActionMode)
                Press(f, "tbCancel")

                ' A click on the list's header sorts it: a row still keeps its own code on save.
                Messages.Clear()
                CType(CType(Manager(f), CurrencyManager).List, DataView).Sort = "RankNo DESC"
                Manager(f).Position = 0
                Press(f, "tbModify")
                Press(f, "tbSave")
                Assert.Empty(Messages)
                f.Close()
            End Sub)
        Assert.Equal("優良客戶", RankName("2"))
    End Sub

End Class
