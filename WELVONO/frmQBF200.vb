' A data-entry form for category records bound to the "QBF200" table of a dataset supplied by the
' data-access object. RunLoadData builds an empty dataset, binds the text boxes and the combo box
' to it, and hands it to the base form through InitDataAccessObject. RunLookupData sets query
' bounds on the access object from a query dialog and then reloads. The base form's CurrActionMode
' decides when a category number is checked for duplicates, when one can be generated, and which
' controls are enabled.
Imports WINBase.FormActionMode
Imports WINBase.ToolBarActionItem
Imports QBOSSIDAL.Emun

Public Class frmQBF200

    ''' <summary>
    ''' Shared by every step: it keeps the query bounds set in RunLookupData and supplies the
    ''' dataset, the duplicate check and generated numbers.
    ''' </summary>
    Private objQBF200 As New QBIDDAL.QBF200
    Private dsQBF200 As DataSet		'主檔資料集

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#Region " 表單屬性 "

    ''' <summary>
    ''' Tracks the current QBF200 row; validation reads its Position to find the edited record and
    ''' cancels its pending edit on a duplicate.
    ''' </summary>
    Private WithEvents bmMaster As BindingManagerBase

#End Region

#Region " 表單事件 "

    Private Sub frmQBF200_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTextBoxSelectionLength(Me.GroupBox1)
        Me.txCategoryNo.Focus()
    End Sub

    Private Sub cboID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboID.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter commits the typed text as the selected CategoryNo and shows the text box
                ' again, which was hidden while the list was open.
                Me.cboID.SelectedValue = Me.cboID.Text
                Me.txCategoryNo.Visible = True
                Me.txCategoryNo.Focus()
        End Select
    End Sub

    Private Sub cboID_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboID.DropDown
        Me.txCategoryNo.Visible = False

    End Sub

    Private Sub cboID_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboID.SelectionChangeCommitted
        Me.txCategoryNo.Visible = True
        Me.txCategoryNo.Focus()
    End Sub

    Private Sub txCategoryNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txCategoryNo.Validating
        Select Case Me.CurrActionMode
            Case Delete, Display, QueryData
                '查詢資料時不需檢查
            Case Else
                ' Upper-cased and trimmed before comparing, so " ab1 " is checked as "AB1".
                Dim strCustomerNo As String = UCase(Me.txCategoryNo.Text).Trim
                Dim position As Integer
                Dim strCategoryNo As String
                If strCustomerNo <> "" Then
                    If Me.CurrActionMode <> Insert Then
                        ' When editing, the row's stored number is compared first; if the user
                        ' left it unchanged, the duplicate check is skipped.
                        position = Me.bmMaster.Position
                        With Me.dsQBF200.Tables("QBF200").Rows(position)
                            If TypeOf .Item("CategoryNo") Is System.DBNull Then

                            Else
                                strCategoryNo = UCase(.Item("CategoryNo")).ToString.Trim

                            End If
                        End With
                        If strCustomerNo = strCategoryNo Then Return
                    End If
                    '編號資料檢查

                    If Not (Me.objQBF200.CheckDuplicate(strCustomerNo)) Then
                        ' A False result from CheckDuplicate counts as a duplicate; editing
                        ' reverts the row, inserting clears the box, and e.Cancel keeps focus
                        ' here.
                        Me.ShowErrorMessage("網站編號輸入重覆")
                        '取消此次編號資料輸入
                        '回前次編號資料後並檢查資料
                        If Me.CurrActionMode <> Insert Then
                            Me.bmMaster.CancelCurrentEdit()
                        Else
                            Me.txCategoryNo.Text = ""
                        End If
                        e.Cancel = True
                    Else
                    End If

                Else
                End If
        End Select
    End Sub

    Private Sub butFindNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindNo.Click
        Me.CallAddCategoryNo(Me.txCategoryNo.Text)
    End Sub

    Private Sub txCategoryNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txCategoryNo.KeyDown
        Select Case e.KeyCode

            Case Keys.NumPad1 And e.Control, Keys.D1 And e.Control
                ' Ctrl+1 generates a number only while inserting, matching the button, which
                ' RunControlEnabled shows only then.
                If Me.CurrActionMode = Insert Then
                    Me.CallAddCategoryNo(Me.txCategoryNo.Text)
                End If
        End Select
    End Sub

