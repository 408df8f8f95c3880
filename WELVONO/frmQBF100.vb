' Maintains QBF100 records on a single-record form. RunLoadData fetches a dataset from the QBF100
' data object and binds the text boxes, the cboID list and DataGrid1 to its QBF100 table, and
' bmMaster tracks the current row. The base form sets the action mode and calls the overridden
' Run* hooks; RunLookupData collects criteria from frmQBF100Query and then reloads. While adding
' or editing, txRankNo is checked for duplicates through CheckDuplicate. AddRankNo proposes a
' number after Add, from the find button or on Ctrl+1.
Imports QBOSSIDAL
Imports BossWare
Imports WINBase
Imports QBIDPub
Imports QBIDDAL


Public Class frmQBF100
    Inherits SingleFormBase

    Private WithEvents bmMaster As System.Windows.Forms.BindingManagerBase
    Private objQBF100 As New QBIDDAL.QBF100
    Private dsQBF100 As System.Data.DataSet

    Public Sub New()
        MyBase.New()
        '此為 Windows Form 設計工具底下所需的呼叫。
        InitializeComponent()
        '在 InitializeComponent() 呼叫後，加入任何的初始設定。
        InitButtonHide(ButtonType.Remove + ButtonType.Queue + ButtonType.XLS + ButtonType.EMAIL)
    End Sub

    Private Sub frmQBF100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetGridUIFormat(DataGrid1)
        SetTextBoxSelectionLength(GroupBox1)
        txRankNo.Focus()
    End Sub

    '設定客戶號碼下拉式選單
    Private Sub cboID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboID.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter

                ' ValueMember is RankNo and the list shares the form's dataset binding, so a typed
                ' number moves the current record to the matching row.
                cboID.SelectedValue = cboID.Text
                txRankNo.Visible = True
                txRankNo.Focus()
        End Select
    End Sub

    Private Sub cboID_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboID.DropDown
        ' The rank box is hidden while the list is open and shown again once a value is committed
        ' or Enter is pressed.
        txRankNo.Visible = False
    End Sub

    Private Sub cboID_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboID.SelectionChangeCommitted
        txRankNo.Visible = True
        txRankNo.Focus()
    End Sub

    Private Sub txRankNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txRankNo.Validating
        Select Case CurrActionMode
            Case FormActionMode.Query, FormActionMode.Remove, FormActionMode.ReadOnly
            Case Else
                '判斷編號不可重覆
                Dim strTemp As String = UCase(txRankNo.Text).Trim
                If strTemp <> "" Then
                    If CurrActionMode <> FormActionMode.Add Then
                        '取得該筆資料(不可與現有資料相同)
                        Dim strId As String
                        ' A null RankNo leaves strId unset, and that is harmless here because
                        ' strTemp is known to be non-empty.
                        If Not CType(bmMaster.Current, System.Data.DataRowView).Item("RankNo") Is System.DBNull.Value Then
                            strId = UCase(CType(bmMaster.Current, System.Data.DataRowView).Item("RankNo")).Trim
                        End If
                        ' When an edited row keeps its own number, the duplicate lookup is
                        ' skipped.
                        If strTemp = strId Then Exit Sub
                    End If
                    ' A False result is taken to mean the number already exists.
                    If Not objQBF100.CheckDuplicate(strTemp) Then
                        ShowErrorMessage("等級編號輸入重覆")
                        If CurrActionMode <> FormActionMode.Add Then
                            ' In edit mode the row edit is reverted; in Add mode only the box is
                            ' cleared. Setting e.Cancel then keeps focus in the box.
                            bmMaster.CancelCurrentEdit()
                        Else
                            txRankNo.Text = ""
                        End If
                        e.Cancel = True
                    End If
                End If
        End Select
    End Sub

    Private Sub butFindNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindNo.Click
        CallAddRankNo(txRankNo.Text)
    End Sub

    Private Sub txRankNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txRankNo.KeyDown
        Select Case e.KeyCode

            ' With Control held, e.Control is True (-1), so the And gives Keys.NumPad1 or Keys.D1.
            ' Without Control it gives 0, which matches no real key.
            Case System.Windows.Forms.Keys.NumPad1 And e.Control, System.Windows.Forms.Keys.D1 And e.Control
                If CurrActionMode = FormActionMode.Add Then
                    CallAddRankNo(txRankNo.Text)
                End If
        End Select
    End Sub

    Private Sub CallAddRankNo(ByVal strCrierial As String)
        txRankNo.Text = objQBF100.AddRankNo(strCrierial)
    End Sub


    Protected Overrides Sub RunLoadData()
        dsQBF100 = CType(objQBF100.CreateDataSet(), QBIDDAL.dsQBF100)

        Dim ctrl As Object
        For Each ctrl In GroupBox1.Controls
            If UCase(ctrl.GetType().Name) = "TEXTBOX" Then
                Dim txtBox As TextBox = ctrl
                txtBox.DataBindings.Clear()
                ' The column name is the control name minus its first two characters, so
                ' "txRankNo" binds to "QBF100.RankNo".
                txtBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsQBF100, "QBF100." & Mid(txtBox.Name, 3)))
            End If
        Next

        cboID.DataSource = dsQBF100
        cboID.DisplayMember = "QBF100.RankNo"
        cboID.ValueMember = "QBF100.RankNo"
        DataGrid1.DataSource = dsQBF100
        DataGrid1.DataMember = "QBF100"
        ' This must be set before txRankNo_Validating reads bmMaster.Current.
        bmMaster = Me.BindingContext(dsQBF100, "QBF100")

        InitDataAccessObject(dsQBF100, "QBF100", objQBF100)
        txRankNo.Focus()
    End Sub

    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim objChineseF As New QBIDDAL.ErrorCatch
        '取得輸入欄位的中文名稱
        Dim strChineseField As String = objChineseF.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(strChineseField)
    End Sub

    Protected Overrides Sub RunAfterAdd()
        CallAddRankNo("")
        txRankNo.Focus()
    End Sub

    Protected Overrides Sub RunLookupData()
        ' RunLoadData runs even when the dialog is cancelled, so the data reloads with the
        ' criteria from the previous query.
        Dim fQuery As New frmQBF100Query
        Dim result As System.Windows.Forms.DialogResult = fQuery.ShowDialog()
        If result = DialogResult.OK Then
            With objQBF100
                .BegID = fQuery.BegID
                .EndID = fQuery.EndID
                .RankName = fQuery.RankName
            End With
        End If
        fQuery.Dispose()
        RunLoadData()
    End Sub

    Protected Overrides Sub RunPrintReport()
    End Sub

    Protected Overrides Sub RunControlEnabled()
        SetControlEnabled(GroupBox1)
        SetControlEnabled(DataGrid1)
        ' cboID is locked in Add mode, and butFindNo appears only in that mode.
        cboID.Enabled = Not (CurrActionMode = FormActionMode.Add)
        butFindNo.Visible = (CurrActionMode = FormActionMode.Add)
    End Sub

End Class
