' Collects report criteria and hands them to a report window: an item ID range, a date range,
' item, brand and category names, and a report type, each exposed through a read-only Friend
' property. Mouse-down on the selector combo boxes opens a frmSelectData picker placed under the
' clicked control, and the chosen value is copied into the matching text box. Date pickers copy
' their formatted text into text boxes, so the date properties return that text rather than the
' picker values. OK passes the dialog itself to a new ReportForm.
Imports WINBase
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports QBIDPub
Imports System.Web
Imports QBIDDAL

Public Class frmQBR200Dlg

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	Friend ReadOnly Property BegID() As String
		Get
			Return txBegID.text
		End Get
	End Property
	Friend ReadOnly Property EndID() As String
		Get
			Return txEndID.text
		End Get
	End Property
	Friend ReadOnly Property BegDate() As String
		Get
            Return txBegDate.text
		End Get
	End Property
    Friend ReadOnly Property EndDate() As String
		Get
            Return txEndDate.text
		End Get
    End Property
    Friend ReadOnly Property ItemName() As String
        Get
            Return txItemName.Text
        End Get
    End Property
    Friend ReadOnly Property BrandName() As String
        Get
            Return txBrandName.Text
        End Get
    End Property
    Friend ReadOnly Property CategoryName() As String
        Get
            Return txCategoryName.Text
        End Get
    End Property
    ''' <summary>
    ''' Returns the combo's selected index, which is -1 when nothing is selected; Load sets it to 0.
    ''' </summary>
    Friend ReadOnly Property ReportType() As Integer
        Get
            Return cboReportType.SelectedIndex
        End Get
    End Property
    ''' <summary>
    ''' One handler serves all five selector combos, and ShowSelectForm uses the sender's name to
    ''' decide which field to fill.
    ''' </summary>
    Private Sub cboBegItemNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegItemNo.MouseDown, cboEndItemNo.MouseDown, cboBrandName.MouseDown, cboCategoryName.MouseDown, cboItemName.MouseDown
        ShowSelectForm(sender)
    End Sub
    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim frmSelect As frmSelectData
        Dim iX As Integer = 3 + Me.Location.X
        Dim iY As Integer = 23 + Me.Location.Y
        Dim intX, intY As Integer
        ' X is always aligned with txBrandName, whichever combo was clicked, while Y puts the
        ' picker just below the clicked control. Sender is late-bound, so its Location, Height and
        ' name are resolved at run time.
        intX = iX + GroupBox1.Location.X + txBrandName.Location.X
        intY = iY + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid drops the first three characters of the control name, so "cboBrandName" passes
        ' "BrandName" to the picker.
        frmSelect = New frmSelectData(intX, intY, Mid(CStr(sender.name), 4))
        frmSelect.SetParentForm = Me

        Select Case CStr(sender.name)
            Case "cboItemName"
                ' The name fields open the picker with an empty OriDataID, while the ID fields
                ' pass their current trimmed text.
                frmSelect.OriDataID = ""
                If frmSelect.ShowDialog() = DialogResult.OK Then
                    If frmSelect.DataID <> "" Then
                        ' The name fields receive DataName, while the ID fields below receive
                        ' DataID. An empty DataID leaves the field unchanged even when OK was
                        ' pressed.
                        txItemName.text = frmSelect.DataName

                        txItemName.Focus()
                    End If
                End If
            Case "cboBegItemNo"
                frmSelect.OriDataID = txBegID.Text.Trim
                If frmSelect.ShowDialog() = DialogResult.OK Then
                    If frmSelect.DataID <> "" Then
                        txBegID.Text = frmSelect.DataID
                        txBegID.Focus()
                    End If
                End If
            Case "cboEndItemNo"
                frmSelect.OriDataID = txEndID.Text.Trim
                If frmSelect.ShowDialog() = DialogResult.OK Then
                    If frmSelect.DataID <> "" Then
                        txEndID.Text = frmSelect.DataID
                        txEndID.Focus()
                    End If
                End If
            Case "cboBrandName"
                frmSelect.OriDataID = ""
                If frmSelect.ShowDialog() = DialogResult.OK Then
                    If frmSelect.DataID <> "" Then
                        txBrandName.text = frmSelect.DataName

                        txBrandName.Focus()
                    End If
                End If
            Case "cboCategoryName"
                frmSelect.OriDataID = ""
                If frmSelect.ShowDialog() = DialogResult.OK Then
                    If frmSelect.DataID <> "" Then
                        txCategoryName.text = frmSelect.DataName

                        txCategoryName.Focus()
                    End If
                End If
        End Select
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        frmSelect.Dispose()

    End Sub

    ''' <summary>
    ''' Both pickers share this handler, and the control's Name chooses the target text box.
    ''' </summary>
    Private Sub dtBegDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtBegDate.ValueChanged, dtEndDate.ValueChanged
        Dim sBegin As String
        Dim myUtility As New Utility
        sBegin = myUtility.FormatDateString(CStr(sender.text))

        Select Case CType(sender, System.Windows.Forms.DateTimePicker).Name
            Case "dtBegDate"
                txBegDate.Text = sBegin
            Case "dtEndDate"
                txEndDate.Text = sBegin
        End Select

    End Sub
	Private Shadows Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnOK.Click
		Dim OutputForm As ReportForm
		' The report form is shown modelessly, so this dialog stays open while the report is
		' displayed.
		OutputForm = New ReportForm(CType(Me, System.Windows.Forms.Form))
		OutputForm.Show()
	End Sub

    Private Sub frmQBR200Dlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboReportType.SelectedIndex = 0
    End Sub

End Class
