''' <summary>
''' Collects the filter criteria for a purchase statistics report: an ID range, a date range, item,
''' brand and category names, and a report type. Read-only Friend properties expose these as raw
''' text or a list index. Lookup buttons open a selection dialog just below the clicked control and
''' copy the chosen ID or name into the matching text box. Date pickers write a formatted date into
''' the date text boxes, and the OK button opens a ReportForm that receives this dialog.
''' </summary>
Public Class PurchaseStatisticsDialog
    Inherits WINBase.PrintFormBase

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns the text as typed, untrimmed and unvalidated, so it is empty when the user left the
    ''' box blank.
    ''' </summary>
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

    Friend ReadOnly Property ItemName() As String
        Get
            Return Me.txItemName.Text
        End Get
    End Property

    Friend ReadOnly Property BrandName() As String
        Get
            Return Me.txBrandName.Text
        End Get
    End Property

    Friend ReadOnly Property CategoryName() As String
        Get
            Return Me.txCategoryName.Text
        End Get
    End Property

    ''' <summary>
    ''' Zero-based index into the report-type list; Load sets it to 0, and it becomes -1 only if the
    ''' selection is cleared.
    ''' </summary>
    Friend ReadOnly Property ReportType() As Integer
        Get
            Return Me.cboReportType.SelectedIndex
        End Get
    End Property

    ''' <summary>
    ''' One handler serves all five lookup buttons, and ShowSelectForm branches on the sender's
    ''' name.
    ''' </summary>
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboItemName.MouseDown, cboBrandName.MouseDown, cboCategoryName.MouseDown, cboBegItemNo.MouseDown, cboEndItemNo.MouseDown
        ShowSelectForm(sender)
    End Sub

    ''' <summary>
    ''' sender is used late-bound (Location, Height, name), so it must be a control; for a name
    ''' outside the five cases the selector is created and disposed without being shown.
    ''' </summary>
    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim lngLeftStart As Integer = 3
        Dim lngTopStart As Integer = 23
        Dim lngLeft As Integer
        Dim lngTop As Integer
        Dim frmSelectData As QBIDPub.frmSelectData

        ' The X position always follows the txBrandName column, while the Y position lands just
        ' below the clicked button, offset by the form and group box positions plus a fixed
        ' margin.
        lngLeft = lngLeftStart + Me.Location.X + Me.GroupBox1.Location.X + Me.txBrandName.Location.X
        lngTop = lngTopStart + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid starting at 4 drops the "cbo" prefix, so "cboBrandName" becomes "BrandName".
        frmSelectData = New QBIDPub.frmSelectData(lngLeft, lngTop, Mid(sender.name, 4))
        frmSelectData.SetParentForm = Me
        Select Case sender.name
            Case "cboItemName"
                ' Name lookups start with no preselected ID, whereas the two ID lookups below pass
                ' the current trimmed ID.
                frmSelectData.OriDataID = ""
                If frmSelectData.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frmSelectData.DataID <> "" Then
                        ' Name fields receive DataName and ID fields receive DataID; an empty
                        ' DataID leaves the text box unchanged even after OK.
                        Me.txItemName.Text = frmSelectData.DataName
                        Me.txItemName.Focus()
                    End If
                End If
            Case "cboBegItemNo"
                frmSelectData.OriDataID = Me.txBegID.Text.Trim()
                If frmSelectData.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frmSelectData.DataID <> "" Then
                        Me.txBegID.Text = frmSelectData.DataID
                        Me.txBegID.Focus()
                    End If
                End If

            Case "cboEndItemNo"
                frmSelectData.OriDataID = Me.txEndID.Text.Trim()
                If frmSelectData.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frmSelectData.DataID <> "" Then
                        Me.txEndID.Text = frmSelectData.DataID
                        Me.txEndID.Focus()
                    End If
                End If

            Case "cboBrandName"
                frmSelectData.OriDataID = ""
                If frmSelectData.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frmSelectData.DataID <> "" Then
                        Me.txBrandName.Text = frmSelectData.DataName
                        Me.txBrandName.Focus()
                    End If
                End If
            Case "cboCategoryName"
                frmSelectData.OriDataID = ""
                If frmSelectData.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frmSelectData.DataID <> "" Then
                        Me.txCategoryName.Text = frmSelectData.DataName
                        Me.txCategoryName.Focus()
                    End If
                End If
        End Select
        ' Disposed explicitly because a form shown with ShowDialog is not disposed when it closes.
        frmSelectData.Dispose()
    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim strDate As String
        Dim utlty As New QBIDDAL.Utility

        ' sender.text is the picker's displayed text, which Utility reformats before it is copied
        ' into the matching text box.
        strDate = utlty.FormatDateString(sender.text)
        Select Case DirectCast(sender, System.Windows.Forms.DateTimePicker).Name
            Case "dtBegDate"
                Me.txBegDate.Text = strDate

            Case "dtEndDate"
                Me.txEndDate.Text = strDate
        End Select
    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        Dim frm As System.Windows.Forms.Form = Me
        Dim frmRpt As New ReportForm(frm)

        ' Show is modeless, so this dialog stays open and further reports can be opened with
        ' changed criteria.
        frmRpt.Show()
    End Sub

    Private Sub PurchaseStatisticsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cboReportType.SelectedIndex = 0
    End Sub
End Class
