Public Class frmShowRemind

    Private objPar As New QBIDDAL.QBFPar

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmShowRemind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iRow As Integer = 0
        Dim lb As Label, sMsg As String
        Dim iCnt As Integer
        Dim iStep As Integer
        Dim sCaption As String
        Dim dv As DataView
        Dim strChk As String
        Const ikMax As Integer = 9
        ' The ten lines share the room between the picture and the buttons (unscaled, 24 apart
        ' from 70 down).
        iStep = (bnOK.Top - pbIcon.Bottom - 10) \ 10
        ' Reminder slots 0 to 9 pair with settings chkR1 to chkR10, e.g. slot 0 is switched by
        ' chkR1.
        For iPos As Integer = 0 To ikMax
            lb = New Label
            strChk = "chkR" & CStr(iPos + 1)
            dv = objPar.GetRemind(CStr(iPos))
            If objPar.GetParValue(strChk) = "1" Then
                ' Each enabled reminder's view must hold at least one row with MyCount and
                ' Caption.
                iCnt = CInt(dv(0).Item("MyCount"))
                sCaption = CStr(dv(0).Item("Caption"))
                sMsg = CStr(iRow + 1) + "." + sCaption + "件數共 " + (iCnt.ToString) + " 件"
                lb.Text = sMsg
                ' iRow counts only shown reminders, so numbering has no gaps.
                lb.Location = New Point(80, iRow * iStep + pbIcon.Bottom + 10)
                lb.Height = iStep
                lb.Width = 300
                Me.Panel1.Controls.Add(lb)
                iRow += 1
            End If
        Next
    End Sub

    Private Sub frmShowRemind_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close; a ticked box clears all ten flags, so later loads show no
        ' reminders.
        If Me.CheckBox1.Checked Then
            For i As Integer = 1 To 10
                objPar.UpdatePar("chkR" + i.ToString, "0")
            Next
        End If
    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        Using objFrm As New frmSetRemind
            objFrm.ShowDialog()
        End Using
    End Sub

    Private Sub MyXPButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyXPButton1.Click
        Me.Close()
    End Sub
End Class
