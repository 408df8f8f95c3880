' Collects report criteria: an ID range, a supplier name, a date range and a checkbox flag,
' exposed as read-only properties over the controls. Mouse-down on any of the three combos opens a
' selection popup under the clicked control and copies the picked value into the matching textbox.
' Date pickers mirror their formatted value into the date textboxes. OK passes this dialog to a
' new ReportForm.
Imports System.Data.SqlClient
Imports QBIDDAL.Constant

Public Class frmQBF260Dlg
    Inherits WINBase.PrintFormBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the raw, untrimmed text, so callers see whatever the user typed or the popup wrote.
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
    Friend ReadOnly Property SupplierName() As String
        Get
            Return txSupplierName.Text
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

    Friend ReadOnly Property ShowStillAP() As Boolean
        Get
            Return chk.Checked
        End Get
    End Property

    Private Sub cboBegPurchaseNo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegPurchaseNo.MouseDown, cboEndPurchaseNo.MouseDown, cboSupplierName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Const offset_x = 3
        Const offset_y = 23

        ' X always follows the supplier textbox column, whichever combo was clicked, while Y is
        ' taken from the clicked control.
        Dim x As Integer = offset_x + Me.Location.X + Me.GroupBox1.Location.X + Me.txSupplierName.Location.X
        Dim y As Integer = offset_y + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid is 1-based, so start 4 drops the three-letter prefix: "cboBegPurchaseNo" becomes
        ' "BegPurchaseNo".
        Dim fSelect As New QBIDPub.frmSelectData(x, y, Mid(sender.name, 4))
        fSelect.SetParentForm = Me

        Select Case sender.name
            Case "cboBegPurchaseNo"
                fSelect.OriDataID = txBegID.Text.Trim
                If fSelect.ShowDialog = DialogResult.OK Then
                    ' An OK with an empty DataID leaves the textbox unchanged.
                    If fSelect.DataID <> "" Then
                        txBegID.Text = fSelect.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndPurchaseNo"
                fSelect.OriDataID = txEndID.Text.Trim
                If fSelect.ShowDialog = DialogResult.OK Then
                    If fSelect.DataID <> "" Then
                        txEndID.Text = fSelect.DataID
                        txEndID.Focus()
                    End If
                End If
            Case "cboSupplierName"
                ' The supplier search starts with no preselected value and writes back DataName
                ' rather than DataID.
                fSelect.OriDataID = ""
                If fSelect.ShowDialog = DialogResult.OK Then
                    If fSelect.DataID <> "" Then
                        txSupplierName.Text = fSelect.DataName
                        txSupplierName.Focus()
                    End If
                End If
        End Select
        ' Runs for every case and for cancelled dialogs, since a form shown with ShowDialog is not
        ' disposed on close.
        fSelect.Dispose()
    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEndDate.ValueChanged, dtBegDate.ValueChanged
        Dim util As New QBIDDAL.Utility()

        Dim strText As String = util.FormatDateString(sender.text)
        ' Both pickers share this handler, so the control name picks the target textbox.
        Select Case CType(sender, System.Windows.Forms.DateTimePicker).Name
            Case "dtBegDate" : txBegDate.Text = strText
            Case "dtEndDate" : txEndDate.Text = strText
        End Select

    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' Shown modeless with this dialog as its argument, so the dialog stays open after OK.
        Dim frm As New ReportForm(Me)
        frm.Show()
    End Sub
End Class
