' Edits three stored settings: loading fills the text boxes by key from objPar, OK writes the
' trimmed text back under the same keys and closes, and Cancel closes without saving.
Imports System.Windows.Forms
Imports WINBase
Imports QBIDDAL

Public Class frmQBFPar
    Inherits PrintFormBase

    Dim objPar As New QBIDDAL.QBFPar

    Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click

        ' Each value is trimmed first, so spaces typed around the text in a box are not stored.
        objPar.UpdatePar("comCompanyName", txCompanyName.Text.Trim)
        objPar.UpdatePar("comAddress", txAddress.Text.Trim)
        objPar.UpdatePar("comTEL", txTEL.Text.Trim)
        Me.Close()
    End Sub

    Private Sub frmQBFPar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txCompanyName.Text = objPar.GetParValue("comCompanyName")
        txAddress.Text = objPar.GetParValue("comAddress")
        txTEL.Text = objPar.GetParValue("comTEL")
    End Sub

    Private Sub bnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancel.Click
        Me.Close()
    End Sub

End Class
