''' <summary>
''' Collects the filter values for a report (a start and end ID, a customer name and a start and end
''' date) and exposes each one as a read-only string taken straight from its text box. Mouse-down on
''' any of the three combo boxes opens a shared selection dialog, and the chosen value is copied
''' into the matching text box. Date pickers write a formatted date string into the date text boxes.
''' OK passes this form to a new ReportForm and shows it.
''' </summary>
Public Class frmQBF560Dlg

    Public Sub New()
        MyBase.New()

        'PowerPacks 版本的 Visual Basic 需要這項呼叫  
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定

    End Sub

    ''' <summary>
    ''' Values come back untrimmed, as typed or picked.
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

    Friend ReadOnly Property CustomerName() As String
        Get
            Return txCustomerName.Text
        End Get
    End Property

    Friend ReadOnly Property BegDate() As String
        Get
            Return txBegDate.Text
        End Get
    End Property

    Friend ReadOnly Property EndDate() As String
        Get
            Return txEndDate.Text
        End Get
    End Property

    ''' <summary>
    ''' One handler serves all three combo boxes, and ShowSelectForm branches on the sender's name.
    ''' </summary>
    Private Sub cboBegBackNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndBackNo.MouseDown, cboCustomerName.MouseDown, cboBegBackNo.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim selectForm As ALDETECPub.frmSelectData
        ' The left edge always lines up with txCustomerName's column whichever combo was clicked,
        ' while the top goes below the clicked control; sender is late-bound.
        Dim nLeft As Integer = 3 + Me.Location.X + GroupBox1.Location.X + txCustomerName.Location.X
        Dim nTop As Integer = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        Dim strDropName As String

        ' Mid from position 4 drops the first three characters, so "cboBegBackNo" passes
        ' "BegBackNo".
        selectForm = New ALDETECPub.frmSelectData(nLeft, nTop, Mid(sender.name, 4))
        selectForm.SetParentForm = Me

        strDropName = sender.name
        Select Case strDropName
            Case "cboBegBackNo"
                selectForm.OriDataID = txBegID.Text.Trim
                If selectForm.ShowDialog() = _
                    Windows.Forms.DialogResult.OK Then
                    ' An empty DataID leaves the text box unchanged even when the dialog returns
                    ' OK.
                    If selectForm.DataID <> "" Then
                        txBegID.Text = selectForm.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndBackNo"
                selectForm.OriDataID = txEndID.Text.Trim
                If selectForm.ShowDialog() = _
                    Windows.Forms.DialogResult.OK Then
                    If selectForm.DataID <> "" Then
                        txEndID.Text = selectForm.DataID
                        txEndID.Focus()
                    End If
                End If
            Case "cboCustomerName"
                ' Customer lookup starts with no preselection and copies DataName, not DataID.
                selectForm.OriDataID = ""
                If selectForm.ShowDialog() = _
                    Windows.Forms.DialogResult.OK Then
                    If selectForm.DataID <> "" Then
                        txCustomerName.Text = selectForm.DataName
                        txCustomerName.Focus()
                    End If
                End If
        End Select
        ' The dialog is disposed explicitly because a form shown with ShowDialog is not disposed
        ' when it closes.
        selectForm.Dispose()
    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim util As New QBIDDAL.Utility
        Dim strDate As String = util.FormatDateString(sender.text)

        Select Case CType(sender, DateTimePicker).Name
            Case "dtBegDate"
                txBegDate.Text = strDate

            Case "dtEndDate"
                txEndDate.Text = strDate
        End Select
    End Sub

    Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' Show is modeless, so this dialog stays open alongside the report.
        Dim MyForm As New ReportForm(CType(Me, Form))
        MyForm.Show()
    End Sub

End Class
