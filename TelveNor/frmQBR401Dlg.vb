' Collects report criteria (begin and end IDs, an end date, an item name and a zero-print flag)
' and exposes them through read-only properties. Clicking any of the three combo boxes opens a
' frmSelectData popup just below that control, and the chosen value is written into the matching
' text box. OK passes this dialog to a new ReportForm. The end date starts as today and falls back
' to today whenever the typed text is not a date.
Imports QBIDDAL
Imports QBIDPub
Imports WINBase


Partial Public Class frmQBR401Dlg

    Public Sub New()
        MyBase.New()

        '此為 Windows 窗體設計工具所需的呼叫。
        InitializeComponent()

    End Sub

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
    Friend ReadOnly Property EndDate() As String
        Get
            Return txEndDate.Text
        End Get
    End Property
    Friend ReadOnly Property ItemName() As String
        Get
            ' Only the item name is trimmed; BegID, EndID and EndDate return the raw text.
            Return txItemName.Text.Trim
        End Get
    End Property
    Public ReadOnly Property ZeroPrint() As Boolean
        Get
            Return chkBox.Checked
        End Get
    End Property

    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboEndItemNo.MouseDown, cboItemName.MouseDown
        ShowSelectForm(sender)

    End Sub


    Private Sub ShowSelectForm(ByVal sender As Object)
        ' The left edge is the same for all three combos because it is taken from txItemName, not
        ' from the clicked control.
        Dim L As Integer = 3 + Me.Location.X + GroupBox1.Location.X + txItemName.Location.X
        ' sender is late-bound, so any control with Location and Height works here; adding its
        ' height puts the popup below it.
        Dim T As Integer = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the "cbo" prefix, so "cboBegItemNo" becomes "BegItemNo".
        Dim frm As New frmSelectData(L, T, Mid(sender.name, 4))
        frm.SetParentForm = Me


        Select Case CStr(sender.name)
            Case "cboItemName"
                ' Item-name lookup starts with no preselected ID and copies back DataName rather
                ' than DataID.
                frm.OriDataID = ""
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' An empty DataID counts as no selection, so the text box keeps its old value.
                    If frm.DataID <> "" Then
                        txItemName.Text = frm.DataName
                        txItemName.Focus()
                    End If
                End If
            Case "cboBegItemNo"
                frm.OriDataID = txBegID.Text.Trim
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txBegID.Text = frm.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndItemNo"
                frm.OriDataID = txEndID.Text.Trim
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txEndID.Text = frm.DataID
                        txEndID.Focus()
                    End If
                End If

        End Select
        ' Dispose is needed because a form shown with ShowDialog is not disposed when it closes.
        frm.Dispose()
    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' The report form is modeless, so each OK click opens another window.
        Dim frm As New ReportForm(Me)
        frm.Show()

    End Sub

    Private Sub frmQBR401Dlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txEndDate.Text = Format(Today, "yyyy/MM/dd")

    End Sub

    Private Sub txEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txEndDate.Validating
        ' Bad input is replaced with today's date instead of cancelling, so focus can always leave
        ' the box.
        If Not IsDate(txEndDate.Text) Then
            txEndDate.Text = Format(Today, "yyyy/MM/dd")
        End If

    End Sub
End Class
