''' <summary>
''' Dialog that collects report criteria (an ID range, customer name, a date range, rName, rTEL, a
''' checkbox and a page type) and exposes them through read-only properties. Five picker controls
''' share one MouseDown handler, which opens a selection form below the clicked control and copies
''' the chosen value into the matching text box. OK hands this form to a new ReportForm.
''' </summary>
Public Class frmQBR111Dlg
    Inherits WINBase.PrintFormBase

#Region "  Property   "

    ''' <summary>
    ''' The text properties return the box contents exactly as typed, without trimming.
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

    Friend ReadOnly Property CustomerName() As String
        Get
            Return Me.txCustomerName.Text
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

    Friend ReadOnly Property rName() As String
        Get
            Return Me.txRName.Text
        End Get
    End Property

    Friend ReadOnly Property rTEL() As String
        Get
            Return Me.txRTel.Text
        End Get
    End Property

    Friend ReadOnly Property ShowHasAR() As String
        Get
            ' The Boolean Checked value is converted to the String "True" or "False".
            Return chk.Checked
        End Get
    End Property

    Public ReadOnly Property PageType() As Integer
        Get
            ' Load sets this to 0, so it is the first entry unless the user changes it.
            Return Me.cboPageType.SelectedIndex
        End Get
    End Property

#End Region


#Region "  Event   "
    ''' <summary>
    ''' The sender tells ShowSelectForm which picker was pressed.
    ''' </summary>
    Private Sub cboBegBillNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboCustomerName.MouseDown, cboBegCustomerID.MouseDown, cboEndCustomerID.MouseDown, cboRTel.MouseDown, cboRName.MouseDown
        Me.ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim myX As Integer
        Dim myY As Integer
        Dim frm As QBIDPub.frmSelectData
        ' Every picker opens at the same horizontal position, aligned with txCustomerName. The
        ' vertical position sits just below the clicked control. Location, Height and name are
        ' read late-bound from sender.
        myX = 3 + Me.Location.X + GroupBox1.Location.X + txCustomerName.Location.X
        myY = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid drops the three-letter prefix, so "cboRName" passes "RName" to the selection form.
        frm = New QBIDPub.frmSelectData(myX, myY, Mid(sender.name(), 4))
        frm.SetParentForm = Me
        ' Only the two ID pickers seed OriDataID with the current, trimmed box text. The other
        ' pickers start empty.
        Select Case CStr(sender.name())
            Case "cboRName"
                frm.OriDataID = ""
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txRName.Text = frm.DataID
                        txRName.Focus()
                    End If
                End If
            Case "cboRTel"
                frm.OriDataID = ""
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        ' This copies DataName, not DataID. If DataID is blank, the box is left
                        ' unchanged.
                        txRTel.Text = frm.DataName
                        txRTel.Focus()
                    End If
                End If
            Case "cboBegCustomerID"
                frm.OriDataID = txBegID.Text.Trim()
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txBegID.Text = frm.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndCustomerID"
                frm.OriDataID = txEndID.Text.Trim()
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txEndID.Text = frm.DataID
                        txEndID.Focus()
                    End If
                End If
            Case "cboCustomerName"
                frm.OriDataID = ""
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txCustomerName.Text = frm.DataName
                        txCustomerName.Focus()
                    End If
                End If
        End Select
        ' The form is disposed here because a form shown with ShowDialog is not disposed when it
        ' closes.
        frm.Dispose()
    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        Dim newRptDlg As ReportForm
        newRptDlg = New ReportForm(Me)
        ' Show is modeless, so this dialog stays open and can open further reports.
        newRptDlg.Show()
    End Sub


#End Region

    Private Sub frmQBR111Dlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cboPageType.SelectedIndex = 0
    End Sub
End Class
