' A Windows Forms screen for maintaining customer records in the QBF110 table of a dataset built
' by objQBF110. RunLoadData binds each text box in GroupBox1, plus the ID and rank combos, to that
' dataset and registers it with the base form. The txFM and txRankNo boxes keep the gender radio
' buttons and the rank combo in step in both directions. Customer IDs are checked for duplicates
' as the ID box is validated. RunLookupData sets search criteria on objQBF110 and then reloads
' through RunLoadData.
Option Explicit On 

Imports WINBase
Imports QBIDDAL
Imports QBOSSIDAL
Imports TelveNor
Imports System.Threading
Partial Public Class frmQBF110
    Inherits SingleFormBase

    ''' <summary>
    ''' Shared, so every open instance of this form writes to the same field; each Load replaces it.
    ''' </summary>
    Private Shared newThread As Thread
    Private objQBF110 As New QBF110
    Private dsQBF110 As DataSet
    Private bmMaster As BindingManagerBase

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub frmQBF110_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTextBoxSelectionLength(GroupBox1)
        ' The Add-button check runs on its own thread, so Load returns without waiting for it.
        newThread = New Thread(AddressOf Me.BackgroundProcess)
        newThread.Start()
    End Sub
    Private Sub BackgroundProcess()
        If Not AddButtonEnabled() Then
            ' With Add not enabled, the button is hidden only above ten rows: 11 rows hides it, 10
            ' rows leaves it.
            If dsQBF110.Tables(0).Rows.Count > 10 Then
                InitButtonHide(ButtonType.Add)
            End If
        End If
        newThread.Abort()
    End Sub

    Private Sub txFM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txFM.TextChanged, txRankNo.TextChanged
        ' Both boxes share this handler, so it branches on the sender's control name.
        Dim txTextBox As String = CType(sender, TextBox).Name
        Select Case txTextBox
            Case "txFM"
                ' Only "0" means male; any other text, including empty, checks Female.
                rMale.Checked = (txFM.Text = "0")
                rFemale.Checked = Not (txFM.Text = "0")
            Case "txRankNo"
                cboRankNo.SelectedValue = txRankNo.Text
        End Select
    End Sub
    Private Sub rMale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rMale.CheckedChanged, rFemale.CheckedChanged
        ' Writing txFM re-enters txFM_TextChanged, but the radios already match, so no further
        ' CheckedChanged fires and the loop stops.
        txFM.Text = CStr(IIf(rMale.Checked, "0", "1"))
    End Sub


    Private Sub cboRankNo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRankNo.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on a user pick, so the bound txRankNo stays the
        ' single source written to the row.
        txRankNo.Text = CStr(cboRankNo.SelectedValue)
    End Sub

    Private Sub txCustomerID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txCustomerID.Validating
        ' No ID check in Undefined, Query or Delete mode, and in Modify only once the dataset or
        ' the ID box has changes.
        Select Case CurrActionMode
            Case FormActionMode.Undefined, FormActionMode.Query, FormActionMode.Delete
                Exit Sub
            Case FormActionMode.Modify
                If Not dsQBF110.HasChanges AndAlso Not txCustomerID.Modified Then
                    Exit Sub
                End If
        End Select

        ' Example: a stored " ab01" and a typed "AB01 " both become "AB01", so re-entering an
        ' unchanged ID in Modify exits at the comparison below.
        Dim strTemp As String = UCase(txCustomerID.Text.Trim)
        Select Case strTemp
            Case ""
                CallAddCustomerID("")
            Case Else
                Dim intCurrRow As Integer
                If Not CurrActionMode = FormActionMode.AddNew Then
                    Dim strCustomerID As String
                    intCurrRow = bmMaster.Position
                    ' For a DBNull stored ID, strCustomerID stays Nothing and cannot equal the
                    ' non-empty strTemp, so the duplicate check still runs.
                    If Not (dsQBF110.Tables("QBF110").Rows(intCurrRow)("CustomerID") Is DBNull.Value) Then
                        strCustomerID = UCase(dsQBF110.Tables("QBF110").Rows(intCurrRow)("CustomerID")).ToString.Trim
                    End If

                    If strTemp = strCustomerID Then
                        Exit Sub
                    End If
                End If

                ' A False result from CheckDuplicate is treated as a duplicate.
                If objQBF110.CheckDuplicate(strTemp) Then
                Else
                    ShowErrorMessage("客戶帳號輸入重覆")
                    If CurrActionMode = FormActionMode.AddNew Then
                        txCustomerID.Text = ""
                    Else
                        ' In Modify, the current row's edit is dropped instead of clearing the
                        ' box, restoring its bound values.
                        bmMaster.CancelCurrentEdit()
                    End If

                    ' Cancelling the validation keeps focus in the ID box.
                    e.Cancel = True
                End If
        End Select
    End Sub

    Private Sub butFindNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindNo.Click
        CallAddCustomerID(txCustomerID.Text)
    End Sub

    Private Sub frmQBF110_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not newThread Is Nothing Then
            If newThread.IsAlive Then
                newThread.Abort()
            End If
        End If
    End Sub

    Private Sub CallAddCustomerID(ByVal strCrierial As String)
        txCustomerID.Text = objQBF110.AddCustomerID(strCrierial)
    End Sub

    Protected Overrides Sub RunLoadData() '客戶基本資料
        dsQBF110 = CType(Me.objQBF110.CreateDataSet(), QBIDDAL.dsQBF110)
        cboRankNo.DataSource = dsQBF110
        cboRankNo.DisplayMember = "QBF100.RankName"
        cboRankNo.ValueMember = "QBF100.RankNo"

        Dim txTextBox As TextBox
        For Each tx As Object In GroupBox1.Controls
            If UCase(tx.GetType.Name) = "TEXTBOX" Then
                txTextBox = CType(tx, TextBox)
                txTextBox.DataBindings.Clear()
                ' Mid drops the two-letter prefix, so txTEL1 binds to column TEL1. Each text box
                ' here must be named after a QBF110 column. Clearing first stops a reload from
                ' adding a second Text binding, which would throw.
                txTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", dsQBF110, "QBF110." & Mid(txTextBox.Name, 3)))
            End If
        Next

        ' Bound to the same dataset and table, so picking an ID moves the current record that the
        ' text boxes show.
        cboID.DataSource = dsQBF110
        cboID.DisplayMember = "QBF110.CustomerID"
        cboID.ValueMember = "QBF110.CustomerID"

        With dsQBF110.Tables("QBF110")
            ' New rows start with FM 0, which shows as Male through txFM.
            .Columns("FM").DefaultValue = 0
            .Columns("TEL1").DefaultValue = ""
            .Columns("TEL2").DefaultValue = ""
            .Columns("Address1").DefaultValue = ""
            .Columns("Address2").DefaultValue = ""
            .Columns("Mobile").DefaultValue = ""
            .Columns("Fax").DefaultValue = ""
            .Columns("RankNo").DefaultValue = 4
            .Columns("Notes").DefaultValue = ""
        End With

        ' bmMaster supplies the current row position and CancelCurrentEdit for
        ' txCustomerID_Validating.
        bmMaster = Me.BindingContext(dsQBF110, "QBF110")
        InitDataAccessObject(dsQBF110, "QBF110", CType(Me.objQBF110, QBOSSIDAL.IDAL))

        txCustomerID.Focus()
    End Sub

    Protected Overrides Sub RunAfterAdd()
        ' Passing "" asks objQBF110 for a new ID, which fills the ID box of the new row.
        CallAddCustomerID("")
        txCustomerID.Focus()
    End Sub

    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim objErrorCatch As New ErrorCatch
        Dim strMessage As String

        ' The column ID is swapped for the field name from ErrorCatch before the base message
        ' shows it.
        strMessage = objErrorCatch.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(strMessage)
    End Sub


    Protected Overrides Sub RunControlEnabled()
        SetControlEnabled(GroupBox1)

        ' The radios can be changed only while adding or modifying.
        rMale.Enabled = (Me.CurrActionMode = FormActionMode.AddNew Or Me.CurrActionMode = FormActionMode.Modify)
        rFemale.Enabled = (Me.CurrActionMode = FormActionMode.AddNew Or Me.CurrActionMode = FormActionMode.Modify)
        butFindNo.Visible = (Me.CurrActionMode = FormActionMode.AddNew)
        ' A save reloads the ranks, and the combo shows the rank again.
        cboRankNo.SelectedValue = txRankNo.Text
    End Sub

    Protected Overrides Sub RunLookupData()
        Dim dlgResult As DialogResult
        Dim frmQuery As New frmQBF110Query

        dlgResult = frmQuery.ShowDialog()

        ' When the dialog is cancelled, the earlier criteria stay on objQBF110, and the data is
        ' still reloaded below.
        If dlgResult = DialogResult.OK Then
            With Me.objQBF110
                .BegID = frmQuery.BegID
                .EndID = frmQuery.EndID
                .CustomerName = CStr(frmQuery.CustomerName)

                .TEL = CStr(frmQuery.TEL)
                .Mobile = CStr(frmQuery.Mobile)
                .Address = CStr(frmQuery.Address)
                .RankNo = CStr(frmQuery.RankNo)
            End With
        End If
        frmQuery.Dispose()

        RunLoadData()
    End Sub

    Protected Overrides Sub RunPrintReport()
        Dim frmReportDlg As New frmQBF110Dlg
        frmReportDlg.ShowDialog()
        frmReportDlg.Dispose()
    End Sub

End Class
