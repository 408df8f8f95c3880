''' <summary>
''' Lays out the query dialogs that the program adds (frmQBF340Query, frmQBF140sh) in the manner
''' of the other query forms, and opens their pickers.
''' </summary>
Module QueryLayout
    ''' <summary>One line of the dialog: a caption, a box with its picker, and an optional end box.</summary>
    Friend Sub AddQueryRow(ByVal GroupBox1 As GroupBox, ByVal row As Integer, ByVal caption As String, ByVal txBeg As TextBox, ByVal cboBeg As Control, ByVal txEnd As TextBox, ByVal cboEnd As Control)
        Dim y As Integer = 24 + row * 26
        AddLabel(GroupBox1, caption, 16, y, 72, System.Drawing.ContentAlignment.MiddleLeft)
        AddBox(GroupBox1, txBeg, cboBeg, 88, y, If(txEnd Is Nothing, 208, 72), row * 2)
        If Not txEnd Is Nothing Then
            AddLabel(GroupBox1, "～", 184, y, 32, System.Drawing.ContentAlignment.MiddleCenter)
            AddBox(GroupBox1, txEnd, cboEnd, 216, y, 80, row * 2 + 1)
        End If
    End Sub

    Private Sub AddLabel(ByVal GroupBox1 As GroupBox, ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal align As System.Drawing.ContentAlignment)
        Dim lb As New Label
        lb.Text = text
        lb.Location = New System.Drawing.Point(x, y)
        lb.Size = New System.Drawing.Size(width, 23)
        lb.TextAlign = align
        GroupBox1.Controls.Add(lb)
    End Sub

    ''' <summary>A box and, right of it, its picker (a drop button or a date picker).</summary>
    Private Sub AddBox(ByVal GroupBox1 As GroupBox, ByVal tx As TextBox, ByVal picker As Control, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal tabIndex As Integer)
        tx.Location = New System.Drawing.Point(x, y)
        tx.Size = New System.Drawing.Size(width, 23)
        tx.TabIndex = tabIndex
        picker.Location = New System.Drawing.Point(tx.Right, y)
        picker.Size = New System.Drawing.Size(20, 23)
        picker.TabStop = False
        If TypeOf picker Is WINBase.ucDropButton Then CType(picker, WINBase.ucDropButton).Tooltip = "開窗查詢"
        GroupBox1.Controls.Add(tx)
        GroupBox1.Controls.Add(picker)
    End Sub

    ''' <summary>Opens the lookup popup under a picker, lined up with the first box, and puts the
    ''' chosen row's code (or, for a name box, its name) into tx.</summary>
    Friend Sub ShowPicker(ByVal dialog As Form, ByVal GroupBox1 As GroupBox, ByVal firstBox As Control, ByVal picker As Control, ByVal tx As TextBox, ByVal byName As Boolean)
        Dim sf As New QBIDPub.frmSelectData(3 + dialog.Location.X + GroupBox1.Location.X + firstBox.Location.X, _
            23 + dialog.Location.Y + GroupBox1.Location.Y + picker.Location.Y + picker.Height, Mid(picker.Name, 4))
        sf.SetParentForm = dialog
        sf.OriDataID = IIf(byName, "", tx.Text.Trim)
        If sf.ShowDialog() = DialogResult.OK AndAlso sf.DataID <> "" Then
            tx.Text = IIf(byName, sf.DataName, sf.DataID)
            tx.Focus()
        End If
    End Sub
End Module
