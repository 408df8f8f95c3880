''' <summary>
''' Dialog that gathers report criteria (an ID range, a date range, an item name and a sort order)
''' and exposes them through read-only properties. Clicking any of the three item combo boxes opens
''' a QBIDPub.frmSelectData picker just below that control, and the picked value is written into the
''' matching text box. The date pickers copy their formatted value into the date text boxes. OK
''' passes this dialog to a new ReportForm.
''' </summary>
Public Class frmQBR400Dlg

    Public Sub New()
        MyBase.New()

        ' 此為 Windows Form Designer 所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫後加入任何初始設定。

    End Sub

    Friend ReadOnly Property BegID() As String
        Get
            Return TXBEGID.Text
        End Get
    End Property
    Friend ReadOnly Property EndID() As String
        Get
            Return TXENDID.Text
        End Get
    End Property
    ''' <summary>
    ''' If the text isn't a valid date, including when it is empty, the fixed bound "1911/1/1" is
    ''' returned instead, so an open start still yields a date string.
    ''' </summary>
    Friend ReadOnly Property BegDate() As String
        Get
            If Not IsDate(txBegDate.Text) Then
                Return "1911/1/1"
            Else
                Return txBegDate.Text
            End If
        End Get
    End Property
    ''' <summary>
    ''' Invalid or empty text falls back to "2070/1/1", which serves as the open upper bound.
    ''' </summary>
    Friend ReadOnly Property EndDate() As String
        Get
            If Not IsDate(txEndDate.Text) Then
                Return "2070/1/1"
            Else
                Return txEndDate.Text
            End If
        End Get
    End Property
    Friend ReadOnly Property ItemName() As String
        Get
            Return txItemName.Text.Trim
        End Get
    End Property
    Public ReadOnly Property OrderName() As String
        Get
            Return CStr(Me.cboOrder.SelectedItem)
        End Get
    End Property
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboItemName.MouseDown, cboEndItemNo.MouseDown
        Call ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim iX As Integer = 3 + Me.Location.X
        Dim flag As String
        Dim frm As QBIDPub.frmSelectData
        Dim iY As Integer
        Dim iLeft As Integer
        iLeft = iX + Me.GroupBox1.Location.X + txItemName.Location.X
        ' The picker's left edge is always aligned with txItemName, whichever combo was clicked,
        ' while its top sits just under the clicked combo.
        iY = 23 + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the "cbo" prefix, so "cboBegItemNo" becomes "BegItemNo".
        frm = New QBIDPub.frmSelectData(iLeft, iY, Mid(sender.name, 4))
        frm.SetParentForm = Me
        flag = sender.name
        ' The ID pickers start from the current trimmed ID, but the name picker starts with none.
        ' If the picker returns an empty DataID, the text box is left unchanged even on OK.
        If flag = "cboItemName" Then
            frm.OriDataID = ""
            If frm.ShowDialog() = DialogResult.OK Then
                If frm.DataID <> "" Then
                    Me.txItemName.Text = frm.DataName
                    Me.txItemName.Focus()
                End If
            End If
        ElseIf flag = "cboBegItemNo" Then
            frm.OriDataID = Me.txBegID.Text.Trim
            If frm.ShowDialog() = DialogResult.OK Then
                If frm.DataID <> "" Then
                    Me.txBegID.Text = frm.DataID
                    Me.txBegID.Focus()
                End If
            End If
        ElseIf flag = "cboEndItemNo" Then
            frm.OriDataID = Me.txEndID.Text.Trim
            If frm.ShowDialog() = DialogResult.OK Then
                If frm.DataID <> "" Then
                    Me.txEndID.Text = frm.DataID
                    Me.txEndID.Focus()
                End If
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        frm.Dispose()

    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim sDate As String
        Dim objUtility As New QBIDDAL.Utility

        sDate = objUtility.FormatDateString(sender.text)
        ' The control name decides which text box receives the formatted date.
        Select Case CType(sender, DateTimePicker).Name
            Case "dtBegDate"
                txBegDate.Text = sDate
            Case "dtEndDate"
                txEndDate.Text = sDate
        End Select
    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        Dim frm As ReportForm

        frm = New ReportForm(Me)
        ' The report is shown modeless, so this dialog stays open.
        frm.Show()
    End Sub
End Class
