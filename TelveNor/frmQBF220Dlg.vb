' Collects report filter criteria (item-number range, item name, brand, category) in text boxes
' and exposes them through read-only properties. Pressing the mouse on any of the five combo boxes
' opens a selection popup just below that control, and the picked value is written into the
' matching text box. The OK button passes this dialog to a new ReportForm and shows it.
Imports WINBase

Public Class frmQBF220Dlg
    Inherits PrintFormBase

#Region "Form 屬性"

    ''' <summary>
    ''' These properties return the text untrimmed, while ShowSelectForm trims the ID boxes before
    ''' handing them to the popup.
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

    Friend ReadOnly Property ItemName() As String
        Get
            Return txItemName.Text
        End Get
    End Property

    Friend ReadOnly Property BrandName() As String
        Get
            Return txBrandName.Text
        End Get
    End Property

    Friend ReadOnly Property CategoryName() As String
        Get
            Return txCategoryName.Text
        End Get
    End Property

#End Region

    ''' <summary>
    ''' One handler covers all five combos, so any mouse button press on any of them opens the
    ''' popup.
    ''' </summary>
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboItemName.MouseDown, cboBrandName.MouseDown, cboCategoryName.MouseDown, cboBegItemNo.MouseDown, cboEndItemNo.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        ' The left edge always follows txBrandName's X, whatever the sender. The top sits just
        ' below the sender, e.g. form Y 50, group Y 20, sender Y 40, height 20 gives
        ' 23+50+20+40+20=153. Mid(...,4) drops the "cbo" prefix, e.g. "BegItemNo".
        Dim x As Int32 = Me.Location.X + 3
        Dim sf As New QBIDPub.frmSelectData(x + Me.GroupBox1.Location.X + Me.txBrandName.Location.X, 23 + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height, Mid(sender.name, 4))
        sf.SetParentForm = Me
        Select Case sender.name
            ' The name fields start from a blank OriDataID and copy DataName. The ID fields seed
            ' it with the current ID and copy DataID. A box changes only on OK with a non-empty
            ' DataID.
            Case Is = "cboItemName"
                '品名
                sf.OriDataID = ""
                If sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If sf.DataID <> "" Then
                        Me.txItemName.Text = sf.DataName
                        Me.txItemName.Focus()
                    End If
                End If
            Case Is = "cboBegItemNo"
                '商品代號起始
                sf.OriDataID = Me.txBegID.Text.Trim
                If sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If sf.DataID <> "" Then
                        Me.txBegID.Text = sf.DataID
                        Me.txBegID.Focus()
                    End If
                End If
            Case Is = "cboEndItemNo"
                '商品代號截止
                sf.OriDataID = Me.txEndID.Text.Trim
                If sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If sf.DataID <> "" Then
                        Me.txEndID.Text = sf.DataID
                        Me.txEndID.Focus()
                    End If
                End If
            Case Is = "cboBrandName"
                '品牌
                sf.OriDataID = ""
                If sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If sf.DataID <> "" Then
                        Me.txBrandName.Text = sf.DataName
                        Me.txBrandName.Focus()
                    End If
                End If
            Case Is = "cboCategoryName"
                '類別
                sf.OriDataID = ""
                If sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If sf.DataID <> "" Then
                        Me.txCategoryName.Text = sf.DataName
                        Me.txCategoryName.Focus()
                    End If
                End If
        End Select
        ' A form closed from ShowDialog is hidden, not disposed, so it is disposed here. A sender
        ' name matching no case still reaches this line.
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Show is modeless, so this dialog stays open behind the report.
    ''' </summary>
    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        Dim ff As New ReportForm(Me)
        ff.Show()
    End Sub
End Class
