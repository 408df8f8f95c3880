''' <summary>
''' Opens the lookup popup of the query dialogs that the program adds (frmQBF340Query,
''' frmQBF140sh), as the other query forms' ShowSelectForm does.
''' </summary>
Module QueryPicker
    ''' <summary>Opens the popup under a picker, lined up with the first box, and puts the
    ''' chosen row's code (or, for a name box, its name) into txBox.</summary>
    Friend Sub ShowPicker(ByVal frmDialog As Form, ByVal GroupBox1 As GroupBox, ByVal ctlFirstBox As Control, ByVal ctlPicker As Control, ByVal txBox As TextBox, ByVal blnByName As Boolean)
        Dim intX As Integer = 3 + frmDialog.Location.X + GroupBox1.Location.X + ctlFirstBox.Location.X
        Dim intY As Integer = 23 + frmDialog.Location.Y + GroupBox1.Location.Y + ctlPicker.Location.Y + ctlPicker.Height
        ' Mid from position 4 drops the "cbo" prefix, e.g. "cboBegItemNo" gives "BegItemNo".
        Dim frm As New QBIDPub.frmSelectData(intX, intY, Mid(ctlPicker.Name, 4))
        frm.SetParentForm = frmDialog
        If blnByName Then
            frm.OriDataID = ""
        Else
            frm.OriDataID = txBox.Text.Trim
        End If
        If frm.ShowDialog() = DialogResult.OK AndAlso frm.DataID <> "" Then
            If blnByName Then
                txBox.Text = frm.DataName
            Else
                txBox.Text = frm.DataID
            End If
            txBox.Focus()
        End If
        frm.Dispose()
    End Sub
End Module
