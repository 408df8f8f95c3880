' Provides a query form whose five text boxes (begin ID, end ID, item name, brand and category)
' are read back through read-only properties. Pressing the mouse on any of five companion controls
' opens a selection dialog just below that control. The value picked in the dialog is written into
' the matching text box.
Imports QBIDPub

Public Class frmQBF220Query
    Inherits WINBase.QueryFormBase
    ''' <summary>
    ''' Each property returns the raw text box contents, untrimmed and possibly empty.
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


    ''' <summary>
    ''' A single handler serves all five controls, and the sender tells ShowSelectForm which one was
    ''' clicked.
    ''' </summary>
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboItemName.MouseDown, cboEndItemNo.MouseDown, cboBrandName.MouseDown, cboCategoryName.MouseDown
        ShowSelectForm(sender)
    End Sub
    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim fmSelData As QBIDPub.frmSelectData
        ' The horizontal position always uses txBrandName's X, so the dialog's left edge is the
        ' same for every control. The vertical position uses the clicked control's Y plus its
        ' height, which places the dialog below that control. Sender is late-bound here.
        Dim x As Integer = 3 + Me.Location.X + GroupBox1.Location.X + txBrandName.Location.X
        Dim y As Integer = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y _
            + sender.Height

        ' Mid drops the first three characters of the control name, so "cboBrandName" becomes
        ' "BrandName".
        fmSelData = New QBIDPub.frmSelectData(x, y, Mid(sender.name, 4))
        fmSelData.SetParentForm = Me
        Select Case sender.name
            Case "cboItemName"
                fmSelData.OriDataID = ""
                If fmSelData.ShowDialog = DialogResult.OK Then
                    ' If DataID is empty, the text box is left unchanged even when the dialog
                    ' returns OK.
                    If fmSelData.DataID <> "" Then
                        txItemName.Text = fmSelData.DataName
                        txItemName.Focus()
                    End If
                End If
            Case "cboBegItemNo"
                ' For the ID range fields, the current trimmed ID is passed as OriDataID and the
                ' chosen DataID is written back. For the name fields, an empty OriDataID is passed
                ' and DataName is written back instead.
                fmSelData.OriDataID = txBegID.Text.Trim
                If fmSelData.ShowDialog = DialogResult.OK Then
                    If fmSelData.DataID <> "" Then
                        txBegID.Text = fmSelData.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndItemNo"
                fmSelData.OriDataID = txEndID.Text.Trim
                If fmSelData.ShowDialog = DialogResult.OK Then
                    If fmSelData.DataID <> "" Then
                        txEndID.Text = fmSelData.DataID
                        txEndID.Focus()
                    End If
                End If
            Case "cboBrandName"
                fmSelData.OriDataID = ""
                If fmSelData.ShowDialog = DialogResult.OK Then
                    If fmSelData.DataID <> "" Then
                        txBrandName.Text = fmSelData.DataName
                        txBrandName.Focus()
                    End If
                End If
            Case "cboCategoryName"
                fmSelData.OriDataID = ""
                If fmSelData.ShowDialog = DialogResult.OK Then
                    If fmSelData.DataID <> "" Then
                        txCategoryName.Text = fmSelData.DataName
                        txCategoryName.Focus()
                    End If
                End If
        End Select
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after whichever case ran.
        fmSelData.Dispose()
    End Sub
End Class
