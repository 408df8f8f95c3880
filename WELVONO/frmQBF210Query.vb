' Query form that exposes the begin ID, end ID and brand name text to its caller, and fills those
' boxes from a QBIDPub.frmSelectData popup opened by clicking the matching combo box.
Partial Public Class frmQBF210Query
    Inherits WINBase.QueryFormBase

    Public Sub New()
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

    Friend ReadOnly Property BrandName() As String
        Get
            Return txBrandName.Text
        End Get
    End Property

    ''' <summary>
    ''' All three combo boxes share this handler, which hands the clicked control to ShowSelectForm
    ''' to pick the target text box.
    ''' </summary>
    Private Sub cboBegBrandNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndBrandNo.MouseDown, cboBegBrandNo.MouseDown, cboBrandName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim slLeft, slTop As Integer
        Dim sfSelectWin As QBIDPub.frmSelectData
        Dim strName As String

        slLeft = 3 + Me.Location.X + GroupBox1.Location.X + txBrandName.Location.X
        slTop = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the cbo prefix, so cboBegBrandNo passes BegBrandNo to the
        ' popup.
        sfSelectWin = New QBIDPub.frmSelectData(slLeft, slTop, Mid(sender.name, 4))
        sfSelectWin.SetParentForm() = Me
        strName = sender.name
        ' Brand name takes DataName and starts from an empty OriDataID, while the ID boxes take
        ' DataID and start from their trimmed text.
        If strName = "cboBrandName" Then
            sfSelectWin.OriDataID() = ""
            ' An OK result with an empty DataID leaves the text box unchanged.
            If sfSelectWin.ShowDialog() = DialogResult.OK AndAlso sfSelectWin.DataID <> "" Then
                txBrandName.Text = sfSelectWin.DataName
                txBrandName.Focus()
            End If
        ElseIf strName = "cboBegBrandNo" Then
            sfSelectWin.OriDataID() = txBegID.Text.Trim
            If sfSelectWin.ShowDialog() = DialogResult.OK AndAlso sfSelectWin.DataID <> "" Then
                txBegID.Text = sfSelectWin.DataID
                txBegID.Focus()
            End If
        ElseIf strName = "cboEndBrandNo" Then
            sfSelectWin.OriDataID() = txEndID.Text.Trim
            If sfSelectWin.ShowDialog() = DialogResult.OK AndAlso sfSelectWin.DataID <> "" Then
                txEndID.Text = sfSelectWin.DataID
                txEndID.Focus()
            End If
        End If
        ' Runs even when no name matched and no dialog was shown.
        sfSelectWin.Dispose()
    End Sub

End Class
