''' <summary>
''' The criteria dialog of a report (the TelveNor dialogs, frmQBFAuth, frmQBFPar): a GroupBox1 the
''' derived form fills, and bnOK and bnCancel below it. The derived form handles bnOK.Click itself;
''' bnCancel closes the dialog.
''' </summary>
Public Class PrintFormBase
    Inherits FormBase

    Protected WithEvents bnOK As Button
    Protected WithEvents bnCancel As Button
    Protected WithEvents GroupBox1 As GroupBox

    Public Sub New()
        MyBase.New()
        bnOK = New Button
        bnCancel = New Button
        GroupBox1 = New GroupBox
        bnOK.Name = "bnOK"
        bnOK.Text = "確定"
        bnOK.Size = New Size(80, 28)
        bnCancel.Name = "bnCancel"
        bnCancel.Text = "取消"
        bnCancel.Size = New Size(80, 28)
        bnCancel.DialogResult = DialogResult.Cancel
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Location = New Point(16, 8)
        Me.Controls.Add(GroupBox1)
        Me.Controls.Add(bnOK)
        Me.Controls.Add(bnCancel)
        Me.AcceptButton = bnOK
        Me.CancelButton = bnCancel
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    ' A designer that leaves the box and the buttons where the base puts them gets the layout the
    ' other dialogs' designers give: the box 34 narrower and 55 lower than the form, the buttons
    ' below it on the right.
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If bnOK.Location.IsEmpty AndAlso bnCancel.Location.IsEmpty Then
            GroupBox1.Size = New Size(ClientSize.Width - 34, ClientSize.Height - 55)
            bnOK.Location = New Point(ClientSize.Width - 186, ClientSize.Height - 39)
            bnCancel.Location = New Point(ClientSize.Width - 98, ClientSize.Height - 39)
        End If
        MyBase.OnLoad(e)
    End Sub

    ' A modal dialog closes through DialogResult; one shown with Show is closed here.
    Private Sub bnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bnCancel.Click
        If Not Me.Modal Then Me.Close()
    End Sub

End Class

''' <summary>
''' The query dialog of a maintenance form: as PrintFormBase, with bnOK closing the dialog with
''' DialogResult.OK for the form to read the criteria.
''' </summary>
Public Class QueryFormBase
    Inherits PrintFormBase

    Public Sub New()
        MyBase.New()
        bnOK.DialogResult = DialogResult.OK
    End Sub

End Class
