' Query form that hands the typed begin ID, end ID and site name to its callers, and fills those
' boxes from a pick-list dialog opened under whichever of the three combo boxes is clicked. The
' dialog's mode is the combo name minus its first three characters, so "cboBegSiteNo" gives
' "BegSiteNo".
Imports WINBase
Imports QBIDPub
Public Class frmQBF130Query
    Inherits QueryFormBase

#Region "欄位"
    Friend ReadOnly Property BegID() As String
        Get
            Return Me.txBegID.Text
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
#End Region

#Region "選資料視窗"
    Private Sub cboSiteName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboSiteName.MouseDown, cboBegSiteNo.MouseDown, cboEndSiteNo.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)

        ' The dialog always lines up with txBegID horizontally. Vertically it sits just below the
        ' clicked control, both offset by fixed pixel amounts from the form's screen position.
        Dim fx As Integer = 3 + Me.Location.X + GroupBox1.Location.X + txBegID.Location.X
        Dim fy As Integer = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        Dim sf As QBIDPub.frmSelectData = New QBIDPub.frmSelectData(fx, fy, Mid(sender.name, 4))
        sf.SetParentForm = Me
        Select Case sender.name
            Case "cboBegSiteNo"
                sf.OriDataID = txBegID.Text    '設定網站編號
                ' A value is written back only on OK with a non-empty ID, so Cancel leaves the box
                ' unchanged.
                If sf.ShowDialog() = DialogResult.OK AndAlso sf.DataID <> "" Then
                    txBegID.Text = sf.DataID
                    txBegID.Focus()
                End If
            Case "cboEndSiteNo"
                sf.OriDataID = txEndID.Text.Trim  '設定網站編號
                If sf.ShowDialog() = DialogResult.OK AndAlso sf.DataID <> "" Then
                    txEndID.Text = sf.DataID
                    txEndID.Focus()
                End If
            Case "cboSiteName"
                ' Site-name mode passes no original ID and copies DataName, yet still tests DataID
                ' for emptiness.
                sf.OriDataID = ""                 '網站名稱
                If sf.ShowDialog() = DialogResult.OK AndAlso sf.DataID <> "" Then
                    txSiteName.Text = sf.DataName
                    txSiteName.Focus()
                End If
        End Select
        ' Every branch reaches this line, because a form shown with ShowDialog is not disposed
        ' automatically when it closes.
        sf.Dispose()
    End Sub
#End Region


End Class
