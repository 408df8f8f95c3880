''' <summary>
''' Lays out the query dialogs that the program adds (frmQBF340Query, frmQBF140sh) in the manner
''' of the other query forms.
''' </summary>
Module QueryLayout
    ''' <summary>One line of the dialog: a caption, a box with its picker, and an optional end box.</summary>
    Friend Sub AddQueryRow(ByVal GroupBox1 As GroupBox, ByVal row As Integer, ByVal caption As String, ByVal txBeg As TextBox, ByVal cboBeg As Control, ByVal txEnd As TextBox, ByVal cboEnd As Control)
        Dim y As Integer = 24 + row * 26
        Dim lb As New Label
        lb.Text = caption
        lb.Location = New System.Drawing.Point(16, y)
        lb.Size = New System.Drawing.Size(72, 23)
        lb.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        GroupBox1.Controls.Add(lb)
        txBeg.Location = New System.Drawing.Point(88, y)
        txBeg.Size = New System.Drawing.Size(If(txEnd Is Nothing, 208, 72), 23)
        txBeg.TabIndex = row * 2
        cboBeg.Location = New System.Drawing.Point(txBeg.Right, y)
        cboBeg.Size = New System.Drawing.Size(20, 23)
        cboBeg.TabStop = False
        If TypeOf cboBeg Is WINBase.ucDropButton Then CType(cboBeg, WINBase.ucDropButton).Tooltip = "開窗查詢"
        GroupBox1.Controls.Add(txBeg)
        GroupBox1.Controls.Add(cboBeg)
        If Not txEnd Is Nothing Then
            Dim lbTo As New Label
            lbTo.Text = "～"
            lbTo.Location = New System.Drawing.Point(184, y)
            lbTo.Size = New System.Drawing.Size(32, 23)
            lbTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            GroupBox1.Controls.Add(lbTo)
            txEnd.Location = New System.Drawing.Point(216, y)
            txEnd.Size = New System.Drawing.Size(80, 23)
            txEnd.TabIndex = row * 2 + 1
            cboEnd.Location = New System.Drawing.Point(296, y)
            cboEnd.Size = New System.Drawing.Size(20, 23)
            cboEnd.TabStop = False
            If TypeOf cboEnd Is WINBase.ucDropButton Then CType(cboEnd, WINBase.ucDropButton).Tooltip = "開窗查詢"
            GroupBox1.Controls.Add(txEnd)
            GroupBox1.Controls.Add(cboEnd)
        End If
    End Sub

End Module
