' Maintains a table of site records through the base form's action modes. RunLoadData builds a
' dataset from objQBF130 and binds the text boxes, the combo and the grid to its QBF130 table, so
' all three share one current row through bmMaster. txSiteNo_Validating reads that row to reject
' duplicate site numbers. Lookup sets filter properties on the same objQBF130 and reloads, and
' adding a record fills the site number from AddSiteNo.
Imports WINBase

Public Class frmQBF130
    Private objQBF130 As New QBIDDAL.QBF130
    Private dsQBF130 As DataSet

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()
        InitButtonHide(WINBase.ButtonType.BtnExcel)

        '在 InitializeComponent() 呼叫之後加入任何初始設定

    End Sub

    ''' <summary>
    ''' Assigned only in RunLoadData, so validation outside add mode needs RunLoadData to have run
    ''' first.
    ''' </summary>
    Dim WithEvents bmMaster As System.Windows.Forms.BindingManagerBase
    Private Sub frmQBF130_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetGridUIFormat(DataGrid1)
        SetTextBoxSelectionLength(GroupBox1)
        txSiteNo.Focus()
    End Sub

    Private Sub cboID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
		Handles cboID.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' The value member is SiteNo, so setting SelectedValue to the typed text moves the
                ' shared position to the row with that number, then shows txSiteNo again after
                ' DropDown hid it.
                cboID.SelectedValue = cboID.Text
                txSiteNo.Visible = True
                txSiteNo.Focus()
        End Select
    End Sub

    Private Sub cboID_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboID.DropDown
        ' Hidden while the list is open; SelectionChangeCommitted or Enter shows it again.
        txSiteNo.Visible = False
    End Sub

    Private Sub cboID_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboID.SelectionChangeCommitted
        txSiteNo.Visible = True
        txSiteNo.Focus()
    End Sub

    Private Sub txSiteNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
		Handles txSiteNo.Validating
        Dim strSiteNo As String
        Select Case CurrActionMode
            ' These modes skip the duplicate check entirely.
            Case FormActionMode.eInquiry, FormActionMode.eSingleFunc, FormActionMode.eGridEdit
            Case Else
                strSiteNo = UCase(txSiteNo.Text).Trim
                If strSiteNo <> "" Then
                    ' When editing, an unchanged number is accepted without a lookup, e.g. typed
                    ' "ab1 " against stored "AB1", so a row is never flagged as a duplicate of
                    ' itself.
                    If CurrActionMode <> FormActionMode.eAdd Then
                        Dim tmpSiteNo As String
                        If Not TypeOf CType(bmMaster.Current, DataRowView).Row("SiteNo") Is DBNull Then
                            tmpSiteNo = UCase(CType(bmMaster.Current, DataRowView).Row("SiteNo")).ToString.Trim
                        End If
                        If strSiteNo = tmpSiteNo Then
                            Exit Sub
                        End If
                    End If
                    ' A False result means the number is taken: edit mode rolls back the row's
                    ' pending edit, add mode clears the box, and e.Cancel keeps focus in txSiteNo.
                    If objQBF130.CheckDuplicate(strSiteNo) = False Then
                        ShowErrorMessage("網站編號輸入重覆")
                        If CurrActionMode <> FormActionMode.eAdd Then
                            bmMaster.CancelCurrentEdit()
                        Else
                            txSiteNo.Text = ""
                        End If
                        e.Cancel = True
                    Else

                    End If
                Else
                End If
        End Select

    End Sub

    Private Sub butFindNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindNo.Click
        CallAddSiteNo(txSiteNo.Text)
    End Sub
    Private Sub txSiteNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txSiteNo.KeyDown
        Select Case e.KeyCode
            Case Keys.NumPad1 And e.Control, Keys.D1 And e.Control
                If CurrActionMode = FormActionMode.eAdd Then
                    CallAddSiteNo(txSiteNo.Text)
                End If
        End Select
    End Sub

    Private Sub CallAddSiteNo(ByVal strCrierial As String)
        ' The box's text is replaced by whatever AddSiteNo returns for the criterion; RunAfterAdd
        ' passes an empty string.
        txSiteNo.Text = objQBF130.AddSiteNo(strCrierial)
    End Sub

    Protected Overrides Sub RunLoadData()
        ''傳回該表單所需要資料的Table
        dsQBF130 = CType(objQBF130.CreateDataSet, QBIDDAL.dsQBF130)

        Dim txMaster As TextBox
        Dim ctlMaster As Object


        ' Each text box binds to the column named by its name from the third character, e.g.
        ' txSiteNo to QBF130.SiteNo. Bindings are cleared first because lookup reruns this method,
        ' and a second Text binding on the same box would conflict.
        For Each ctlMaster In GroupBox1.Controls
            If UCase(ctlMaster.GetType.Name) = "TEXTBOX" Then
                txMaster = CType(ctlMaster, TextBox)
                txMaster.DataBindings.Clear()
                txMaster.DataBindings.Add(New System.Windows.Forms.Binding("Text", dsQBF130, "QBF130." & Mid(txMaster.Name, 3)))
            End If
        Next

        ' The same source and "QBF130" path as the text boxes put the combo on the same binding
        ' manager.
        cboID.DataSource = dsQBF130
        cboID.DisplayMember = "QBF130.SiteNo"
        cboID.ValueMember = "QBF130.SiteNo"

        DataGrid1.DataSource = dsQBF130
        DataGrid1.DataMember = "QBF130"

        With dsQBF130.Tables("QBF130")
            ' New rows start with an empty string in Notes rather than DBNull.
            .Columns("Notes").DefaultValue = ""
        End With

        ' This manager must use the same source and member as the bindings, because validation
        ' reads its Current row.
        bmMaster = Me.BindingContext.Item(dsQBF130, "QBF130")
        MyBase.InitDataAccessObject(dsQBF130, "QBF130", objQBF130)
        txSiteNo.Focus()
    End Sub

    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim ErrorControl As New QBIDDAL.ErrorCatch
        ' The column id is translated by GetCHFieldName before the base form shows its message.
        MyBase.ShowMessageNoNullAllowed(ErrorControl.GetCHFieldName(ColumnID))
    End Sub

    Protected Overrides Sub RunAfterAdd()
        CallAddSiteNo("")
        txSiteNo.Focus()
    End Sub

    Protected Overrides Sub RunLookupData()
        Dim frmQBF130Query As New frmQBF130Query
        Dim DialogResult As System.Windows.Forms.DialogResult
        DialogResult = frmQBF130Query.ShowDialog()
        ' Filters change only on OK, but RunLoadData runs either way, reloading with whatever
        ' filters objQBF130 already holds.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            With objQBF130
                .BegID = frmQBF130Query.BegID
                .EndID = frmQBF130Query.EndID
                .SiteName = frmQBF130Query.SiteName
            End With
        End If
        frmQBF130Query.Dispose()
        RunLoadData()
    End Sub

    Protected Overrides Sub RunControlEnabled()
        '加入控制項的狀態設定,新增./查詢./已開啟./單身編輯時的控制狀態
        '可一次設定datagrid及groupbox內的控制項狀態
        SetControlEnabled(GroupBox1)
        SetControlEnabled(DataGrid1)
        ' In add mode the combo cannot move the position, and the number-generation button appears
        ' only then.
        cboID.Enabled = Not (CurrActionMode = FormActionMode.eAdd)
        butFindNo.Visible = (CurrActionMode = FormActionMode.eAdd)
    End Sub


End Class
