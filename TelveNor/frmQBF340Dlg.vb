' A print-options dialog that gathers begin and end bid IDs, begin and end item numbers, a site
' name, a bid quantity and a check box, and returns them raw through read-only properties.
' Clicking one of five combo boxes opens a modal pick list below that box and copies the choice
' into the matching text box. OK opens a ReportForm that receives this dialog.
Option Explicit On 

Imports WINBase

Public Class frmQBF340Dlg
    Inherits PrintFormBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each property returns the text untrimmed, while ShowSelectForm trims before passing a value
    ''' to the pick list.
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

    Friend ReadOnly Property SiteName() As String
        Get
            Return txSiteName.Text
        End Get
    End Property

    Friend ReadOnly Property BegItemNo() As String
        Get
            Return txBegItemNo.Text
        End Get
    End Property

    Friend ReadOnly Property EndItemNo() As String
        Get
            Return txEndItemNo.Text
        End Get
    End Property

    Friend ReadOnly Property BidQTY() As String
        Get
            Return txBidQTY.Text
        End Get
    End Property

    Friend ReadOnly Property NonEnd() As Boolean
        Get
            Return chkNonEnd.Checked
        End Get
    End Property

    ''' <summary>
    ''' One handler serves all five combo boxes, and ShowSelectForm branches on the sender's name.
    ''' </summary>
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboBegBidNo.MouseDown, cboEndBidNo.MouseDown, cboEndItemNo.MouseDown, cboSiteName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim frm As QBIDPub.frmSelectData
        Dim sBtnName As String

        ' X always follows txSiteName inside GroupBox1, whichever box was clicked; Y lands just
        ' under the sender. Mid from position 4 strips "cbo", so "cboBegBidNo" becomes "BegBidNo".
        ' Sender is late-bound, so Location, Height and name are resolved at run time.
        frm = New QBIDPub.frmSelectData( _
                    Location.X + 3 + Me.GroupBox1.Location.X + Me.txSiteName.Location.X, _
                    Me.Location.Y + 23 + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height, _
                    Mid(sender.name, 4))
        frm.SetParentForm = Me

        sBtnName = sender.name

        Select Case sBtnName

            ' Only the site name copies DataName rather than DataID, and its pick list opens with
            ' an empty OriDataID. In every case an empty DataID leaves the text box unchanged.
            Case "cboSiteName"
                frm.OriDataID = ""
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txSiteName.Text = frm.DataName
                        txSiteName.Focus()
                    End If
                End If

            Case "cboBegBidNo"
                frm.OriDataID = (txBegID.Text.Trim)
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txBegID.Text = frm.DataID
                        txBegID.Focus()
                    End If
                End If

            Case "cboEndBidNo"
                frm.OriDataID = (txEndID.Text.Trim)
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txEndID.Text = frm.DataID
                        txEndID.Focus()
                    End If
                End If

            Case "cboBegItemNo"
                frm.OriDataID = (txBegItemNo.Text.Trim)
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txBegItemNo.Text = frm.DataID
                        txBegItemNo.Focus()
                    End If
                End If

            Case "cboEndItemNo"
                frm.OriDataID = (txEndItemNo.Text.Trim)
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txEndItemNo.Text = frm.DataID
                        txEndItemNo.Focus()
                    End If
                End If
        End Select
        ' The modal form is not disposed on close, so it is released here, even for an unmatched
        ' name.
        frm.Dispose()
    End Sub

    Private Sub frmQBF340Dlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txBidQTY.Text = CStr(0)
    End Sub

    Private Sub txBidQTY_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txBidQTY.Validating
        ' Bad input, including an empty box, is reset to "0" instead of cancelled, so focus can
        ' still leave.
        If Not IsNumeric(txBidQTY.Text) Then
            txBidQTY.Text = CStr(0)
        End If
    End Sub

    Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' Each click shows a new modeless report, and the dialog stays open.
        Dim ReportForm As New ReportForm(Me)

        ReportForm.Show()

    End Sub
End Class
