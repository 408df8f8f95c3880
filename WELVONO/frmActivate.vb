' Runs the product activation screen. The first group collects a serial split across five boxes
' and an email, then calls Helper.RegisterFirst. The second group adds a key code and calls
' Helper.RegisterAgain. Both paths pass the string array that Helper returns to RunResult, which
' reports the outcome and can switch the form to the second group. Buttons stay disabled until
' their group's fields are filled. Focus advances automatically as each serial box fills.
Imports MyXPButton.MyXPButton
Imports QbossHelper
Imports ImageMerge

Partial Public Class frmActivate

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定
    End Sub

#Region " 序號處理(啟動) "

    ReadOnly Property SerialCode() As String
        Get
            Return GetSerialCode()
        End Get
    End Property

    ReadOnly Property SerialCode2() As String
        Get
            Return GetSerialCode2()
        End Get
    End Property

    Private Function GetSerialCode() As String
        ' For example, boxes "12345", "ABCDE" and so on yield "12345-ABCDE-…". Empty boxes still
        ' contribute their hyphens, so five empty boxes give "----".
        Return Me.txtSerBox1.Text & "-" & _
               Me.txtSerBox2.Text & "-" & _
               Me.txtSerBox3.Text & "-" & _
               Me.txtSerBox4.Text & "-" & _
               Me.txtSerBox5.Text
    End Function

    Private Function GetSerialCode2() As String
        Return Me.txtSerBox6.Text & "-" & _
               Me.txtSerBox7.Text & "-" & _
               Me.txtSerBox8.Text & "-" & _
               Me.txtSerBox9.Text & "-" & _
               Me.txtSerBox10.Text
    End Function

#End Region

    Private Sub txtBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerBox1.TextChanged, txtSerBox2.TextChanged, txtSerBox3.TextChanged, txtSerBox4.TextChanged, txtSerBox5.TextChanged, UserMail1.TextChanged, UserMail2.TextChanged, KeyCode.TextChanged, txtSerBox6.TextChanged, txtSerBox7.TextChanged, txtSerBox8.TextChanged, txtSerBox9.TextChanged, txtSerBox10.TextChanged

        ' Multiplying the lengths gives a product above zero only when every field holds at least
        ' one character, so a single empty field disables the button.
        Me.butActivate.Enabled = (Me.txtSerBox1.Text.Length * Me.txtSerBox2.Text.Length * Me.txtSerBox3.Text.Length * Me.txtSerBox4.Text.Length * Me.txtSerBox5.Text.Length * Me.UserMail1.Text.Length) > 0
        ' The second group follows the same rule, and it also requires the key code.
        Me.MyXPButton4.Enabled = (Me.txtSerBox6.Text.Length * Me.txtSerBox7.Text.Length * Me.txtSerBox8.Text.Length * Me.txtSerBox9.Text.Length * Me.txtSerBox10.Text.Length * Me.UserMail2.Text.Length * Me.KeyCode.Text.Length) > 0

    End Sub

    Private Sub txtSerBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerBox1.TextChanged, txtSerBox2.TextChanged, txtSerBox3.TextChanged, txtSerBox4.TextChanged, txtSerBox5.TextChanged, txtSerBox6.TextChanged, txtSerBox7.TextChanged, txtSerBox8.TextChanged, txtSerBox9.TextChanged, txtSerBox10.TextChanged

        ' Once a box reaches five characters, focus moves to the next control in tab order. This
        ' handler runs alongside txtBox_TextChanged for the serial boxes.
        If CType(sender, TextBox).Text.Length = 5 Then Me.ProcessTabKey(True)

    End Sub

    Private Sub RunResult(ByVal result() As String)

        ' The result array is read at indexes 0, 1 and 2, so Helper must return at least three
        ' elements. Element 0 equal to "Fail" selects the warning path.
        If result(0) = "Fail" Then
            MessageBox.Show(result(1), "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Select Case result(1).ToString
                ' These two messages leave the form unchanged so the user can retry. Any other
                ' failure locks the first group and reveals GroupBox2, enlarging the form to 418
                ' pixels.
                Case "這是個無效的序號，請重新輸入。", "無法連上網路，請確認您的連線正常。"

                Case Else
                    Me.GroupBox1.Enabled = False
                    Me.butActivate.Enabled = False

                    Me.GroupBox2.Visible = True
                    Me.Height = 418
            End Select

        Else
            MessageBox.Show(result(1), "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Dim p As New Helper
        ' Element 2 is passed to SaveDLL with the startup folder on both the failure and success
        ' paths.
        Helper.SaveDLL(result(2), Application.StartupPath)

    End Sub

    Private Sub MyXPButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butActivate.Click

        Dim ActivateHelper As New Helper(Me.SerialCode, Me.UserMail1.Text)
        Dim OBJ() As String = ActivateHelper.RegisterFirst(ActivateHelper.GetRegisterParam)
        RunResult(OBJ)

    End Sub

    Private Sub MyXPButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyXPButton4.Click

        Dim ActivateHelper As New Helper(Me.SerialCode2, Me.UserMail2.Text, Me.KeyCode.Text)
        Dim OBJ() As String = ActivateHelper.RegisterAgain(ActivateHelper.GetRegisterParam)
        RunResult(OBJ)

    End Sub

    Private Sub MyXPButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyXPButton6.Click

        Dim OBJ As Integer
        Dim ActivateHelper As New Helper()
        OBJ = ActivateHelper.CheckMachine(ActivateHelper.GetCheckMachineParam)

        ' Any value other than 0, 1 or 2 shows no message.
        Select Case OBJ
            Case 0
                MsgBox("未啟動")
            Case 1
                MsgBox("啟動，原機器")
            Case 2
                MsgBox("啟動，非原機器")
        End Select

    End Sub

End Class
