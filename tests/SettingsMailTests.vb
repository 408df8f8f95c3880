Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Xunit
Imports WELVONO

''' <summary>
''' 發送電子帳單 (frmSendMail) as a user works it, against an SMTP sink on 127.0.0.1: the mail
''' settings saved and read back, the statement of a bill built from the style sheet picked from
''' the program's CSS folder, sent to the customer or to oneself.
''' </summary>
<Collection("Db")>
Public Class SettingsMailTests
    Implements IClassFixture(Of DbFixture)
    Implements IDisposable

    ''' <summary>A local SMTP server that takes every message and keeps it as text.</summary>
    Private Class SmtpSink
        ''' <summary>
        ''' Messages the sink received, one string per DATA block with CRLF line ends; the serving
        ''' thread adds to it under a lock on the list itself.
        ''' </summary>
        Public ReadOnly Mails As New List(Of String)
        ''' <summary>
        ''' Port 0 lets the system pick a free loopback port; the Port property reads back the one
        ''' actually bound.
        ''' </summary>
        Private ReadOnly mListener As New TcpListener(IPAddress.Loopback, 0)

        Public Sub New()
            ' Listening starts before the thread, so a connection made right after construction is
            ' queued rather than refused.
            mListener.Start()
            ' As a background thread it does not keep the test process alive after the tests end.
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                Return CType(mListener.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        ''' <summary>
        ''' Serves one client at a time and answers in a fixed way. It sends 220 on connect and 221
        ''' to QUIT or to a closed stream. It sends 354 to DATA, then 250 after the message and to
        ''' every other command, so any sequence of client commands is accepted.
        ''' </summary>
        Private Sub Serve()
            Try
                Do
                    Using c As TcpClient = mListener.AcceptTcpClient(), s As NetworkStream = c.GetStream()
                        Dim r As New StreamReader(s, Encoding.ASCII)
                        Dim say = Sub(line As String)
                                      Dim b() As Byte = Encoding.ASCII.GetBytes(line & vbCrLf)
                                      s.Write(b, 0, b.Length)
                                  End Sub
                        say("220 sink")
                        Do
                            Dim cmd As String = r.ReadLine()
                            ' ReadLine gives Nothing when the client hangs up, and that is treated
                            ' like QUIT.
                            If cmd Is Nothing OrElse cmd.ToUpper().StartsWith("QUIT") Then say("221 bye") : Exit Do
                            If cmd.ToUpper().StartsWith("DATA") Then
                                say("354 go on")
                                Dim mail As New StringBuilder
                                Dim l As String = r.ReadLine()
                                ' A lone "." ends the message. A line starting with ".." had its
                                ' leading dot doubled by the client, so one is removed: "..x" is
                                ' kept as ".x".
                                Do Until l Is Nothing OrElse l = "."
                                    mail.Append(If(l.StartsWith(".."), l.Substring(1), l) & vbCrLf)
                                    l = r.ReadLine()
                                Loop
                                SyncLock Mails
                                    Mails.Add(mail.ToString())
                                End SyncLock
                            End If
                            say("250 ok")
                        Loop
                    End Using
                Loop
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Stopping the listener makes AcceptTcpClient throw, which ends the Serve loop through its
        ''' empty Catch.
        ''' </summary>
        Public Sub [Stop]()
            mListener.Stop()
        End Sub
    End Class

    Private ReadOnly mSink As New SmtpSink
    ''' <summary>
    ''' Application.StartupPath is the folder of the process running the tests, not WELVONO's own
    ''' output folder.
    ''' </summary>
    Private ReadOnly mCss As String = Path.Combine(Application.StartupPath, "CSS")
    ''' <summary>
    ''' True only when this constructor created the folder, so Dispose deletes nothing that was
    ''' there before.
    ''' </summary>
    Private ReadOnly mMadeCss As Boolean

    ''' <summary>The form reads its styles from the CSS folder beside the program; in the test
    ''' process that is the runner's folder, so the styles WELVONO ships (copied into the test's
    ''' output) are put there for these tests.</summary>
    Public Sub New()
        ' An existing CSS folder is used as it stands, and no files are copied into it.
        If Not Directory.Exists(mCss) Then
            Directory.CreateDirectory(mCss)
            mMadeCss = True
            For Each css As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CSS"), "*.css")
                File.Copy(css, Path.Combine(mCss, Path.GetFileName(css)))
            Next
        End If
        If Not New QBIDDAL.QBF110().CheckDuplicate("SETC1") Then Exit Sub    ' made by an earlier test
        DalDb.AddCustomer("SETC1", "王小明")
        DalDb.Exec("UPDATE QBF110 SET Email = 'wang@example.com' WHERE CustomerID = 'SETC1'")
        DalDb.AddItem("SETI1", "藍色馬克杯")
        DalDb.AddItem("SETI2", "木製杯墊")
        ' The amounts agree: 150×2 + 40×2 = 380 for goods, plus 60 freight gives the 440 ARAMT
        ' that the statement shows as 總額.
        DalDb.Exec("INSERT INTO QBF240 (BillNo, BillDate, CustomerID, rName, rAddress, SumFreight, ForBuyer, SumSaleAMT, ARAMT, FreightMode, SiteNo) " &
                   "VALUES ('SETM01', '2031-06-01', 'SETC1', '王小明', '台北市信義路1號', 60, 1, 380, 440, '郵局包裹', '1')")
        DalDb.Exec("INSERT INTO QBF250 (BillNo, SEQ, ItemNo, Price, QTY, SaleAMT) VALUES ('SETM01', 1, 'SETI1', 150, 2, 300)")
        DalDb.Exec("INSERT INTO QBF250 (BillNo, SEQ, ItemNo, Price, QTY, SaleAMT) VALUES ('SETM01', 2, 'SETI2', 40, 2, 80)")
    End Sub

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test has its own sink whose Mails list
    ''' starts empty.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mSink.Stop()
        If mMadeCss Then Directory.Delete(mCss, True)
    End Sub

    ''' <summary>Opens the screen, points it at the sink and fills the sender and the bill.</summary>
    Private Function OpenMail(ByVal billNo As String, Optional ByVal port As Integer = 0) As frmSendMail
        Dim f As frmSendMail = Open(Of frmSendMail)()
        Type(f, "HostName", "127.0.0.1")
        ' A port of 0 means the sink's own port; Mail_Errors passes a port where nothing listens.
        Type(f, "Port", CStr(If(port = 0, mSink.Port, port)))
        ' green.css must be one of the list's items, which come from the copied style sheets.
        Ctl(Of ComboBox)(f, "StyleList").SelectedItem = "green.css"
        Type(f, "FromName", "Lucky Shop")
        Type(f, "FromAddress", "shop@example.com")
        Type(f, "txBillNo", billNo)
        Return f
    End Function

    ''' <summary>A header's value, its =?utf-8?Q?…?= and =?utf-8?B?…?= words decoded.</summary>
    Private Shared Function Header(ByVal mail As String, ByVal name As String) As String
        ' Multiline makes ^ match at any line start. The group also takes folded continuation
        ' lines that begin with a space or tab. Only the first matching header is used, and a
        ' missing header gives "".
        Dim value As String = Text.RegularExpressions.Regex.Match(mail, "^" & name & ": (.*(\r?\n[ \t].*)*)", Text.RegularExpressions.RegexOptions.Multiline).Groups(1).Value
        Return Text.RegularExpressions.Regex.Replace(value, "=\?utf-8\?([QB])\?([^?]*)\?=\s*",
            Function(m)
                If m.Groups(1).Value = "B" Then Return Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(2).Value))
                Dim bytes As New List(Of Byte)
                Dim q As String = m.Groups(2).Value.Replace("_", " ")
                Dim i As Integer = 0
                Do While i < q.Length
                    ' In Q encoding "=" plus two hex digits is one byte, so "=3D" gives 61; any
                    ' other character is taken as its own code.
                    If q(i) = "="c Then bytes.Add(Convert.ToByte(q.Substring(i + 1, 2), 16)) : i += 3 Else bytes.Add(AscW(q(i))) : i += 1
                Loop
                Return Encoding.UTF8.GetString(bytes.ToArray())
            End Function, Text.RegularExpressions.RegexOptions.IgnoreCase).Replace("""", "").Trim()
    End Function

    ''' <summary>The text of a one-part mail, its base64 undone.</summary>
    Private Shared Function Body(ByVal mail As String) As String
        ' The first blank line ends the headers. The substring keeps that CRLF pair, which is
        ' removed with the rest before base64 decoding, so the body must be a single base64 part.
        Dim start As Integer = mail.IndexOf(vbCrLf & vbCrLf)
        Return Encoding.UTF8.GetString(Convert.FromBase64String(mail.Substring(start).Replace(vbCrLf, "")))
    End Function

    <Fact>
    Public Sub MailStatement_ToCustomer()
        ' Saving the settings stores the port in the shared parameter table, so the earlier value
        ' is kept here to be put back.
        Dim keep As String = New QBIDDAL.QBFPar().GetParValue("Port")
        Try
            FormDriver.Run(
                Sub()
                    Dim f As frmSendMail = OpenMail("SETM01")
                    Assert.Equal({"blue.css", "green.css"}, Ctl(Of ComboBox)(f, "StyleList").Items.Cast(Of String)().ToArray())
                    Assert.Equal("王小明", Ctl(Of TextBox)(f, "ToName").Text)
                    Assert.Equal("wang@example.com", Ctl(Of TextBox)(f, "ToAddress").Text)
                    Type(f, "Body", "感謝您的訂購")
                    ' MustAuth is ticked when the settings are saved and cleared before sending.
                    ' The reopening below still finds it ticked, so sending did not overwrite the
                    ' saved value.
                    Ctl(Of CheckBox)(f, "MustAuth").Checked = True
                    Click(f, "MyXPButton1")
                    Ctl(Of CheckBox)(f, "MustAuth").Checked = False
                    Click(f, "Button1")
                    ' The order of the messages matters: first the save, then the send.
                    Assert.Equal({"存檔成功", "寄送完成"}, Messages)
                    f.Close()

                    ' The saved settings come back on the next opening.
                    f = Open(Of frmSendMail)()
                    Assert.Equal(CStr(mSink.Port), Ctl(Of TextBox)(f, "Port").Text)
                    Assert.Equal("green.css", Ctl(Of ComboBox)(f, "StyleList").SelectedItem)
                    Assert.Equal("shop@example.com", Ctl(Of TextBox)(f, "FromAddress").Text)
                    Assert.True(Ctl(Of CheckBox)(f, "MustAuth").Checked)
                    f.Close()
                End Sub)
            ' Assert.Single holds because the sink belongs to this test instance alone.
            Dim mail As String = Assert.Single(mSink.Mails)
            Assert.Equal("王小明 <wang@example.com>", Header(mail, "To"))
            Assert.Equal("Lucky Shop <shop@example.com>", Header(mail, "From"))
            Assert.StartsWith("訂單對帳單 (", Header(mail, "Subject"))
            Assert.Contains("text/html", Header(mail, "Content-Type"))
            Dim html As String = Body(mail)
            ' The typed text comes first, then two <BR>, then the statement's HTML.
            Assert.StartsWith("感謝您的訂購<BR><BR><html>", html)
            ' The whole text of the chosen style sheet is inlined into the HTML.
            Assert.Contains(File.ReadAllText(Path.Combine(mCss, "green.css")), html)
            Assert.Contains("<td>交易單號：SETM01</td>", html)
            Assert.Contains("<td>客戶姓名：王小明</td>", html)
            Assert.Contains("<td>收件人地址：台北市信義路1號</td>", html)
            Assert.Contains("<td>運費：60</td>", html)
            Assert.Contains("<td>總額：440</td>", html)
            Assert.Contains("<td>貨運資料：郵局包裹</td>", html)
            ' Detail rows alternate classes: the first row is btd2 and the second is btd1.
            Assert.Matches("<tr class='btd2'>\s*<td>1</td>\s*<td>SETI1</td>\s*<td>藍色馬克杯</td>\s*<td>150</td>\s*<td>2</td>", html)
            Assert.Matches("<tr class='btd1'>\s*<td>2</td>\s*<td>SETI2</td>\s*<td>木製杯墊</td>\s*<td>40</td>", html)
        Finally
            Call New QBIDDAL.QBFPar().UpdatePar("Port", keep)
            ' MustAuth was saved ticked, so SMTPAuth is reset, since no value was read to restore.
            Call New QBIDDAL.QBFPar().UpdatePar("SMTPAuth", "False")
        End Try
    End Sub

    ''' <summary>寄測試信 goes to the sender; the attachments listed (";" between, empty pieces
    ''' skipped) go with it, and 清除 drops the first of them.</summary>
    <Fact>
    Public Sub MailToSelf_WithAttachments()
        Dim a As String = Path.GetTempFileName(), b As String = Path.GetTempFileName()
        File.WriteAllText(a, "first")
        File.WriteAllText(b, "second")
        Try
            FormDriver.Run(
                Sub()
                    Dim f As frmSendMail = OpenMail("SETM01")
                    Dim files As TextBox = Ctl(Of TextBox)(f, "Attachment")
                    ' "x" is a leading piece for 清除 to drop, and ";;" leaves an empty piece
                    ' between the two files.
                    files.Text = "x;" & a & ";;" & b
                    Click(f, "Button3")
                    ' Only the first piece and its separator go; the empty piece stays in the
                    ' text.
                    Assert.Equal(a & ";;" & b, files.Text)
                    Click(f, "Button4")
                    Assert.Equal({"寄送完成"}, Messages)
                    f.Close()
                End Sub)
            Dim mail As String = Assert.Single(mSink.Mails)
            Assert.Equal("Lucky Shop <shop@example.com>", Header(mail, "To"))
            ' Three pieces remain but only two attachments are sent, because the empty piece is
            ' skipped.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(mail, "content-disposition: attachment", Text.RegularExpressions.RegexOptions.IgnoreCase).Count)
            Assert.Contains(Path.GetFileName(b), mail)
        Finally
            File.Delete(a)
            File.Delete(b)
        End Try
    End Sub

    ''' <summary>A bill that does not exist is told, and no mail goes out; a server that does not
    ''' answer and a port that is no number are told as a failed send.</summary>
    <Fact>
    Public Sub Mail_Errors()
        ' The port is bound and then released, so a connection to it is refused.
        Dim closed As New TcpListener(IPAddress.Loopback, 0)
        closed.Start()
        Dim deadPort As Integer = CType(closed.LocalEndpoint, IPEndPoint).Port
        closed.Stop()
        FormDriver.Run(
            Sub()
                Dim f As frmSendMail = OpenMail("SETNONE")
                ' An unknown bill fills in no recipient.
                Assert.Equal("", Ctl(Of TextBox)(f, "ToAddress").Text)
                Click(f, "Button4")
                Assert.Equal({"查不到這張訂單，請重新輸入。"}, Messages)
                Assert.Empty(mSink.Mails)
                f.Close()
                Messages.Clear()

                f = OpenMail("SETM01", deadPort)
                Click(f, "Button1")
                ' Exactly one message is shown, and it is not the success text.
                Assert.NotEqual("寄送完成", Assert.Single(Messages))
                Messages.Clear()
                ' A port that is not a number must also end in a single failure message.
                Type(f, "Port", "abc")
                Click(f, "Button1")
                Assert.NotEqual("寄送完成", Assert.Single(Messages))
                f.Close()
            End Sub)
    End Sub

End Class
