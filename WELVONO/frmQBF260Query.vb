' Exposes the begin ID, end ID, supplier name, begin date and end date text boxes and the checkbox
' `chk` as read-only properties for other code to read. Mouse-down on any of the three combo boxes
' opens a `QBIDPub.frmSelectData` picker just below that combo. The value chosen there is written
' into the matching text box. Changes in either date picker are reformatted by `QBIDDAL.Utility`
' and copied into the matching date text box.
Partial Public Class frmQBF260Query
    Inherits WINBase.QueryFormBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Query Expression"
    Friend ReadOnly Property BegID() As String
        Get
            Return Me.txBegID.Text
        End Get
    End Property

    Friend ReadOnly Property EndID() As String
        Get
            Return Me.txEndID.Text
        End Get
    End Property

    Friend ReadOnly Property SupplierName() As String
        Get
            Return Me.txSupplierName.Text
        End Get
    End Property

    Friend ReadOnly Property BegDate() As String
        Get
            Return Me.txBegDate.Text
        End Get
    End Property

    Friend ReadOnly Property EndDate() As String
        Get
            Return Me.txEndDate.Text
        End Get
    End Property

    Friend ReadOnly Property ShowStillAP() As Boolean
        Get
            Return Me.chk.Checked
        End Get
    End Property

#End Region

    Private Sub cboBegPurchaseNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegPurchaseNo.MouseDown, cboEndPurchaseNo.MouseDown, cboSupplierName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim selectForm As QBIDPub.frmSelectData
        ' Every picker is aligned horizontally with the supplier-name box, whichever combo was
        ' clicked, while y places it just under the clicked combo itself; 3 and 23 are fixed pixel
        ' offsets.
        Dim x As Integer = 3 + Me.Location.X + Me.GroupBox1.Location.X + Me.txSupplierName.Location.X
        Dim y As Integer = 23 + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' `Mid(name, 4)` drops the three-letter prefix, so "cboSupplierName" passes "SupplierName"
        ' to the picker.
        selectForm = New QBIDPub.frmSelectData(x, y, Mid(sender.name, 4))
        selectForm.SetParentForm = Me

        Select Case CStr(sender.name)
            Case "cboBegPurchaseNo"
                selectForm.OriDataID = Me.txBegID.Text.Trim
                If selectForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' An empty `DataID` means nothing was picked, so the text box keeps its
                    ' previous value.
                    If selectForm.DataID <> "" Then
                        Me.txBegID.Text = selectForm.DataID
                        Me.txBegID.Focus()
                    End If
                End If
            Case "cboEndPurchaseNo"
                selectForm.OriDataID = Me.txEndID.Text.Trim
                If selectForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If selectForm.DataID <> "" Then
                        Me.txEndID.Text = selectForm.DataID
                        Me.txEndID.Focus()
                    End If
                End If
            Case "cboSupplierName"
                ' The supplier lookup starts with no preselected ID, and it copies `DataName`
                ' rather than `DataID` into the box.
                selectForm.OriDataID = ""
                If selectForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If selectForm.DataID <> "" Then
                        Me.txSupplierName.Text = selectForm.DataName
                        Me.txSupplierName.Focus()
                    End If
                End If
        End Select
        ' Forms shown with `ShowDialog` are not disposed on close, so this releases it.
        selectForm.Dispose()
    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEndDate.ValueChanged, dtBegDate.ValueChanged
        Dim dateString As String
        Dim date_utility As New QBIDDAL.Utility
        ' The picker's displayed text is reformatted before being stored.
        dateString = date_utility.FormatDateString(sender.text)
        ' Both pickers share this handler, so the sender's name decides which text box receives
        ' the date.
        Select Case CType(sender, DateTimePicker).Name
            Case "dtBegDate"
                Me.txBegDate.Text = dateString
            Case "dtEndDate"
                Me.txEndDate.Text = dateString
        End Select
    End Sub
End Class
