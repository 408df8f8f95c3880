Imports Xunit
Imports WELVONO
Imports QBIDDAL

''' <summary>
''' The 系統設定 screens as a user works them: shop parameters (frmQBFPar), the login change
''' (frmQBFAuth), the daily reminders (frmSetRemind, frmShowRemind) and activation (frmActivate).
''' Every row these tests make starts with "SET"; the settings they change are put back.
''' </summary>
<Collection("Db")>
Public Class SettingsTests
    Implements IClassFixture(Of DbFixture)

    Private Shared Function Par(ByVal name As String) As String
        Return New QBFPar().GetParValue(name)
    End Function

    ' ---- 系統參數檔 -------------------------------------------------------------------------

    ''' <summary>Name, address and phone are saved trimmed and shown again on the next opening;
    ''' 取消 keeps what is stored.</summary>
    <Fact>
    Public Sub ShopParameters_SaveAndRead()
        Dim keep() As String = {Par("comCompanyName"), Par("comAddress"), Par("comTEL")}
        Try
            FormDriver.Run(
                Sub()
                    Dim f As frmQBFPar = Open(Of frmQBFPar)()
                    Type(f, "txCompanyName", "  幸運小舖 ")
                    Type(f, "txAddress", "台北市信義路一段1號")
                    Type(f, "txTEL", " 02-2345-6789")
                    Click(f, "bnOK")
                    Assert.True(f.IsDisposed)
                    Assert.Equal("幸運小舖", Par("comCompanyName"))
                    Assert.Equal("台北市信義路一段1號", Par("comAddress"))
                    Assert.Equal("02-2345-6789", Par("comTEL"))

                    f = Open(Of frmQBFPar)()
                    Assert.Equal("幸運小舖", Ctl(Of TextBox)(f, "txCompanyName").Text)
                    Assert.Equal("02-2345-6789", Ctl(Of TextBox)(f, "txTEL").Text)
                    Type(f, "txCompanyName", "別家")
                    Click(f, "bnCancel")
                    Assert.Equal("幸運小舖", Par("comCompanyName"))
                End Sub)
        Finally
            Dim p As New QBFPar
            p.UpdatePar("comCompanyName", keep(0))
            p.UpdatePar("comAddress", keep(1))
            p.UpdatePar("comTEL", keep(2))
        End Try
    End Sub

    ' ---- 登入設定 ---------------------------------------------------------------------------

    ''' <summary>Signs in with the old login, then enters the new one twice; butOK sends it and
    ''' the screen closes once it is taken. Gives the messages shown.</summary>
    Private Shared Function ChangeLogin(ByVal oldID As String, ByVal oldPassword As String,
                                        ByVal newID As String, ByVal newPassword As String, ByVal confirm As String) As List(Of String)
        Dim shown As New List(Of String)
        FormDriver.Run(
            Sub()
                Dim f As frmQBFAuth = Open(Of frmQBFAuth)()
                Type(f, "txOriUserID", oldID)
                Type(f, "txOriPassword", oldPassword)
                Click(f, "bnOK")
                If Not Ctl(Of GroupBox)(f, "GroupBox2").Visible Then
                    ' Refused: the first step stays open for another try.
                    Assert.True(Ctl(Of GroupBox)(f, "GroupBox1").Enabled)
                    shown.AddRange(Messages)
                    f.Close()
                    Exit Sub
                End If
                Assert.False(Ctl(Of GroupBox)(f, "GroupBox1").Enabled)
                Assert.Equal(oldID, Ctl(Of TextBox)(f, "txNewUserID").Text)
                Type(f, "txNewUserID", newID)
                Type(f, "txNewPassword", newPassword)
                Type(f, "txConfirmPassword", confirm)
                If newID = "" Then Assert.Equal(oldID, Ctl(Of TextBox)(f, "txNewUserID").Text)
                Click(f, "butOK")
                ' Refused: the second step stays open to enter the password again.
                Assert.Equal(newPassword <> "" AndAlso newPassword = confirm, f.IsDisposed)
                If Not f.IsDisposed Then f.Close()
                shown.AddRange(Messages)
            End Sub)
        Return shown
    End Function

    <Fact>
    Public Sub Login_Change()
        Dim auth As New UserAuth
        Try
            Assert.Equal({"帳號密碼變更完成!"}, ChangeLogin("admin", "admin", "SETboss", "pw9", "pw9"))
            Assert.True(auth.LoginValidated("SETboss", "pw9"))
            Assert.False(auth.LoginValidated("admin", "admin"))
        Finally
            auth.UpdateAuth("SETboss", "admin", "admin")
        End Try
    End Sub

    ''' <summary>A wrong password stops at the first step; an empty or unconfirmed new password
    ''' changes nothing; a blank new login keeps the old one.</summary>
    <Fact>
    Public Sub Login_Rules()
        Dim auth As New UserAuth
        Assert.Equal({"帳號或密碼錯誤!"}, ChangeLogin("admin", "wrong", "", "", ""))
        Assert.Equal({"密碼不可設為空白！"}, ChangeLogin("admin", "admin", "SETx", "", ""))
        Assert.Equal({"請重新輸入確認密碼！"}, ChangeLogin("admin", "admin", "SETx", "abc", "abd"))
        Assert.True(auth.LoginValidated("admin", "admin"))
        Assert.False(auth.LoginValidated("SETx", "abc"))
        Try
            Assert.Equal({"帳號密碼變更完成!"}, ChangeLogin("admin", "admin", "", "SETpw", "SETpw"))
            Assert.True(auth.LoginValidated("admin", "SETpw"))
        Finally
            auth.UpdateAuth("admin", "admin", "admin")
        End Try
    End Sub

    ' ---- 每日提醒設定 / 每日提醒 ---------------------------------------------------------------

    Private Shared Sub AllReminders(ByVal value As String)
        For i As Integer = 1 To 10
            Call New QBFPar().UpdatePar("chkR" & i, value)
        Next
    End Sub

    ''' <summary>The lines frmShowRemind lists, the form left open.</summary>
    Private Shared Function ShownReminders(ByRef f As frmShowRemind) As String()
        f = Open(Of frmShowRemind)()
        Return Ctl(Of Panel)(f, "Panel1").Controls.OfType(Of Label)().OrderBy(Function(l) l.Top).Select(Function(l) l.Text).ToArray()
    End Function

    ''' <summary>Reminders switched off are left out, the rest numbered without gaps, each with the
    ''' count sp_GetRemind gives: one more bill paid but not sent adds one to 已收款-未寄貨.</summary>
    <Fact>
    Public Sub Reminders_SwitchAndShow()
        Try
            FormDriver.Run(
                Sub()
                    Dim s As frmSetRemind = Open(Of frmSetRemind)()
                    Assert.True(Ctl(Of CheckBox)(s, "chkR3").Checked)
                    Ctl(Of CheckBox)(s, "chkR1").Checked = False
                    Ctl(Of CheckBox)(s, "chkR3").Checked = False
                    Ctl(Of CheckBox)(s, "chkR8").Checked = False
                    Click(s, "bnOK")
                    Assert.Equal("0 1 0 1 1 1 1 0 1 1", String.Join(" ", Enumerable.Range(1, 10).Select(Function(i) Par("chkR" & i))))

                    Dim f As frmShowRemind = Nothing
                    Dim lines() As String = ShownReminders(f)
                    f.Close()
                    Assert.Equal(7, lines.Length)
                    Dim captions() As String = {"未處理", "已收款-未寄貨", "未收款-已寄貨", "已收款-已寄貨", "已完成交易", "未給客戶評價", "客戶未給評價"}
                    For i As Integer = 0 To 6
                        Assert.Matches("^" & (i + 1) & "\." & captions(i) & "件數共 \d+ 件$", lines(i))
                    Next

                    DalDb.Exec("INSERT INTO QBF240 (BillNo, BillDate, BillState, SiteNo) VALUES ('SETR01', '2031-01-01', '2', '1')")
                    Dim after() As String = ShownReminders(f)
                    f.Close()
                    Dim count = Function(line As String) CInt(Text.RegularExpressions.Regex.Match(line, "共 (\d+) 件").Groups(1).Value)
                    Assert.Equal(count(lines(1)) + 1, count(after(1)))
                    Assert.Equal(count(lines(2)), count(after(2)))

                    s = Open(Of frmSetRemind)()
                    Assert.False(Ctl(Of CheckBox)(s, "chkR1").Checked)
                    Assert.False(Ctl(Of CheckBox)(s, "chkR8").Checked)
                    Assert.True(Ctl(Of CheckBox)(s, "chkR9").Checked)
                    s.Close()
                End Sub)
        Finally
            AllReminders("1")
        End Try
    End Sub

    ''' <summary>重新設定 opens the settings; closing with 不再顯示每日提醒 ticked switches all ten
    ''' off, closing without it keeps them.</summary>
    <Fact>
    Public Sub Reminders_TickClearsAll()
        Try
            FormDriver.Run(
                Sub()
                    Dim f As frmShowRemind = Nothing
                    Assert.Equal(10, ShownReminders(f).Length)
                    ' Each line can be read: none lies under another control.
                    Dim pnlRemind As Panel = Ctl(Of Panel)(f, "Panel1")
                    For Each lbl As Label In pnlRemind.Controls.OfType(Of Label)()
                        Assert.Empty(pnlRemind.Controls.Cast(Of Control)().Where(Function(c) c IsNot lbl AndAlso c.Bounds.IntersectsWith(lbl.Bounds)))
                    Next
                    Dim opened As Form = Nothing
                    Answer = Function(d As Form)
                                 opened = d
                                 d.Close()
                                 Return True
                             End Function
                    Click(f, "bnOK")
                    Assert.IsType(Of frmSetRemind)(opened)
                    Click(f, "MyXPButton1")
                    Assert.Equal(10, ShownReminders(f).Length)

                    Ctl(Of CheckBox)(f, "CheckBox1").Checked = True
                    Click(f, "MyXPButton1")
                    Assert.True(f.IsDisposed)
                    Assert.True(Enumerable.Range(1, 10).All(Function(i) Par("chkR" & i) = "0"))
                    Assert.Empty(ShownReminders(f))
                    f.Close()
                End Sub)
        Finally
            AllReminders("1")
        End Try
    End Sub

    ' ---- 產品啟動 ---------------------------------------------------------------------------

    Private Shared Sub Serial(ByVal f As Form, ByVal first As Integer, ByVal mailBox As String)
        For i As Integer = first To first + 4
            Type(f, "txtSerBox" & i, "AB12" & i Mod 10)
        Next
        Type(f, mailBox, "me@example.com")
    End Sub

    ''' <summary>啟動 and 重新啟動 wait until every box of their section is filled; 啟動 asks the
    ''' licence helper, and a refusal for want of the network leaves the first section open for
    ''' another try.</summary>
    <Fact>
    Public Sub Activation_NeedsEveryBox()
        FormDriver.Run(
            Sub()
                Dim f As frmActivate = Open(Of frmActivate)()
                Dim activate As Button = Ctl(Of Button)(f, "butActivate")
                Serial(f, 1, "UserMail1")
                Type(f, "txtSerBox3", "")
                Assert.False(activate.Enabled)
                Type(f, "txtSerBox3", "CD345")
                Assert.True(activate.Enabled)

                Dim again As Button = Ctl(Of Button)(f, "MyXPButton4")
                Serial(f, 6, "UserMail2")
                Assert.False(again.Enabled)
                Type(f, "KeyCode", "KEY-1")
                Assert.True(again.Enabled)

                Click(f, "butActivate")
                Assert.Single(Messages)
                Assert.True(Ctl(Of GroupBox)(f, "GroupBox1").Enabled)
                Assert.False(Ctl(Of GroupBox)(f, "GroupBox2").Visible)
                f.Close()
            End Sub)
    End Sub

End Class
