' Collects report filters (customer name, date range, site number and rank) and exposes them as
' read-only text properties. OK opens a ReportForm that is given this dialog. Clicking the site or
' customer combo opens a frmSelectData picker, and the choice is written into the matching text
' box. Date pickers copy their formatted value into text boxes, and the rank combo is bound to
' data on its first focus.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports QBIDDAL
Imports QBIDPub
Imports WINBase
Public Class frmQBR110Dlg
    Inherits WINBase.PrintFormBase

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        '此為 Windows Form 設計工具所需的呼叫
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定

    End Sub

#End Region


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

    Friend ReadOnly Property SiteNo() As String
        Get
            Return txSiteNo.Text
        End Get
    End Property

    Friend ReadOnly Property RankNo() As String
        Get
            ' With no selection, or before the combo is bound on focus, this yields an empty
            ' string rather than Nothing.
            If cboRankNo.SelectedValue Is Nothing Then
                Return ""
            Else
                Return cboRankNo.SelectedValue

            End If
        End Get
    End Property

    ''' <summary>
    ''' One handler serves both combos; ShowSelectForm branches on the sender's name.
    ''' </summary>
    Private Sub cboBegBillNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboSiteNo.MouseDown, cboCustomerName.MouseDown
        ShowSelectForm(sender)

    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim frmSelectform As frmSelectData

        ' X always lines up with the customer text box column, while Y places the picker below
        ' whichever control was clicked, plus fixed pixel offsets.
        Dim intX As Integer = 3 + Me.Location.X + GroupBox1.Location.X + txCustomerName.Location.X
        Dim intY As Integer = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        Dim strColName As String

        ' Mid from position 4 drops the three-letter prefix, so "cboSiteNo" passes "SiteNo".
        frmSelectform = New frmSelectData(intX, intY, Mid(sender.name, 4))
        frmSelectform.SetParentForm = Me
        strColName = sender.name

        Select Case strColName
            Case "cboSiteNo"
                frmSelectform.OriDataID = ""

                If frmSelectform.ShowDialog() = DialogResult.OK Then
                    ' An OK with an empty DataID leaves the existing text untouched.
                    If frmSelectform.DataID <> "" Then
                        ' The site stores the ID and shows the name in a label; the customer
                        ' branch stores only the name.
                        txSiteNo.Text = frmSelectform.DataID
                        lblSiteName.Text = frmSelectform.DataName
                        txSiteNo.Focus()
                    End If
                End If
            Case "cboCustomerName"
                frmSelectform.OriDataID = ""

                If frmSelectform.ShowDialog() = DialogResult.OK Then
                    If frmSelectform.DataID <> "" Then
                        txCustomerName.Text = frmSelectform.DataName
                        txCustomerName.Focus()
                    End If
                End If

        End Select
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        frmSelectform.Dispose()

    End Sub

    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEndDate.ValueChanged, dtBegDate.ValueChanged
        Dim utl As New Utility
        Dim strDate As String = utl.FormatDateString(sender.text)

        Dim datepiker As String = DirectCast(sender, System.Windows.Forms.DateTimePicker).Name

        ' The picker's name decides which text box receives the formatted date.
        Select Case datepiker
            Case "dtBegDate"
                txBegDate.Text = strDate
            Case "dtEndDate"
                txEndDate.Text = strDate
        End Select
    End Sub

    Private Overloads Sub bnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnOK.Click

        Dim fr As ReportForm
        fr = New ReportForm(Me)
        ' Show is non-modal, so this dialog stays usable while the report is open.
        fr.Show()
    End Sub

    Private Sub cboRankNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRankNo.GotFocus
        ' Binding happens only once, when DataSource is still Nothing.
        If cboRankNo.DataSource Is Nothing Then

            Dim obj As New QBF100
            Dim ds As New DataSet
            ds = obj.CreateDataSet
            cboRankNo.DataSource = ds
            ' The DataSet is the source, so the members are qualified with the QBF100 table name.
            cboRankNo.DisplayMember = "QBF100.RankName"
            cboRankNo.ValueMember = "QBF100.RankNo"
        End If
    End Sub


End Class
