' A query form collects a begin ID, an end ID and a category name in text boxes and exposes them
' through read-only properties. A mouse-down on any of three combo boxes opens a frmSelectData
' picker just below the clicked control. The value the user picks is written into the matching
' text box.
Imports QBIDPub.frmSelectData
Imports QBIDPub

Public Class frmQBF200Query

#Region "繼承類別QueryFormBase中的四個Property"
    '    ParentFormName
    '    OrderAscDesc
    '    OrderFlag
    '    WhereClause
#End Region

#Region "使用者自訂變數與物件"
#End Region

#Region "查詢結果放在該屬性中"
    ''' <summary>
    ''' These properties read the text boxes when called, so they return untrimmed text.
    ''' </summary>
    Friend ReadOnly Property BegID() As String
        Get
            BegID = txBegID.Text
        End Get
    End Property
    Friend ReadOnly Property EndID() As String
        Get
            EndID = txEndID.Text
        End Get
    End Property
    Friend ReadOnly Property CategoryName() As String
        Get
            CategoryName = txCategoryName.Text
        End Get
    End Property
#End Region

#Region "使用者自訂Sub與Function程序"
    Private Sub ShowSelectForm(ByVal sender)
        Dim tempForm As frmSelectData
        Dim pointX As Integer
        Dim pointY As Integer
        Dim SenderName As String

        '設定選擇視窗起始座標
        pointX = 0 + 3 + Me.Location.X + GroupBox1.Location.X + txCategoryName.Location.X
        ' X always uses txCategoryName's column, while Y sits under the clicked control: form Y
        ' 100, group box 10, control Y 20, height 21 gives 174.
        pointY = 0 + 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the three-letter prefix, so "cboCategoryName" passes
        ' "CategoryName".
        tempForm = New frmSelectData(pointX, pointY, Mid(sender.name, 4))
        tempForm.SetParentForm = Me
        SenderName = sender.name
        Select Case SenderName
            '類別名稱
            Case "cboCategoryName"
                ' The category case passes no starting ID, while the ID cases pass the current
                ' trimmed text.
                tempForm.OriDataID = ""
                If tempForm.ShowDialog = DialogResult.OK Then
                    If tempForm.DataID <> "" Then
                        ' An empty DataID leaves the box unchanged; only the category case copies
                        ' DataName instead of DataID.
                        txCategoryName.Text = tempForm.DataName
                        txCategoryName.Focus()
                    End If
                End If
            Case "cboBegCategoryNo"
                '起編號
                tempForm.OriDataID = txBegID.Text.Trim
                If tempForm.ShowDialog = DialogResult.OK Then
                    If tempForm.DataID <> "" Then
                        txBegID.Text = tempForm.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndCategoryNo"
                '止編號
                tempForm.OriDataID = txEndID.Text.Trim
                If tempForm.ShowDialog = DialogResult.OK Then
                    If tempForm.DataID <> "" Then
                        txEndID.Text = tempForm.DataID
                        txEndID.Focus()
                    End If
                End If
        End Select
        ' Each click builds a new dialog and disposes it here after use.
        tempForm.Dispose()
    End Sub
#End Region

#Region "繼承QueryFormBase中的Sub與Function程序"
    ''' <summary>
    ''' One handler serves all three combo boxes and passes the clicked one on.
    ''' </summary>
    Private Sub cboBegCategoryNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegCategoryNo.MouseDown, cboCategoryName.MouseDown, cboEndCategoryNo.MouseDown
        ShowSelectForm(sender)
    End Sub
#End Region

End Class
