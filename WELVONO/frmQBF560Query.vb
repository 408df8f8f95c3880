' A query form that hands its ID range, customer name and date range to callers as the raw text of
' its text boxes. A mouse-down on any of three combo boxes opens a selection dialog just below
' that control. A confirmed pick is copied into the matching text box. Changing either date picker
' writes a formatted copy of its text into the matching date box.
Imports QBIDPub.ConstCode

Public Class frmQBF560Query
    Inherits WINBase.QueryFormBase
    ''' <summary>
    ''' The properties do not trim, so blank fields come back as empty strings.
    ''' </summary>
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

    Friend ReadOnly Property BegDate() As String
        Get
            Return txBegDate.Text
        End Get
    End Property

    Friend ReadOnly Property EndDate() As String
        Get
            Return txEndDate.Text
        End Get
    End Property

#Region "WindowEvents"

    Private Sub cboBegBackNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndBackNo.MouseDown, cboBegBackNo.MouseDown, cboCustomerName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)

        ' x uses the customer box's X for all three senders, while y adds the clicked control's
        ' height so the dialog opens below it.
        Dim x As Integer = 3 + Location.X + GroupBox1.Location.X + txCustomerName.Location.X
        Dim y As Integer = 23 + Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the "cbo" prefix, so "cboBegBackNo" passes "BegBackNo".
        Dim f As New QBIDPub.frmSelectData(x, y, Mid(sender.name, 4))
        f.SetParentForm = Me
        Select Case CStr(sender.name)
            Case "cboBegBackNo"
                f.OriDataID = txBegID.Text.Trim
                ' A cancel or an empty DataID leaves the box unchanged.
                If f.ShowDialog = DialogResult.OK AndAlso f.DataID <> "" Then
                    txBegID.Text = f.DataID
                    txBegID.Focus()
                End If
            Case "cboEndBackNo"
                f.OriDataID = txEndID.Text.Trim
                If f.ShowDialog = DialogResult.OK AndAlso f.DataID <> "" Then
                    txEndID.Text = f.DataID
                    txEndID.Focus()
                End If
            Case "cboCustomerName"
                f.OriDataID = ""
                If f.ShowDialog = DialogResult.OK AndAlso f.DataID <> "" Then
                    ' The customer box receives the chosen DataName rather than DataID.
                    txCustomerName.Text = f.DataName
                    txCustomerName.Focus()
                End If
        End Select
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        f.Dispose()
    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim str As String
        Dim u As New QBIDDAL.Utility
        ' The picker's displayed text is reformatted by Utility before being copied.
        str = u.FormatDateString(sender.text)
        Select Case CType(sender, DateTimePicker).Name
            Case "dtBegDate"
                txBegDate.Text = str
            Case "dtEndDate"
                txEndDate.Text = str
        End Select
    End Sub

#End Region

End Class
