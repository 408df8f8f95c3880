' Query dialog that gathers a beginning ID, ending ID and brand name, each of which can be filled
' from a popup selection list opened beneath the clicked combo box. The three text boxes are
' exposed as read-only properties, and OK opens a ReportForm given this dialog itself.
Imports Microsoft.VisualBasic
Public Class frmQBF210Dlg
#Region "Windows 表單設計工具產生的程式碼 "

    Private Sub cboBegBrandNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndBrandNo.MouseDown, cboBrandName.MouseDown, cboBegBrandNo.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim frm As QBIDPub.frmSelectData, txLeft, txTop As Integer
        txLeft = 3 + Me.Location.X + GroupBox1.Location.X + txBrandName.Location.X
        ' Left is always aligned to txBrandName, while top sits just below whichever combo was
        ' clicked.
        txTop = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid drops the first three characters, so "cboBegBrandNo" passes "BegBrandNo".
        frm = New QBIDPub.frmSelectData(txLeft, txTop, Mid(sender.name, 4))
        frm.SetParentForm = Me
        Select Case sender.name
            Case "cboBrandName"
                ' Brand search starts with no preselection; the ID cases pass the current trimmed
                ' text instead.
                frm.OriDataID = ""
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        ' The name case copies DataName, whereas the ID cases copy DataID.
                        txBrandName.Text = frm.DataName
                        txBrandName.Focus()
                    End If
                End If
            Case "cboBegBrandNo"
                frm.OriDataID = txBegID.Text.Trim
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txBegID.Text = frm.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndBrandNo"
                frm.OriDataID = txEndID.Text.Trim
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txEndID.Text = frm.DataID
                        txEndID.Focus()
                    End If
                End If
        End Select
        ' Runs after every case, since a dialog shown with ShowDialog is not disposed on close.
        frm.Dispose()
    End Sub
#End Region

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

    Friend ReadOnly Property BrandName() As String
        Get
            Return txBrandName.Text
        End Get
    End Property

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' Each click opens a new modeless report window.
        Dim f As New ReportForm(Me)
        f.Show()
    End Sub

End Class
