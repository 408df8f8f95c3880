' Changes a user's ID and password in two steps. The first OK button checks the original
' credentials with LoginValidated and, if they pass, locks that group and shows the second. The
' second OK button passes the saved original ID, new ID and new password to UpdateAuth, so it
' needs the first step to have run.
Imports QBIDDAL

Partial Public Class frmQBFAuth

    Public Sub New()
        MyBase.New()

        '此為 Windows Form Designer 設計工具所需的呼叫。
        InitializeComponent()

    End Sub

    Private objUserAuth As New UserAuth
    ''' <summary>
    ''' Saved at verification; used as UpdateAuth's key and as the fallback new ID.
    ''' </summary>
    Private OriUserID As String = ""
    Private OriPassword As String = ""

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        OriUserID = txOriUserID.Text.Trim
        OriPassword = txOriPassword.Text.Trim
        If objUserAuth.LoginValidated(OriUserID, OriPassword) = True Then
            ' Enlarging the form reveals the second group, and disabling the first freezes the
            ' verified ID.
            Me.Height = 384
            GroupBox1.Enabled = False
            bnOK.Enabled = False
            bnCancel.Enabled = False
            GroupBox2.Visible = True
            txNewUserID.Text = txOriUserID.Text.Trim
        Else
            MessageBox.Show("帳號或密碼錯誤!", "身份驗證失敗", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim strUserID, newPassword, conPassword As String
        strUserID = txNewUserID.Text.Trim
        newPassword = txNewPassword.Text.Trim
        conPassword = txConfirmPassword.Text.Trim

        ' Only two blank fields are caught here; a single blank field fails the match below
        ' instead.
        If newPassword = "" And conPassword = "" Then
            MessageBox.Show("密碼不可設為空白！", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            If newPassword = conPassword Then
                If objUserAuth.UpdateAuth(OriUserID, strUserID, newPassword) = True Then
                    MessageBox.Show("帳號密碼變更完成!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("帳號密碼更新失敗!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                MessageBox.Show("請重新輸入確認密碼！", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        ' Reached after either update result, so a failed update also closes the form.
        Me.Close()
    End Sub

    Private Sub txNewUserID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txNewUserID.Validating
        ' A blank new ID reverts to the verified one, leaving the ID unchanged.
        If txNewUserID.Text.Trim = "" Then
            txNewUserID.Text = OriUserID
        End If
    End Sub

End Class
