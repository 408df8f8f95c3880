' A query form that gathers search filters and exposes each one to callers as a read-only string
' property: ID range, customer name, date range, site, bill state, contact name and phone, and a
' checkbox. Pressing the mouse on any of six lookup controls opens a selection dialog placed just
' below that control. The value picked there is copied into the matching text box. Changing either
' date picker reformats its text through a utility and writes it into the matching date text box.
Option Explicit On 

Imports WINBase
Imports QBIDDAL

Public Class frmQBF240Query
    Inherits QueryFormBase

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定
    End Sub

    ''' <summary>
    ''' These text-backed properties return the box contents exactly as typed, without trimming.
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

    Friend ReadOnly Property SiteNo() As String
        Get
            Return txSiteNo.Text
        End Get
    End Property

    Friend ReadOnly Property BillState() As String
        Get
            ' The selected index comes back as a string, or "" when nothing is selected; choosing
            ' the third item gives "2".
            Return IIf(cboBillState.SelectedIndex < 0, "", cboBillState.SelectedIndex)
        End Get
    End Property

    Friend ReadOnly Property rName() As String
        Get
            Return txRName.Text
        End Get
    End Property
    Friend ReadOnly Property rTEL() As String
        Get
            Return txRTel.Text
        End Get

    End Property

    Friend ReadOnly Property ShowHasAR() As String
        Get
            ' The Boolean Checked value is converted to the string "True" or "False".
            Return chk.Checked
        End Get
    End Property

    ''' <summary>
    ''' One handler serves all six lookup controls, and ShowSelectForm tells them apart by control
    ''' name.
    ''' </summary>
    Private Sub cboBegBillNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboRTel.MouseDown, cboRName.MouseDown, cboSiteNo.MouseDown, cboEndBillNo.MouseDown, cboBegBillNo.MouseDown, cboCustomerName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        '開窗查詢
        Dim frmSelect As QBIDPub.frmSelectData
        Dim iX_Location, iY_Location As Integer

        ' The dialog's X always follows txCustomerName's column, whichever control was clicked.
        iX_Location = 3 + Me.Location.X + GroupBox1.Location.X + txCustomerName.Location.X
        ' The dialog's Y sits under the clicked control; with form Y 100, group Y 10, control Y 40
        ' and height 20 this gives 193. Sender is late-bound here.
        iY_Location = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height

        ' Mid(name, 4) drops the three-letter prefix, so "cboSiteNo" passes "SiteNo" as the lookup
        ' kind.
        frmSelect = New QBIDPub.frmSelectData(iX_Location, iY_Location, Mid(sender.name, 4))
        frmSelect.SetParentForm() = Me

        Select Case sender.name
            Case "cboRName"
                frmSelect.OriDataID = ""
                If frmSelect.ShowDialog() = DialogResult.OK AndAlso frmSelect.DataID <> "" Then
                    txRName.Text = frmSelect.DataID
                    txRName.Focus()
                End If
            Case "cboRTel"
                frmSelect.OriDataID = ""
                If frmSelect.ShowDialog() = DialogResult.OK AndAlso frmSelect.DataID <> "" Then
                    ' The phone and customer lookups copy DataName rather than DataID, but they
                    ' still require a non-empty DataID.
                    txRTel.Text = frmSelect.DataName
                    txRTel.Focus()
                End If
            Case "cboSiteNo"
                frmSelect.OriDataID = ""
                If frmSelect.ShowDialog() = DialogResult.OK AndAlso frmSelect.DataID <> "" Then
                    txSiteNo.Text = frmSelect.DataID
                    lblSiteName.Text = frmSelect.DataName
                    txSiteNo.Focus()
                End If
            Case "cboBegBillNo"
                ' Only the bill-number lookups seed the dialog with the current trimmed text; the
                ' others start from "".
                frmSelect.OriDataID = txBegID.Text.Trim
                If frmSelect.ShowDialog() = DialogResult.OK AndAlso frmSelect.DataID <> "" Then
                    txBegID.Text = frmSelect.DataID
                    txBegID.Focus()
                End If
            Case "cboEndBillNo"
                frmSelect.OriDataID = txEndID.Text.Trim
                If frmSelect.ShowDialog() = DialogResult.OK AndAlso frmSelect.DataID <> "" Then
                    txEndID.Text = frmSelect.DataID
                    txEndID.Focus()
                End If
            Case "cboCustomerName"
                frmSelect.OriDataID = ""
                If frmSelect.ShowDialog() = DialogResult.OK AndAlso frmSelect.DataID <> "" Then
                    txCustomerName.Text = frmSelect.DataName
                    txCustomerName.Focus()
                End If

        End Select
        ' The dialog is disposed after every outcome, including cancel, because a form shown with
        ' ShowDialog is not disposed automatically.
        frmSelect.Dispose()

    End Sub

    ''' <summary>
    ''' One handler serves both pickers, and the picker's name decides which text box receives the
    ''' formatted date.
    ''' </summary>
    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim dUtil As New QBIDDAL.Utility
        Dim str As String = dUtil.FormatDateString(sender.text)
        Select Case DirectCast(sender, System.Windows.Forms.DateTimePicker).Name
            Case "dtBegDate"
                txBegDate.Text = str
            Case "dtEndDate"
                txEndDate.Text = str
        End Select


    End Sub

End Class
