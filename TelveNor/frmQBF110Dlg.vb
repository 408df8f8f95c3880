' A report filter dialog: text boxes collect an ID range, name, phone, mobile, email and address,
' and a combo box supplies a rank, all exposed through read-only Friend properties. Clicking any
' of three lookup combo boxes opens a QBIDPub.frmSelectData picker below that control, and the
' chosen entry fills the matching text box. The rank list loads on first focus, and OK opens
' ReportForm with this dialog passed in.
Imports QBIDPub
Imports QBIDDAL

Partial Public Class frmQBF110Dlg

    Public Sub New()
        MyBase.New()

        '這個原則設計工具所需要的。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定
    End Sub

    '列印條件傳出
    Friend ReadOnly Property BegID() As String
        Get
            Return txBegID.Text
        End Get
    End Property
    Friend ReadOnly Property EndID() As String
        Get
            Return txEndID.Text
        End Get
    End Property
    Friend ReadOnly Property CustomerName() As String
        Get
            Return txCustomerName.Text
        End Get
    End Property
    Friend ReadOnly Property TEL() As String
        Get
            Return txTEL.Text
        End Get
    End Property
    Friend ReadOnly Property Mobile() As String
        Get
            Return txMobile.Text
        End Get
    End Property
    Friend ReadOnly Property Email() As String
        Get
            Return txEmail.Text
        End Get
    End Property
    Friend ReadOnly Property Address() As String
        Get
            Return txAddress.Text
        End Get
    End Property
    Friend ReadOnly Property RankNo() As String
        Get
            ' With no rank selected, an empty string is returned, so callers never receive
            ' Nothing.
            If cboRankNo.SelectedValue Is Nothing Then Return ""
            Return CStr(cboRankNo.SelectedValue)
        End Get
    End Property
    '開窗
    Private Sub cboBegCustomerID_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndCustomerID.MouseDown, cboCustomerName.MouseDown, cboBegCustomerID.MouseDown
        '叫出開窗
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        ' The picker's screen position adds the form, group box and text box offsets, with the top
        ' placed just under the clicked control; sender is Object, so Location, Height and name
        ' are resolved at run time.
        Dim X As Integer = 3 + Me.Location.X
        Dim Y As Integer = 23 + Me.Location.Y

        ' Mid drops the first three characters of the control name, so "cboBegCustomerID" is
        ' passed as "BegCustomerID".
        Using frm As New QBIDPub.frmSelectData(X + GroupBox1.Location.X + txCustomerName.Location.X, _
                       Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height, Mid(sender.name, 4))
        With frm
            .SetParentForm = Me

            Select Case CStr(sender.name)
                ' The name lookup copies DataName and starts with no preselected ID, while both ID
                ' lookups copy DataID.
                Case "cboCustomerName"
                    .OriDataID = ""
                    If .ShowDialog() = DialogResult.OK Then
                        ' Exit Sub inside Using still disposes the picker.
                        If .DataID = "" Then Exit Sub
                        txCustomerName.Text = .DataName
                        txCustomerName.Focus()
                    End If

                Case "cboBegCustomerID"
                    .OriDataID = txBegID.Text.Trim
                    If .ShowDialog() = DialogResult.OK Then
                        If .DataID = "" Then Exit Sub
                        txBegID.Text = .DataID
                        txBegID.Focus()
                    End If
                Case "cboEndCustomerID"
                    .OriDataID = txEndID.Text.Trim
                    If .ShowDialog() = DialogResult.OK Then
                        If .DataID = "" Then Exit Sub
                        txEndID.Text = .DataID
                        txEndID.Focus()
                    End If
            End Select

        End With
        End Using

    End Sub
    Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' The report form is shown modeless, so this dialog stays open.
        Dim o As New ReportForm(Me)
        o.Show()
        Return
    End Sub

    Private Sub cboRankNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRankNo.GotFocus
        ' Binding happens only once; later focus events find DataSource already set.
        If (cboRankNo.DataSource Is Nothing) Then
            Dim dal As New QBF100
            Dim ds As New DataSet
            ds = dal.CreateDataSet()
            cboRankNo.DataSource = ds
            ' The member paths name the QBF100 table inside the DataSet.
            cboRankNo.DisplayMember = "QBF100.RankName"
            cboRankNo.ValueMember = "QBF100.RankNo"
        End If
    End Sub

End Class