#End Region

#Region " 自定函數 "


    Private Sub CallAddCategoryNo(ByVal strCrierial As String)
        ' The generated number overwrites whatever was typed, using the given text as the
        ' criterion.
        Me.txCategoryNo.Text = Me.objQBF200.AddCategoryNo(strCrierial)
    End Sub
#End Region

#Region " 必須繼承的副函式 "
    '必須繼承的副函式
    '1.RunLoadData    : 載入資料副函式 
    '2.RunLookupData  : 特定查詢顯示副函式 
    Protected Overrides Sub RunLoadData()
        ' 建立空白資料集
        Me.dsQBF200 = CType(Me.objQBF200.CreateDataSet, QBIDDAL.dsQBF200)
        ' 做資料連結
        For Each ctl As Object In Me.GroupBox1.Controls
            ' Each text box binds to the column named by its name minus the first two characters,
            ' so "txNotes" binds "QBF200.Notes"; existing bindings are cleared first because
            ' RunLoadData runs again after every lookup.
            If UCase(ctl.GetType.Name) = "TEXTBOX" Then
                With CType(ctl, TextBox)
                    ' 先清除已經連結的屬性
                    .DataBindings.Clear()
                    ' 與資料集連結
                    .DataBindings.Add(New Binding("Text", Me.dsQBF200, "QBF200." & Mid(.Name, 3)))
                End With
            End If
        Next
        ' Display and value are both CategoryNo on the same dataset and table as the text boxes,
        ' so choosing an entry moves the current row.
        Me.cboID.DataSource = Me.dsQBF200
        Me.cboID.DisplayMember = "QBF200.CategoryNo"
        Me.cboID.ValueMember = "QBF200.CategoryNo"
        With Me.dsQBF200.Tables("QBF200")
            ' New rows get an empty Notes instead of DBNull.
            .Columns("Notes").DefaultValue = ""
        End With


        ' 建立資料連結
        Me.bmMaster = Me.BindingContext(Me.dsQBF200, "QBF200")

        ' 設定 Dataset, 連接主檔的資料表名, 資料存取物件
        Call Me.InitDataAccessObject(Me.dsQBF200, "QBF200", Me.objQBF200)
        ' 輸入編號
        Me.txCategoryNo.Focus()
    End Sub
    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim mstrCH As String
        Dim objErrorCatch As New QBIDDAL.ErrorCatch
        ' The column ID is translated to its display name before the base form shows the message.
        mstrCH = objErrorCatch.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(mstrCH)
    End Sub

    Protected Overrides Sub RunAfterAdd()
        ' An empty criterion requests a fresh number for the newly added record.
        Me.CallAddCategoryNo("")
        Me.txCategoryNo.Focus()
    End Sub

    Protected Overrides Sub RunLookupData()
        Dim objfrmQueryResult As DialogResult
        Dim frm As New frmQBF200Query
        objfrmQueryResult = frm.ShowDialog()
        ' Bounds change only on OK, but the reload below always runs, so Cancel reloads with the
        ' previous criteria.
        If objfrmQueryResult = DialogResult.OK Then
            With Me.objQBF200
                .BegID = frm.BegID      '設定查詢起值
                .EndID = frm.EndID      '設定查詢迄值
                .CategoryName = frm.CategoryName
            End With
        End If
        frm.Dispose()
        Me.RunLoadData()
    End Sub
    '依使用者的動作控制控制項的啟動狀態
    Protected Overrides Sub RunControlEnabled()
        Call Me.SetControlEnabled(Me.GroupBox1)
        '以下處理按鈕的啟動狀態
        Me.cboID.Enabled = (Me.CurrActionMode <> Insert)
        Me.butFindNo.Visible = (Me.CurrActionMode = Insert)

    End Sub
    ' 覺用戶要求 raise 列印動作
    Protected Overrides Sub RunPrintReport()
        ' The print dialog is shown modally and disposed once it closes.
        Dim frm As New TelveNor.frmQBF200Dlg()
        Call frm.ShowDialog()
        frm.Dispose()
    End Sub
#End Region

End Class
