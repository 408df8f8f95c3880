''' <summary>
''' Loads and saves on/off settings in the QBFPar parameter store, keyed by control name. On load,
''' every check box in GroupBox2 and chkR1 is ticked when its stored value is "1". OK writes 1 or 0
''' back for the same boxes and closes. Cancel closes without writing.
''' </summary>
Public Class frmSetRemind
    Inherits WINBase.FormBase
    Dim objPar As New QBIDDAL.QBFPar()

    Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click
        Dim chk As CheckBox
        Dim ctl As Object
        For Each ctl In GroupBox2.Controls
            ' The runtime type name is compared case-insensitively, so only controls whose type is
            ' named CheckBox are used.
            If UCase(ctl.GetType().Name) = "CHECKBOX" Then
                chk = ctl
                objPar.UpdatePar(chk.Name, IIf(chk.Checked, 1, 0))
            End If
        Next
        objPar.UpdatePar(chkR1.Name, IIf(chkR1.Checked, 1, 0))
        Me.Close()

    End Sub

    Private Sub frmSetRemind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim chk As CheckBox
        Dim ctl As Object
        Dim strRemn As String
        For Each ctl In GroupBox2.Controls
            If UCase(ctl.GetType().Name) = "CHECKBOX" Then
                chk = ctl
                strRemn = objPar.GetParValue(chk.Name)
                ' Any stored value other than "1" leaves the box unchecked.
                chk.Checked = (strRemn = "1")
            End If
        Next
        chkR1.Checked = (objPar.GetParValue(chkR1.Name) = "1")
    End Sub

    Private Sub bnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancel.Click
        Me.Close()
    End Sub
End Class
