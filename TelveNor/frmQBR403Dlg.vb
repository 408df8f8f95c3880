' Collects the criteria for a report: an ID range, a date range, an item name and a report type.
' These are exposed through read-only Friend properties, and bnOK passes the dialog itself to
' ReportForm. The combo boxes open a QBIDPub.frmSelectData lookup under the clicked control and
' copy the chosen value into the matching text box. The date pickers write formatted text into the
' date text boxes, which the properties then read.
Imports QBIDPub.frmSelectData
Imports QBIDDAL.Utility
Public Class frmQBR403Dlg
    Inherits WINBase.PrintFormBase

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region " Constants & Variables "
#End Region

#Region " Properties "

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

    ''' <summary>
    ''' Empty or unparsable text falls back to a fixed early date, so the range stays open below
    ''' instead of failing.
    ''' </summary>
    Friend ReadOnly Property BegDate() As String
        Get
            If Not IsDate(txBegDate.Text) Then
                Return "1911/1/1"
            Else
                Return txBegDate.Text
            End If
        End Get
    End Property

    ''' <summary>
    ''' Invalid text falls back to a fixed late date, giving an open upper bound.
    ''' </summary>
    Friend ReadOnly Property EndDate() As String
        Get
            If Not IsDate(txEndDate.Text) Then
                Return "2070/1/1"
            Else
                Return txEndDate.Text
            End If
        End Get
    End Property

    Friend ReadOnly Property ItemName() As String
        Get
            Return txItemName.Text.Trim
        End Get
    End Property

    ''' <summary>
    ''' Zero-based index; Load sets it to 0.
    ''' </summary>
    Friend ReadOnly Property ReportType() As Integer
        Get
            Return cboReportType.SelectedIndex
        End Get
    End Property

#End Region

#Region " methods "
#End Region

#Region " Event handles "

    ''' <summary>
    ''' One handler serves all three combo boxes, which act as lookup buttons.
    ''' </summary>
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndItemNo.MouseDown, cboBegItemNo.MouseDown, cboItemName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim locX, locY As Integer
        ' X always aligns with txItemName. Y sits just below the clicked control: a form at Y 100,
        ' group at 10 and control at 40 with height 20 gives 193.
        locX = Me.Location.X + 3 + GroupBox1.Location.X + txItemName.Location.X
        locY = Me.Location.Y + 23 + GroupBox1.Location.Y + sender.Location.Y + sender.Height

        ' Mid drops the three-letter prefix, so "cboBegItemNo" passes "BegItemNo".
        Dim dlg As New QBIDPub.frmSelectData(locX, locY, Mid(sender.name, 4))
        dlg.SetParentForm = Me

        Select Case sender.name
            Case "cboItemName"

                ' Item name lookup starts with no preselected ID and copies DataName, not DataID.
                dlg.OriDataID = ""
                If dlg.ShowDialog() = DialogResult.OK Then
                    ' OK with an empty DataID leaves the box unchanged.
                    If dlg.DataID <> "" Then
                        txItemName.Text = dlg.DataName
                        txItemName.Focus()
                    End If
                End If

            Case "cboBegItemNo"

                dlg.OriDataID = txBegID.Text.Trim
                If dlg.ShowDialog() = DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        txBegID.Text = dlg.DataID
                        txBegID.Focus()
                    End If
                End If

            Case "cboEndItemNo"

                dlg.OriDataID = txEndID.Text.Trim
                If dlg.ShowDialog() = DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        txEndID.Text = dlg.DataID
                        txEndID.Focus()
                    End If
                End If

        End Select
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Both pickers share this handler; the name picks which text box gets the formatted date.
    ''' </summary>
    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEndDate.ValueChanged, dtBegDate.ValueChanged
        Dim util As New QBIDDAL.Utility
        Dim str As String
        str = util.FormatDateString(sender.text)
        Select Case (CType(sender, System.Windows.Forms.DateTimePicker).Name)
            Case "dtBegDate"
                txBegDate.Text = str
            Case "dtEndDate"
                txEndDate.Text = str
        End Select
    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        ' Each click opens another non-modal report window.
        Dim rpt As New ReportForm(Me)
        rpt.Show()
    End Sub

    Private Sub frmQBR403Dlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cboReportType.SelectedIndex = 0
    End Sub

#End Region

End Class
