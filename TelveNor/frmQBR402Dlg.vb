' A report filter dialog that collects an item ID range, a date range and an item name. Clicking
' one of three combo boxes opens a selection form just below it, and the chosen value goes into
' the matching text box. Changing a date picker writes its formatted date into the paired date
' text box. OK opens a ReportForm and passes it this dialog, and the Friend properties expose the
' entered filters.
Imports WINBase
Imports System
Imports System.Windows
Imports QBOSSIDAL
Public Class frmQBR402Dlg
    Inherits WINBase.PrintFormBase

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定
    End Sub


#End Region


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

    Friend ReadOnly Property BegDate() As String
        Get
            ' An empty or invalid start date becomes the fixed lower bound "1911/1/1", so the
            ' range stays open at that end.
            If Not IsDate(txBegDate.Text) Then Return "1911/1/1"
            Return txBegDate.Text
        End Get
    End Property

    Friend ReadOnly Property EndDate() As String
        Get
            ' An empty or invalid end date likewise becomes the fixed upper bound "2070/1/1".
            If Not IsDate(txEndDate.Text) Then Return "2070/1/1"
            Return txEndDate.Text
        End Get
    End Property

    Friend ReadOnly Property ItemName() As String
        Get
            Return txItemName.Text.Trim
        End Get
    End Property

    ''' <summary>
    ''' One handler serves all three combo boxes, and ShowSelectForm uses the sender's name to
    ''' decide which text box to fill.
    ''' </summary>
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndItemNo.MouseDown, cboBegItemNo.MouseDown, cboItemName.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        ' The screen position sums the form, group box and control offsets, so the popup lines up
        ' with txItemName horizontally and sits under the clicked control.
        Dim sx As Integer = 0 + 3 + Me.Location.X + GroupBox1.Location.X + txItemName.Location.X
        Dim sy As Integer = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the "cbo" prefix, so "cboBegItemNo" passes "BegItemNo".
        Dim frm As New QBIDPub.frmSelectData(sx, sy, Mid(sender.name, 4))
        frm.SetParentForm = Me
        Select Case CStr(sender.name)
            Case "cboItemName"
                frm.OriDataID = ""
                If frm.ShowDialog = DialogResult.OK Then
                    ' If OK returns an empty DataID, the text box is left unchanged.
                    If frm.DataID <> "" Then
                        txItemName.Text = frm.DataName
                        txItemName.Focus()
                    End If
                End If
            Case "cboBegItemNo"
                frm.OriDataID = txBegID.Text.Trim
                If frm.ShowDialog = DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txBegID.Text = frm.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndItemNo"
                frm.OriDataID = txEndID.Text.Trim
                If frm.ShowDialog = DialogResult.OK Then
                    If frm.DataID <> "" Then
                        txEndID.Text = frm.DataID
                        txEndID.Focus()
                    End If
                End If
        End Select
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after every branch.
        frm.Dispose()
    End Sub


    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim ut As New QBIDDAL.Utility
        Dim strDateValue As String = ut.FormatDateString(sender.text)

        Select Case CType(sender, DateTimePicker).Name
            Case "dtBegDate"
                txBegDate.Text = strDateValue
            Case "dtEndDate"
                txEndDate.Text = strDateValue
        End Select
    End Sub

    Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click
        Dim rpt As New TelveNor.ReportForm(Me)
        rpt.Show()
    End Sub

End Class
