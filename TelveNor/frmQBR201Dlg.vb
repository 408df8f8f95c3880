''' <summary>
''' Print dialog that collects an ID range, a date range, an item name and a customer name as text,
''' and exposes them through read-only properties. Clicking one of the four lookup controls opens a
''' selection popup just below it, and the chosen value fills the matching text box. Both date
''' pickers share one handler that writes a formatted date string into the matching box. OK passes
''' this form to a new ReportForm and shows it.
''' </summary>
Public Class frmQBR201Dlg
    Inherits WINBase.PrintFormBase
#Region "Property"
    ''' <summary>
    ''' Returns the raw text box text, untrimmed and possibly empty; the other properties below do
    ''' the same.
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

    Friend ReadOnly Property ItemName() As String
        Get
            Return txItemName.Text
        End Get
    End Property

    Friend ReadOnly Property CustomerName() As String
        Get
            Return txCustomerName.Text
        End Get
    End Property
#End Region

    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboEndItemNo.MouseDown, cboItemName.MouseDown, cboCustomerName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        ' X is always taken from txItemName, so every popup opens at the same left column
        ' whichever control was clicked.
        Dim iX As Integer = 3 + Me.Location.X + GroupBox1.Location.X + txItemName.Location.X
        ' sender is late-bound here, so its Location and Height are read at run time; adding its
        ' Height places the popup just below the clicked control.
        Dim iY As Integer = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the three-letter prefix, for example "cboCustomerName" becomes
        ' "CustomerName".
        Dim dlg As New QBIDPub.frmSelectData(iX, iY, Mid(sender.name, 4))
        dlg.SetParentForm = Me
        Select Case sender.name
            Case "cboCustomerName"
                ' Name lookups start with no preselected ID and fill the box with DataName, while
                ' the ID cases pass the current trimmed text and take DataID.
                dlg.OriDataID = ""
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' An OK with an empty DataID leaves the text box unchanged.
                    If dlg.DataID <> "" Then
                        Me.txCustomerName.Text = dlg.DataName
                        txCustomerName.Focus()
                    End If
                End If
            Case "cboItemName"
                dlg.OriDataID = ""
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        Me.txItemName.Text = dlg.DataName
                        txItemName.Focus()
                    End If
                End If
            Case "cboBegItemNo"
                dlg.OriDataID = txBegID.Text.Trim
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        Me.txBegID.Text = dlg.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndItemNo"
                dlg.OriDataID = txEndID.Text.Trim
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        Me.txEndID.Text = dlg.DataID
                        txEndID.Focus()
                    End If
                End If
        End Select
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        dlg.Dispose()
    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim ds As New QBIDDAL.Utility
        Dim stDate As String = ds.FormatDateString(sender.text)
        ' Both pickers share this handler, and the picker's Name selects which text box receives
        ' the date.
        Select Case CType(sender, DateTimePicker).Name
            Case "dtBegDate"
                txBegDate.Text = stDate
            Case "dtEndDate"
                txEndDate.Text = stDate
        End Select
    End Sub

    Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' Show is modeless, so this dialog stays open while the report form is displayed.
        Dim pForm As New ReportForm(CType(Me, Form))
        pForm.Show()
    End Sub
End Class
