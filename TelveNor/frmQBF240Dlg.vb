' Gathers report filter inputs (bill number range, customer, dates, site, rName, rTEL, bill state,
' a checkbox and a transaction choice) and exposes each as a read-only string property. Mouse-down
' on any of six lookup combos opens a selection dialog placed below that combo, and the chosen
' value is copied into the matching text box. OK opens a report form that is handed this dialog.
Imports WINBase

Partial Public Class frmQBF240Dlg
    Inherits WINBase.PrintFormBase

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定
    End Sub

    Friend ReadOnly Property BegID() As String
        Get
            Return Me.txBegID.Text
        End Get
    End Property
    Friend ReadOnly Property EndID() As String
        Get
            Return Me.txEndID.Text
        End Get
    End Property
    Friend ReadOnly Property CustomerName() As String
        Get
            Return Me.txCustomerName.Text
        End Get
    End Property
    Friend ReadOnly Property BegDate() As String
        Get
            Return Me.txBegDate.Text
        End Get
    End Property
    Friend ReadOnly Property EndDate() As String
        Get
            Return Me.txEndDate.Text
        End Get
    End Property
    Friend ReadOnly Property SiteNo() As String
        Get
            Return Me.txSiteNo.Text
        End Get
    End Property
    Friend ReadOnly Property BillState() As String
        Get
            ' Returns the zero-based index as text, such as "2" for the third item, or an empty
            ' string when nothing is selected (index -1).
            Return IIf(Me.cboBillState.SelectedIndex < 0, "", Me.cboBillState.SelectedIndex)
        End Get
    End Property
    Friend ReadOnly Property rName() As String
        Get
            Return Me.txRName.Text
        End Get
    End Property
    Friend ReadOnly Property rTEL() As String
        Get
            Return Me.txRTel.Text
        End Get
    End Property
    Friend ReadOnly Property ShowHasAR() As String
        Get
            ' CStr on a Boolean yields "True" or "False".
            Return CStr(Me.chk.Checked)
        End Get
    End Property
    ''' <summary>
    ''' Maps the radio choice to "1", "2" or "3"; if no radio button is checked, s is never assigned
    ''' and Nothing is returned.
    ''' </summary>
    Friend ReadOnly Property TranState() As String
        Get
            Dim s As String
            If Me.rAll.Checked Then
                s = "1"
            ElseIf Me.rFirstTran.Checked Then
                s = "2"
            ElseIf Me.rNonFirst.Checked Then
                s = "3"
            End If
            Return s
        End Get
    End Property

    Private Sub cboBegBillNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndBillNo.MouseDown, cboBegBillNo.MouseDown, cboRName.MouseDown, cboRTel.MouseDown, cboSiteNo.MouseDown, cboCustomerName.MouseDown
        Me.ShowSelectForm(sender)
    End Sub

    ''' <summary>
    ''' sender is late-bound, so its name, Location and Height are resolved at run time.
    ''' </summary>
    Private Sub ShowSelectForm(ByVal sender As Object)
        ' The left edge is taken from txCustomerName for every combo, so all lookups open at the
        ' same horizontal position.
        Dim x As Integer = 3 + Me.Location.X + Me.GroupBox1.Location.X + Me.txCustomerName.Location.X
        ' Puts the dialog just below the clicked combo.
        Dim y As Integer = 23 + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the three-letter prefix, so "cboSiteNo" passes "SiteNo" as the
        ' lookup kind.
        Dim dlg As New QBIDPub.frmSelectData(x, y, Mid(sender.name, 4))
        dlg.SetParentForm = Me

        Select Case CStr(sender.name)
            Case "cboRName"
                dlg.OriDataID = ""
                If dlg.ShowDialog() = DialogResult.OK Then
                    ' A non-empty DataID is the acceptance test in every case, even where DataName
                    ' is the value copied.
                    If dlg.DataID <> "" Then
                        Me.txRName.Text = dlg.DataID
                        Me.txRName.Focus()
                    End If
                End If
            Case "cboRTel"
                dlg.OriDataID = ""
                If dlg.ShowDialog() = DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        ' The phone field takes DataName, not DataID.
                        Me.txRTel.Text = dlg.DataName
                        Me.txRTel.Focus()
                    End If
                End If
            Case "cboSiteNo"
                dlg.OriDataID = ""
                If dlg.ShowDialog() = DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        Me.txSiteNo.Text = dlg.DataID
                        Me.lblSiteName.Text = dlg.DataName
                        Me.txSiteNo.Focus()
                    End If
                End If
            Case "cboBegBillNo"
                ' Only the two bill number lookups pass the current text as the starting value;
                ' all others start from an empty string.
                dlg.OriDataID = Me.txBegID.Text.Trim()
                If dlg.ShowDialog() = DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        Me.txBegID.Text = dlg.DataID
                        Me.txBegID.Focus()
                    End If
                End If
            Case "cboEndBillNo"
                dlg.OriDataID = Me.txEndID.Text.Trim()
                If dlg.ShowDialog() = DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        Me.txEndID.Text = dlg.DataID
                        Me.txEndID.Focus()
                    End If
                End If
            Case "cboCustomerName"
                dlg.OriDataID = ""
                If dlg.ShowDialog() = DialogResult.OK Then
                    If dlg.DataID <> "" Then
                        Me.txCustomerName.Text = dlg.DataName
                        Me.txCustomerName.Focus()
                    End If
                End If
        End Select
        ' The dialog is disposed whichever combo opened it and whether or not OK was chosen.
        dlg.Dispose()
    End Sub

    Private Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click
        Dim ReportForm As New ReportForm(Me)

        ' Show is non-modal, so this dialog stays open and each click opens another report window.
        ReportForm.Show()

    End Sub

End Class
