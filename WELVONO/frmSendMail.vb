' A Windows form that builds an HTML electronic statement for one bill and emails it over SMTP,
' either to the bill's customer or back to the sender's own address. Entering a bill number, by
' typing or through the popup selector, loads a Bill into the shared order field and fills the
' recipient fields from its customer. Sending reads the connection and message fields, rebuilds
' the statement HTML with a stylesheet from the CSS folder under the startup path, attaches the
' semicolon-separated files and calls Send. Settings are read through InfoHelper when the form
' loads and written back only when the save button is clicked.
Imports BossWare

Public Class frmSendMail
    ''' <summary>
    ''' Holds the Bill from the most recent lookup; both InitBillData and GetBillData replace it
    ''' with a new instance.
    ''' </summary>
    Private order As Bill

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

    End Sub

#Region "Registry"
    Private Sub SetSetting(ByVal ParName As String, ByVal ParValue As String)
        InfoHelper.CreateUpdateParValue(ParName, ParValue)
    End Sub

    ''' <summary>
    ''' No return type is declared, so this returns Object; callers assign it straight to Text or
    ''' SelectedItem, and the SMTPAuth read wraps it in Convert.ToString so a missing value becomes
    ''' an empty string rather than Nothing.
    ''' </summary>
    Private Function GetSetting(ByVal ParName As String)
        Return InfoHelper.GetParValue(ParName)
    End Function
#End Region

    ''' <summary>
    ''' Every field is stored under a fixed key. MustAuth.Checked is a Boolean passed to a String
    ''' parameter, so it is stored as "True" or "False", which is why Form1_Load lower-cases it and
    ''' compares it with "true".
    ''' </summary>
    Private Sub MyXPButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyXPButton1.Click
        SetSetting("HostName", HostName.Text)
        SetSetting("BodyFormat", ddlBodyFormat.SelectedItem)
        SetSetting("UserName", UserName.Text)
        SetSetting("Password", Password.Text)
        SetSetting("Port", Port.Text)
        SetSetting("StyleList", StyleList.SelectedItem)
        SetSetting("Subject", Subject.Text)
        SetSetting("Body", Body.Text)
        SetSetting("FromName", FromName.Text)
        SetSetting("FromAddress", FromAddress.Text)
        SetSetting("SMTPAuth", MustAuth.Checked)
        MessageBox.Show("存檔成功", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Function GetBodyFormat() As BossWare.Mail.BodyFormat
        ' Index 0 maps to HTML; any other index, including -1 when nothing is selected, maps to
        ' PlainText.
        If ddlBodyFormat.SelectedIndex = 0 Then
            Return BossWare.Mail.BodyFormat.HTML
        Else
            Return BossWare.Mail.BodyFormat.PlainText
        End If
    End Function

    Public Enum SendType As Integer
        SendToCustomer = 1
        SendToSelf = 2
    End Enum

    ''' <summary>
    ''' SendMode only chooses the recipient; the connection, subject, body and attachments are built
    ''' the same way for both modes.
    ''' </summary>
    Private Sub sendMail(ByVal SendMode As SendType)
        Dim sMail As Mail.SmtpClient = New Mail.SmtpClient()
        Try
            ' Port must hold a whole number. A bad port is caught by the handler below.
            If MustAuth.Checked Then
                ' With authentication the user name and password go into the connection arguments;
                ' otherwise only the host and port are passed.
                sMail.ConnectionArgs = New Mail.ConnectionArgs( _
                            HostName.Text, CType(Port.Text, Integer), _
                            UserName.Text, Password.Text _
                          )
            Else
                sMail.ConnectionArgs = New Mail.ConnectionArgs( _
                            HostName.Text, CType(Port.Text, Integer) _
                          )
            End If

            sMail.BodyFormat = Me.GetBodyFormat()

            sMail.FromName = FromName.Text
            sMail.FromAddress = FromAddress.Text

            If SendMode = SendType.SendToCustomer Then
                sMail.ToName = ToName.Text
                sMail.ToAddress = ToAddress.Text

            Else
                ' Sending to self reuses the From name and address as the recipient, so a copy of
                ' the statement reaches the sender's own mailbox.
                sMail.ToName = FromName.Text
                sMail.ToAddress = FromAddress.Text
            End If

            ' The current time is appended in parentheses, so repeated sends of the same bill get
            ' distinct subjects.
            sMail.Subject = Subject.Text + " (" + DateTime.Now.ToString + ")"
            ' The statement is rebuilt at send time from txBillNo. If it returns Nothing, no mail
            ' is sent.
            Dim billData As String = GetBillData(txBillNo.Text)
            If billData Is Nothing Then Exit Sub
            ' The user's own body text comes first, then two line breaks, then the complete HTML
            ' document from GetBillData.
            sMail.Body = Body.Text + "<BR><BR>" + billData

            Dim atts() As String
            ' Splitting "a.pdf;;b.pdf;" yields four entries, two of them empty; the length check
            ' skips the empties, so an empty box or stray separators add no attachment.
            atts = Attachment.Text.Split(New Char() {";"c})
            For Each item As String In atts
                If item.Length > 0 Then
                    sMail.Attachments.Add(item)
                End If
            Next

            sMail.Send()

            MessageBox.Show("寄送完成", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Any exception in the whole sequence, including a bad port, a missing stylesheet or
            ' an SMTP failure, ends here as a warning box with its message; nothing is rethrown.
            MessageBox.Show(ex.Message, "寄送失敗", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub BillNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txBillNo.TextChanged
        ' A new Bill is constructed on every text change. The recipient fields are overwritten
        ' only when a customer is found, so a partial or unknown number leaves the previous
        ' recipient in place.
        InitBillData(txBillNo.Text)
    End Sub

    Private Sub InitBillData(ByVal BillNo As String)
        order = New Bill(BillNo)
        If order.Custom Is Nothing Then Exit Sub
        ToName.Text = order.Custom.CustomerName
        ToAddress.Text = order.Custom.Email
    End Sub

    Private Function GetBillData(ByVal BillNo As String) As String
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder

        order = New Bill(BillNo)
        ' A Bill whose Custom is Nothing counts as not found; the warning is shown and the
        ' function returns Nothing, which sendMail treats as a signal to stop.
        If order.Custom Is Nothing Then
            MessageBox.Show("查不到這張訂單，請重新輸入。", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If

        sb.Append("<html>" & vbCrLf)
        sb.Append("<head>" & vbCrLf)
        sb.Append("<meta http-equiv='Content-Type' content='text/html; charset=big5'>" & vbCrLf)
        sb.Append("<title>電子對帳單</title>" & vbCrLf)

        sb.Append("<style type='text/css'>" & vbCrLf)
        sb.Append("<!--" & vbCrLf)

        ' The selected stylesheet's whole content is inlined inside the style block, wrapped in an
        ' HTML comment. If nothing is selected or the file is missing, the StreamReader throws,
        ' and the exception surfaces through sendMail's handler.
        Dim fileName As String = Application.StartupPath + "\CSS\" + StyleList.SelectedItem
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(fileName, System.Text.Encoding.Default)
        Dim sline As String = sr.ReadToEnd
        sr.Close()

        sb.Append(sline)
        sb.Append("-->" & vbCrLf)
        sb.Append("</style>" & vbCrLf)

        sb.Append("</head>" & vbCrLf)
        sb.Append("" & vbCrLf)

        sb.Append("<body>" & vbCrLf)

        sb.Append("<table width='95%'  cellspacing='1' class='table1'>" & vbCrLf)
        sb.Append("  <tr align='center'>" & vbCrLf)
        sb.Append("    <td colspan='2' class='head1'>電子對帳單</td>" & vbCrLf)
        sb.Append("  </tr>" & vbCrLf)
        sb.Append("  <tr class='atd1'>" & vbCrLf)
        sb.AppendFormat("    <td>交易單號：{0}</td>" & vbCrLf, order.BillNo)
        sb.AppendFormat("    <td>購買日期：{0}</td>" & vbCrLf, order.BillDate)
        sb.Append("  </tr>" & vbCrLf)
        sb.Append("  <tr class='atd2'>" & vbCrLf)
        sb.AppendFormat("    <td>客戶帳號：{0}</td>" & vbCrLf, order.CustomerID)
        sb.AppendFormat("    <td>客戶姓名：{0}</td>" & vbCrLf, order.Custom.CustomerName)
        sb.Append("  </tr>" & vbCrLf)
        sb.Append("  <tr class='atd1'>" & vbCrLf)
        sb.AppendFormat("    <td>收件人姓名：{0}</td>" & vbCrLf, order.rName)
        sb.AppendFormat("    <td>收件人電話：{0}</td>" & vbCrLf, order.rTel)
        sb.Append("  </tr>" & vbCrLf)
        sb.Append("  <tr class='atd2'>" & vbCrLf)
        sb.AppendFormat("    <td>收件人地址：{0}</td>" & vbCrLf, order.rAddress)
        sb.AppendFormat("    <td>收件人行動電話：{0}</td>" & vbCrLf, order.rMobile)
        sb.Append("  </tr>" & vbCrLf)
        sb.Append("  <tr class='atd1'>" & vbCrLf)
        sb.AppendFormat("    <td>銷售總額：{0}</td>" & vbCrLf, order.SumSaleAMT)
        ' Freight is printed only when ForBuyer is true; otherwise the cell shows 0. IIf evaluates
        ' both branches, so SumFreight is read either way.
        sb.AppendFormat("    <td>運費：{0}</td>" & vbCrLf, IIf(order.ForBuyer, order.SumFreight, 0))
        sb.Append("  </tr>" & vbCrLf)
        sb.Append("  <tr class='atd2'>" & vbCrLf)
        sb.AppendFormat("    <td>總額：{0}</td>" & vbCrLf, order.ARAMT)
        sb.AppendFormat("    <td>貨運資料：{0}</td>" & vbCrLf, order.FreightMode)
        sb.Append("  </tr>" & vbCrLf)
        sb.Append("</table>" & vbCrLf)

        sb.Append("<br>" & vbCrLf)
        sb.Append("<br>" & vbCrLf)

        sb.Append("<table width='95%'  cellspacing='1' class='table2'>" & vbCrLf)
        sb.Append("  <tr align='center' class='head2'>" & vbCrLf)
        sb.Append("    <td colspan='5'>消費明細</td>" & vbCrLf)
        sb.Append("  </tr>" & vbCrLf)
        sb.Append("  <tr align='center' class='btd1'>" & vbCrLf)
        sb.Append("    <td>序號</td>" & vbCrLf)
        sb.Append("    <td>產品編號</td>" & vbCrLf)
        sb.Append("    <td>產品名稱</td>" & vbCrLf)
        sb.Append("    <td>單價</td>" & vbCrLf)
        sb.Append("    <td>數量</td>" & vbCrLf)
        sb.Append("  </tr>" & vbCrLf)

        Dim i As Integer
        Dim det As BillDetail
        ' Row classes alternate starting with btd2: rows 0, 2 and 4 get btd2 and rows 1 and 3 get
        ' btd1, so the first data row differs from the btd1 header row.
        For i = 0 To order.Item.Count - 1
            det = order.Item(i)
            sb.AppendFormat("  <tr class='{0}'>" & vbCrLf, IIf(i Mod 2 = 0, "btd2", "btd1"))
            sb.AppendFormat("    <td>{0}</td>" & vbCrLf, det.SEQ)
            sb.AppendFormat("    <td>{0}</td>" & vbCrLf, det.ItemNo)
            sb.AppendFormat("    <td>{0}</td>" & vbCrLf, det.Product.ItemName)
            sb.AppendFormat("    <td>{0}</td>" & vbCrLf, det.Price)
            sb.AppendFormat("    <td>{0}</td>" & vbCrLf, det.QTY)
            sb.Append("  </tr>" & vbCrLf)
        Next
        sb.Append("</table>" & vbCrLf)

        sb.Append("<p>&nbsp;</p>" & vbCrLf)
        sb.Append("</body>" & vbCrLf)
        sb.Append("</html>" & vbCrLf)

        Return sb.ToString
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Every file chosen in the dialog is appended, with a separator only when the box already
        ' has text: an empty box plus files a and b gives "a;b".
        If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim f As String

        For Each f In OpenFileDialog1.FileNames
            If Attachment.Text.Length > 0 Then
                Attachment.Text += ";" + f
            Else
                Attachment.Text += f
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes only the first entry: "a;b;c" becomes "b;c", and a single entry with no separator
    ''' clears the box.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim newString As String

        If Attachment.Text.IndexOf(";") > -1 Then
            newString = Attachment.Text.Substring(Attachment.Text.IndexOf(";") + 1)
            Attachment.Text = newString
        Else
            Attachment.Text = ""
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ddlBodyFormat.SelectedIndex = 0

        ' The CSS list is filled before the saved StyleList value is applied further down, so a
        ' saved file name can be matched against the list.
        Dim cssPath As String = Application.StartupPath + "\CSS"
        If System.IO.Directory.Exists(cssPath) Then
            Dim files() As String = System.IO.Directory.GetFiles(cssPath, "*.css")
            For Each item As String In files
                StyleList.Items.Add(System.IO.Path.GetFileName(item))
            Next
        End If
        If StyleList.Items.Count > 0 Then
            StyleList.SelectedIndex = 0
        End If

        HostName.Text = GetSetting("HostName")
        ' Index 0 is set at the top of this method as the default, and the saved format is applied
        ' afterwards.
        ddlBodyFormat.SelectedItem = GetSetting("BodyFormat")
        UserName.Text = GetSetting("UserName")
        Password.Text = GetSetting("Password")
        Port.Text = GetSetting("Port")
        StyleList.SelectedItem = GetSetting("StyleList")
        Subject.Text = GetSetting("Subject")
        Body.Text = GetSetting("Body")
        MustAuth.Checked = (Convert.ToString(GetSetting("SMTPAuth")).ToLower = "true")
        FromName.Text = GetSetting("FromName")
        FromAddress.Text = GetSetting("FromAddress")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        sendMail(SendType.SendToCustomer)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        sendMail(SendType.SendToSelf)
    End Sub

    Private Sub cboBegBillNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegBillNo.MouseDown
        ShowSelectForm(sender)
    End Sub
    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim selForm As QBIDPub.frmSelectData
        ' The popup is placed in screen coordinates by adding the form, group box and control
        ' offsets, plus the fixed 3 and 23 pixel constants. sender is a late-bound Object, so
        ' Location, Height and name are resolved at run time.
        Dim W As Integer = 3 + Me.Location.X + GroupBox2.Location.X + txBillNo.Location.X
        Dim H As Integer = 23 + Me.Location.Y + GroupBox2.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the first three characters of the control name, so
        ' "cboBegBillNo" becomes "BegBillNo".
        selForm = New QBIDPub.frmSelectData(W, H, Mid(sender.name, 4))

        ' 傳遞父表單物件(by Ref.)
        selForm.SetParentForm = Me
        ' Only cboBegBillNo opens the dialog; for any other sender the form is still created and
        ' then disposed without being shown.
        Select Case sender.name
            Case "cboBegBillNo"
                selForm.OriDataID = ""
                ' 開啟資料選取視窗
                If selForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    If selForm.DataID <> "" Then
                        ' Setting the text raises TextChanged, which runs InitBillData and fills
                        ' the recipient fields for the chosen bill.
                        txBillNo.Text = selForm.DataID
                        txBillNo.Focus()
                    End If
                End If
        End Select
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here.
        selForm.Dispose()
    End Sub

    Private Sub bnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bnCancel.Click
        Me.Close()
    End Sub
End Class
