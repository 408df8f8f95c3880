' Collects the criteria for a report: a bid ID range, an item number range and a site name, each
' held in a text box and exposed through read-only properties. Five picker controls share one
' mouse-down handler that opens a selection dialog just below the clicked control. The dialog's
' result goes into the matching text box. The OK button passes this form to a new ReportForm and
' shows it.
Imports QBIDDAL.Utility

Public Class frmQBF350Dlg
    Inherits WINBase.PrintFormBase

#Region " Windows Form 設計工具產生的程式碼 "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' These properties return the raw, untrimmed text box contents, so an unset criterion comes
    ''' back as an empty string.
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


    ''' <summary>
    ''' One handler serves all five picker controls, and it fires on mouse-down rather than click.
    ''' </summary>
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboEndItemNo.MouseDown, cboBegBidNo.MouseDown, cboSiteName.MouseDown, cboEndBidNo.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim frm As QBIDPub.frmSelectData
        ' X always lines up with txSiteName, whichever control was pressed. Y is taken from the
        ' pressed control's bottom edge, so each list opens directly under it. Both are offset by
        ' the form's and GroupBox1's positions.
        Dim x As Integer = 3 + Me.Location.X + Me.GroupBox1.Location.X + Me.txSiteName.Location.X
        Dim y As Integer = 23 + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        Dim tmpName As String

        ' Mid from position 4 drops the three-character prefix, so "cboEndBidNo" becomes
        ' "EndBidNo".
        frm = New QBIDPub.frmSelectData(x, y, Mid(sender.name, 4))
        frm.SetParentForm = Me
        tmpName = sender.name
        Select Case tmpName
            Case "cboSiteName"
                ' Site name passes no current value and copies DataName, not DataID.
                frm.OriDataID = ""
                If frm.ShowDialog = DialogResult.OK Then
                    ' An empty DataID leaves the text box unchanged even after OK.
                    If frm.DataID <> "" Then
                        txSiteName.Text = frm.DataName
                        txSiteName.Focus()
                    End If
                End If

            Case "cboBegBidNo"
                frm.OriDataID = txBegID.Text.Trim
                If frm.ShowDialog = DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txBegID.Text = frm.DataID
                        txBegID.Focus()
                    End If
                End If

            Case "cboEndBidNo"
                frm.OriDataID = txEndID.Text.Trim
                If frm.ShowDialog = DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txEndID.Text = frm.DataID
                        txEndID.Focus()
                    End If
                End If
            Case "cboBegItemNo"
                frm.OriDataID = txBegItemNo.Text.Trim
                If frm.ShowDialog = DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txBegItemNo.Text = frm.DataID
                        txBegItemNo.Focus()
                    End If
                End If
            Case "cboEndItemNo"
                frm.OriDataID = txEndItemNo.Text.Trim
                If frm.ShowDialog = DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txEndItemNo.Text = frm.DataID
                        txEndItemNo.Focus()
                    End If
                End If
        End Select
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        frm.Dispose()

    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' The report is shown modeless, so this dialog stays open behind it.
        Dim RptForm As New ReportForm(Me)
        RptForm.Show()
    End Sub
End Class
