''' <summary>
''' The maintenance form every QBFxxx screen inherits: a toolbar over one master table (and its
''' detail table) of a DataSet, kept in step with the database through a QBOSSIDAL.IDAL. The
''' derived form binds its controls in RunLoadData and hands the DataSet, the table names and the
''' IDAL to InitDataAccessObject; the toolbar then runs query, add, modify, delete, save, cancel,
''' print and the record moves, calling the Run* steps the form overrides.
''' </summary>
Public Class SingleFormBase
    Inherits FormBase

    Private tbMain As New ToolStrip
    Private sbMain As New StatusStrip
    Private lbStatus As New ToolStripStatusLabel
    Private tbQuery, tbAdd, tbModify, tbRemove, tbSave, tbCancel, tbPrint As ToolStripButton
    Private tbFirst, tbPrevious, tbNext, tbLast, tbExit As ToolStripButton
    ' The buttons InitButtonHide can hide, by their ButtonType flag.
    Private mButtons As New Hashtable
    ' The action of each button that has one, by button.
    Private mActions As New Hashtable

    Private mMode As FormActionMode = FormActionMode.Browse
    Private mDS As DataSet
    Private mMaster As String
    Private mDetail As String
    Private mDAL As QBOSSIDAL.IDAL
    Private WithEvents mBM As BindingManagerBase
    Private mRunKeydown As Boolean = True
    ' Each text box SetControlEnabled has met, with whether the designer made it read-only.
    Private mTextBoxes As New Hashtable

    Public Sub New()
        MyBase.New()
        tbQuery = AddButton("tbQuery", "查詢", Keys.F2, ButtonType.Query, AddressOf DoQuery)
        tbAdd = AddButton("tbAdd", "新增", Keys.F3, ButtonType.Add, AddressOf DoAdd)
        tbModify = AddButton("tbModify", "修改", Keys.F4, ButtonType.Modify, AddressOf DoModify)
        tbRemove = AddButton("tbRemove", "刪除", Keys.F5, ButtonType.Remove, AddressOf DoRemove)
        tbSave = AddButton("tbSave", "存檔", Keys.F6, ButtonType.Save, AddressOf DoSave)
        tbCancel = AddButton("tbCancel", "取消", Keys.F7, 0, AddressOf DoCancel)
        tbPrint = AddButton("tbPrint", "列印", Keys.F8, 0, AddressOf DoPrint)
        tbMain.Items.Add(New ToolStripSeparator)
        tbFirst = AddButton("tbFirst", "|<", Keys.None, 0, AddressOf DoMove)
        tbPrevious = AddButton("tbPrevious", "<", Keys.None, 0, AddressOf DoMove)
        tbNext = AddButton("tbNext", ">", Keys.None, 0, AddressOf DoMove)
        tbLast = AddButton("tbLast", ">|", Keys.None, 0, AddressOf DoMove)
        tbMain.Items.Add(New ToolStripSeparator)
        tbExit = AddButton("tbExit", "離開", Keys.None, 0, AddressOf DoExit)
        tbMain.Items.Add(New ToolStripSeparator)
        ' Last, as they go first into the overflow of a narrow form. Excel, mail, queue and next
        ' step have no function in this program: they are shown disabled, and can be hidden.
        AddButton("tbExcel", "Excel", Keys.None, ButtonType.XLS, Nothing)
        AddButton("tbEMAIL", "郵件", Keys.None, ButtonType.EMAIL, Nothing)
        AddButton("tbQueue", "佇列", Keys.None, ButtonType.Queue, Nothing)
        AddButton("tbNextStep", "下一步", Keys.None, ButtonType.cmdNext, Nothing)
        tbMain.Name = "tbMain"
        tbMain.GripStyle = ToolStripGripStyle.Hidden
        sbMain.Items.Add(lbStatus)
        Me.Controls.Add(tbMain)
        Me.Controls.Add(sbMain)
        Me.KeyPreview = True
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
    End Sub

    Private Function AddButton(ByVal name As String, ByVal text As String, ByVal key As Keys, ByVal type As ButtonType, ByVal action As EventHandler) As ToolStripButton
        Dim tbButton As New ToolStripButton(text)
        tbButton.Name = name
        tbButton.Tag = key
        If key <> Keys.None Then tbButton.ToolTipText = text & " (" & key.ToString() & ")"
        If action Is Nothing Then
            tbButton.Enabled = False
            tbButton.ToolTipText = "此版本未提供此功能"
        Else
            mActions(tbButton) = action
            AddHandler tbButton.Click, AddressOf tbButton_Click
        End If
        tbMain.Items.Add(tbButton)
        If type <> 0 Then mButtons(type) = tbButton
        Return tbButton
    End Function

    ' A button runs its action only while it is enabled and shown.
    Private Sub tbButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tbButton As ToolStripButton = CType(sender, ToolStripButton)
        If tbButton.Enabled AndAlso tbButton.Available Then CType(mActions(tbButton), EventHandler).Invoke(sender, e)
    End Sub

#Region " Mode "

    Public Property CurrActionMode() As FormActionMode
        Get
            Return mMode
        End Get
        Set(ByVal value As FormActionMode)
            mMode = value
            RefreshToolbar()
            RunControlEnabled()
        End Set
    End Property

    ''' <summary>Moves on from Add to Modify once the new master row has been saved (the forms
    ''' save it at once to get its number, then go on to its detail lines), and sets the
    ''' controls for the mode again.</summary>
    Protected Sub ChangeActionMode()
        If mMode = FormActionMode.Add Then
            CurrActionMode = FormActionMode.Modify
        Else
            CurrActionMode = mMode
        End If
    End Sub

    Private Function IsEditing() As Boolean
        Return mMode = FormActionMode.Add OrElse mMode = FormActionMode.Modify
    End Function

    Private Sub RefreshToolbar()
        Dim blnBrowse As Boolean = (mMode = FormActionMode.Browse)
        Dim intCount As Integer = 0
        If Not mBM Is Nothing Then intCount = mBM.Count
        tbQuery.Enabled = blnBrowse
        tbAdd.Enabled = blnBrowse AndAlso Not mDAL Is Nothing
        tbModify.Enabled = blnBrowse AndAlso Not mDAL Is Nothing AndAlso intCount > 0
        tbRemove.Enabled = tbModify.Enabled
        tbSave.Enabled = IsEditing()
        tbCancel.Enabled = IsEditing()
        tbPrint.Enabled = blnBrowse
        tbFirst.Enabled = blnBrowse AndAlso intCount > 0
        tbPrevious.Enabled = tbFirst.Enabled
        tbNext.Enabled = tbFirst.Enabled
        tbLast.Enabled = tbFirst.Enabled
        Dim strModes() As String = {"瀏覽", "查詢", "新增", "修改", "刪除"}
        lbStatus.Text = strModes(mMode)
        If intCount > 0 Then lbStatus.Text &= "　第 " & (mBM.Position + 1) & " / " & intCount & " 筆"
    End Sub

    Private Sub mBM_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mBM.PositionChanged
        RefreshToolbar()
    End Sub

    Private Delegate Sub ButtonHideHandler(ByVal buttons As ButtonType)

    ''' <summary>Hides toolbar buttons; callable from another thread.</summary>
    Protected Sub InitButtonHide(ByVal buttons As ButtonType)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New ButtonHideHandler(AddressOf InitButtonHide), buttons)
            Catch ex As InvalidOperationException
                ' The form has closed meanwhile.
            End Try
            Exit Sub
        End If
        For Each entry As DictionaryEntry In mButtons
            If (buttons And CType(entry.Key, ButtonType)) <> 0 Then CType(entry.Value, ToolStripButton).Visible = False
        Next
    End Sub

    ''' <summary>The trial/licence check: True only when the activation helper reports this
    ''' machine activated (1: the original machine, 2: another one). The forms hide Add past 10
    ''' rows when it is False.</summary>
    Public ReadOnly Property AddButtonEnabled() As Boolean
        Get
            Dim objHelper As New QbossHelper.Helper
            Dim intState As Integer = objHelper.CheckMachine(objHelper.GetCheckMachineParam())
            Return intState = 1 OrElse intState = 2
        End Get
    End Property

    ''' <summary>When True (the default), F2 to F8 press 查詢 新增 修改 刪除 存檔 取消 列印.</summary>
    Public Property RunKeydown() As Boolean
        Get
            Return mRunKeydown
        End Get
        Set(ByVal value As Boolean)
            mRunKeydown = value
        End Set
    End Property

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If mRunKeydown Then
            For Each tbItem As ToolStripItem In tbMain.Items
                If TypeOf tbItem.Tag Is Keys AndAlso CType(tbItem.Tag, Keys) = e.KeyData AndAlso e.KeyData <> Keys.None Then
                    If tbItem.Available AndAlso tbItem.Enabled Then
                        tbItem.PerformClick()
                        e.Handled = True
                    End If
                End If
            Next
        End If
        MyBase.OnKeyDown(e)
    End Sub

#End Region

#Region " Data access "

    ''' <summary>Joins the form's DataSet, the master table's place in BindingContext and the
    ''' IDAL that writes the table back.</summary>
    Protected Sub InitDataAccessObject(ByVal ds As DataSet, ByVal tableName As String, ByVal dal As QBOSSIDAL.IDAL)
        InitDataAccessObject(ds, tableName, Nothing, dal)
    End Sub

    ''' <summary>The same for a master table with a detail table; the detail rows are reached
    ''' through the relation between the two.</summary>
    Protected Sub InitDataAccessObject(ByVal ds As DataSet, ByVal masterTable As String, ByVal detailTable As String, ByVal dal As QBOSSIDAL.IDAL)
        mDS = ds
        mMaster = masterTable
        mDetail = detailTable
        mDAL = dal
        mBM = Me.BindingContext(ds, masterTable)
        RemoveHandler ds.Tables(masterTable).RowChanged, AddressOf MasterRowChanged
        AddHandler ds.Tables(masterTable).RowChanged, AddressOf MasterRowChanged
        KeepGridColumns(Me)
        For Each objBinding As Binding In mBM.Bindings
            RemoveHandler objBinding.Control.TextChanged, AddressOf BoundTextChanged
            RemoveHandler objBinding.Control.KeyDown, AddressOf BoundKeyDown
            RemoveHandler objBinding.Control.KeyUp, AddressOf BoundKeyUp
            If objBinding.PropertyName = "Text" Then
                AddHandler objBinding.Control.TextChanged, AddressOf BoundTextChanged
                AddHandler objBinding.Control.KeyDown, AddressOf BoundKeyDown
                AddHandler objBinding.Control.KeyUp, AddressOf BoundKeyUp
            End If
        Next
        RefreshToolbar()
    End Sub

    ' Mono's DataGrid empties the designer's table style when the form gives it a new DataSet (each
    ' query does), and then shows rows without columns. The columns met on the first load are
    ' put back.
    Private mGridColumns As New Hashtable

    Private Sub KeepGridColumns(ByVal parent As Control)
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is DataGrid Then
                Dim grd As DataGrid = CType(ctl, DataGrid)
                For Each dgStyle As DataGridTableStyle In grd.TableStyles
                    If Not mGridColumns.ContainsKey(dgStyle) Then
                        Dim arrColumns(dgStyle.GridColumnStyles.Count - 1) As DataGridColumnStyle
                        dgStyle.GridColumnStyles.CopyTo(arrColumns, 0)
                        mGridColumns(dgStyle) = arrColumns
                        For Each dgColumn As DataGridColumnStyle In arrColumns
                            If TypeOf dgColumn Is DataGridTextBoxColumn Then AddHandler CType(dgColumn, DataGridTextBoxColumn).TextBox.KeyPress, AddressOf GridKeyPress
                        Next
                    ElseIf dgStyle.GridColumnStyles.Count = 0 AndAlso CType(mGridColumns(dgStyle), DataGridColumnStyle()).Length > 0 Then
                        dgStyle.GridColumnStyles.AddRange(CType(mGridColumns(dgStyle), DataGridColumnStyle()))
                        grd.SetDataBinding(grd.DataSource, grd.DataMember)
                    End If
                Next
            Else
                KeepGridColumns(ctl)
            End If
        Next
    End Sub

    ' Mono's DataGrid adds the new line when its current cell moves onto it; in an empty grid the
    ' current cell is there already, and the first thing typed would go into no line.
    Private Sub GridKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim grd As DataGrid = CType(CType(sender, Control).Parent, DataGrid)
        Dim cm As CurrencyManager = CType(Me.BindingContext(grd.DataSource, grd.DataMember), CurrencyManager)
        If cm.Count = 0 Then cm.AddNew()
    End Sub

    ' The cell being typed goes into its line, and no cell of the grids met keeps typed text (see
    ' DetailFollower).
    Private Sub EndGridEdits()
        For Each entry As DictionaryEntry In mGridColumns
            Dim grd As DataGrid = CType(entry.Key, DataGridTableStyle).DataGrid
            For Each dgColumn As DataGridColumnStyle In CType(entry.Value, DataGridColumnStyle())
                If TypeOf dgColumn Is DataGridTextBoxColumn Then
                    Dim txtCell As DataGridTextBox = CType(CType(dgColumn, DataGridTextBoxColumn).TextBox, DataGridTextBox)
                    If txtCell.Visible AndAlso Not txtCell.IsInEditOrNavigateMode Then grd.EndEdit(dgColumn, grd.CurrentCell.RowNumber, False)
                    txtCell.IsInEditOrNavigateMode = True
                End If
            Next
        Next
    End Sub

    ' .NET's EndCurrentEdit takes the bound controls' values into the row; Mono's does not, and the
    ' forms put a new number or date into a box in code, then call EndCurrentEdit themselves to
    ' save it. So while adding or modifying, a value put into a box bound to the master other than
    ' by a key goes into the row at once; what the user types still goes in when the box is left,
    ' after its checks, as on .NET. A value the row refuses (a repeated key) is left to those
    ' checks.
    Private mKeyDown As Object

    Private Sub BoundKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        mKeyDown = sender
    End Sub

    Private Sub BoundKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        mKeyDown = Nothing
    End Sub

    ' What has been typed into boxes and not yet taken into the row, by box.
    Private mTyped As New Hashtable

    Private Sub BoundTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As Control = CType(sender, Control)
        Dim objBinding As Binding = ctl.DataBindings("Text")
        If sender Is mKeyDown Then
            mTyped(ctl) = ctl.Text
            If IsEditing() AndAlso objBinding.BindingManagerBase Is mBM AndAlso mBM.Position >= 0 AndAlso mBM.Position < mBM.Count Then
                Dim dr As DataRow = CType(mBM.Current, DataRowView).Row
                If dr.RowState <> DataRowState.Detached Then dr.BeginEdit()
            End If
        Else
            mTyped.Remove(ctl)
        End If
        If sender Is mKeyDown OrElse Not IsEditing() OrElse objBinding Is Nothing OrElse Not objBinding.BindingManagerBase Is mBM OrElse mBM.Position < 0 Then Exit Sub
        If ctl.Text = Convert.ToString(CType(mBM.Current, DataRowView)(objBinding.BindingMemberInfo.BindingField)) Then Exit Sub
        Dim htTyped As Hashtable = CType(mTyped.Clone(), Hashtable)
        Try
            objBinding.WriteValue()
        Catch ex As Exception
        End Try
        ' The row's change has put its values back into the other boxes: what was typed there goes
        ' in too, as .NET's EndCurrentEdit takes every changed box (frmQBF260's date, typed, then
        ' numbered by the number box's check, would else be saved as the old date).
        For Each entry As DictionaryEntry In htTyped
            CType(entry.Key, Control).Text = CStr(entry.Value)
            BoundTextChanged(entry.Key, EventArgs.Empty)
        Next
    End Sub

    ' .NET keeps the current row in its edit while its boxes are typed into, and its EndCurrentEdit
    ' takes what was typed before it ends that edit; Mono's only ends an edit. So typing begins the
    ' row's edit, and what was typed goes in when the edit ends (frmQBF240's check of a typed bill
    ' number saves the row at once, and would else save the old number).
    Private Sub MasterRowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        If e.Action <> DataRowAction.Change OrElse mTyped.Count = 0 OrElse mBM.Position < 0 OrElse mBM.Position >= mBM.Count Then Exit Sub
        If Not CType(mBM.Current, DataRowView).Row Is e.Row Then Exit Sub
        Dim arrTyped As New ArrayList(mTyped.Keys)
        mTyped.Clear()
        For Each ctl As Control In arrTyped
            ctl.DataBindings("Text").WriteValue()
        Next
    End Sub

    ' The binding manager of the current master row's detail lines (Mono can make one only while
    ' there is a current master row).
    Private Function DetailManager() As BindingManagerBase
        If mDetail Is Nothing OrElse mBM.Count = 0 Then Return Nothing
        For Each rel As DataRelation In mDS.Tables(mMaster).ChildRelations
            If rel.ChildTable.TableName = mDetail Then Return Me.BindingContext(mDS, mMaster & "." & rel.RelationName)
        Next
        Return Nothing
    End Function

    ' Mono binds "Master.Relation" (a detail grid) only while the master has a current row, and
    ' its detail manager then fails whenever the master becomes empty. So when a control is first
    ' bound to a DataSet, each relation's manager is made here (over a passing master row while
    ' the master is empty), and made to skip the moves to no row.
    Private mPrepared As DataSet

    Private Sub WatchBindings(ByVal parent As Control)
        For Each ctl As Control In parent.Controls
            AddHandler ctl.DataBindings.CollectionChanged, AddressOf BindingAdded
            WatchBindings(ctl)
        Next
    End Sub

    Private Sub BindingAdded(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If Not TypeOf e.Element Is Binding Then Exit Sub
        Dim objBinding As Binding = CType(e.Element, Binding)
        ' .NET takes a bound control's value into the row only when it has changed; Mono takes it
        ' whenever the control is validated, and a date picker that the row's new date has not
        ' reached (frmQBF260's, when Save validates every field) would put the old date back. The
        ' forms copy a picked date into the date box, which takes it into the row.
        If TypeOf objBinding.Control Is DateTimePicker AndAlso OnMono Then objBinding.DataSourceUpdateMode = DataSourceUpdateMode.Never
        If Not TypeOf objBinding.DataSource Is DataSet OrElse objBinding.DataSource Is mPrepared Then Exit Sub
        mPrepared = CType(objBinding.DataSource, DataSet)
        For Each rel As DataRelation In mPrepared.Relations
            Dim drPassing As DataRow = Nothing
            If rel.ParentTable.Rows.Count = 0 Then
                drPassing = rel.ParentTable.NewRow()
                rel.ParentTable.Rows.Add(drPassing)
            End If
            Dim bmDetail As BindingManagerBase = Me.BindingContext(mPrepared, rel.ParentTable.TableName & "." & rel.RelationName)
            ' Mono's private members: without them adding then cancelling, or deleting, the only bill, purchase, return or listing throws, and a new purchase loses its first line.
            Dim typDetail As Type = bmDetail.GetType()
            Dim fiMaster As Reflection.FieldInfo = typDetail.GetField("parent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim fiKey As Reflection.FieldInfo = typDetail.GetField("prop_desc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim miMoved As Reflection.MethodInfo = typDetail.GetMethod("parent_PositionChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim miSetSource As Reflection.MethodInfo = GetType(CurrencyManager).GetMethod("SetDataSource", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If Not fiMaster Is Nothing AndAlso Not fiKey Is Nothing AndAlso Not miMoved Is Nothing AndAlso Not miSetSource Is Nothing Then
                Dim bmMaster As BindingManagerBase = CType(fiMaster.GetValue(bmDetail), BindingManagerBase)
                RemoveHandler bmMaster.PositionChanged, CType([Delegate].CreateDelegate(GetType(EventHandler), bmDetail, miMoved), EventHandler)
                Dim objFollower As New DetailFollower(Me, bmMaster, bmDetail, CType(fiKey.GetValue(bmDetail), ComponentModel.PropertyDescriptor), miSetSource, rel)
                AddHandler bmMaster.PositionChanged, AddressOf objFollower.Master_PositionChanged
                AddHandler rel.ParentTable.ColumnChanged, AddressOf objFollower.Parent_ColumnChanged
            End If
            If Not drPassing Is Nothing Then rel.ParentTable.Rows.Remove(drPassing)
        Next
    End Sub

    ' Moves a detail manager onto the lines of its master's current row, in place of Mono's own
    ' handler, and never onto no row. Mono's grid, given other lines, writes the text last typed
    ' into each of its cells into the line then current, though it went into its own line when the
    ' cell was left; and it begins an edit that takes the focus, so the box that had it is validated
    ' and writes its text into the master row now current. So the cell being typed goes into its
    ' line first and no cell keeps typed text, and the box that had the focus keeps it, unchecked.
    Private Class DetailFollower
        Private mForm As SingleFormBase
        Private mMaster As BindingManagerBase
        Private mDetail As BindingManagerBase
        Private mKey As ComponentModel.PropertyDescriptor
        Private mSetSource As Reflection.MethodInfo
        Private mRelation As DataRelation

        Public Sub New(ByVal frm As SingleFormBase, ByVal bmMaster As BindingManagerBase, ByVal bmDetail As BindingManagerBase, ByVal pdKey As ComponentModel.PropertyDescriptor, ByVal miSetSource As Reflection.MethodInfo, ByVal rel As DataRelation)
            mForm = frm
            mMaster = bmMaster
            mDetail = bmDetail
            mKey = pdKey
            mSetSource = miSetSource
            mRelation = rel
        End Sub

        Private Function HasCurrent() As Boolean
            Return mMaster.Position >= 0 AndAlso mMaster.Position < mMaster.Count
        End Function

        Public Sub Master_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not HasCurrent() Then Exit Sub
            mForm.EndGridEdits()
            Dim ctlFocused As Control = mForm.ActiveControl
            Dim blnChecks As Boolean = Not ctlFocused Is Nothing AndAlso ctlFocused.CausesValidation
            If blnChecks Then ctlFocused.CausesValidation = False
            Try
                mSetSource.Invoke(mDetail, New Object() {mKey.GetValue(mMaster.Current)})
            Finally
                If blnChecks Then ctlFocused.CausesValidation = True
            End Try
            If Not ctlFocused Is Nothing AndAlso Not ctlFocused.Focused Then ctlFocused.Focus()
        End Sub

        ' The lines are also those of the key the current master row takes (a new bill or
        ' purchase gets its number after Add has made it current): new lines take that key.
        Public Sub Parent_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If Array.IndexOf(mRelation.ParentColumns, e.Column) < 0 OrElse Not HasCurrent() Then Exit Sub
            If CType(mMaster.Current, DataRowView).Row Is e.Row Then Master_PositionChanged(sender, EventArgs.Empty)
        End Sub
    End Class

    ' Writes the DataSet's pending changes through the IDAL; on failure shows why and keeps them.
    Private Function UpdateDataBase(ByVal mode As FormActionMode) As Boolean
        Dim blnOK As Boolean
        Dim strMessage As String
        Try
            Select Case mode
                Case FormActionMode.Add
                    blnOK = mDAL.AddData(mDS)
                Case FormActionMode.Modify
                    blnOK = mDAL.ModifyData(mDS)
                Case Else
                    blnOK = mDAL.DeleteData(mDS)
            End Select
            strMessage = mDAL.ErrorMessage
        Catch ex As Exception
            strMessage = ex.Message
        End Try
        If blnOK Then
            mDS.AcceptChanges()
        Else
            ShowErrorMessage(strMessage)
        End If
        Return blnOK
    End Function

#End Region

#Region " Toolbar actions "

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If Not Me.DesignMode Then
            WatchBindings(Me)
            mMode = FormActionMode.Query
            RunLoadData()
            CurrActionMode = FormActionMode.Browse
        End If
        MyBase.OnLoad(e)
        ' .NET ignores Focus() on a form not yet shown (the forms call it in RunLoadData and on
        ' Load) and focuses the first control in tab order; Mono takes it, and the box so focused
        ' runs its checks when Add moves on (frmQBF240's bill number box then numbers the new bill
        ' from today). So the focus goes, unchecked, where .NET puts it.
        Dim ctlEarly As Control = Me.ActiveControl
        If Not Me.DesignMode AndAlso Not ctlEarly Is Nothing Then
            Dim blnChecks As Boolean = ctlEarly.CausesValidation
            ctlEarly.CausesValidation = False
            Me.SelectNextControl(Nothing, True, True, True, False)
            ctlEarly.CausesValidation = blnChecks
        End If
    End Sub

    Private Sub DoQuery(ByVal sender As Object, ByVal e As EventArgs)
        CurrActionMode = FormActionMode.Query
        Try
            RunLookupData()
        Finally
            CurrActionMode = FormActionMode.Browse
        End Try
    End Sub

    Private Sub DoAdd(ByVal sender As Object, ByVal e As EventArgs)
        If mBM Is Nothing Then Exit Sub
        CurrActionMode = FormActionMode.Add
        mBM.AddNew()
        RunAfterAdd()
    End Sub

    Private Sub DoModify(ByVal sender As Object, ByVal e As EventArgs)
        If mBM Is Nothing OrElse mBM.Count = 0 Then Exit Sub
        RunBeforeModify()
        CurrActionMode = FormActionMode.Modify
    End Sub

    ''' <summary>Deletes the current master row; its detail rows go with it through the
    ''' relation.</summary>
    Private Sub DoRemove(ByVal sender As Object, ByVal e As EventArgs)
        If mBM Is Nothing OrElse mBM.Count = 0 Then Exit Sub
        CurrActionMode = FormActionMode.Delete
        Try
            If MessageBox.Show("確定要刪除此筆資料嗎？", "訊息", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim dr As DataRow = CType(mBM.Current, DataRowView).Row
                For Each rel As DataRelation In dr.Table.ChildRelations
                    For Each drChild As DataRow In dr.GetChildRows(rel)
                        drChild.Delete()
                    Next
                Next
                dr.Delete()
                If Not UpdateDataBase(FormActionMode.Delete) Then mDS.RejectChanges()
            End If
        Finally
            CurrActionMode = FormActionMode.Browse
        End Try
    End Sub

    ''' <summary>Validates the fields, ends the edit, asks BeforeUpdateToDataBase, then adds or
    ''' modifies through the IDAL. Any failure keeps the form in its edit.</summary>
    Private Sub DoSave(ByVal sender As Object, ByVal e As EventArgs)
        If mBM Is Nothing OrElse Not IsEditing() Then Exit Sub
        Try
            ' The cell being typed goes into its line, as leaving it would, and the line into its
            ' table: validating the fields writes the master row, which drops a line in its edit.
            If TypeOf Me.ActiveControl Is DataGridTextBox Then
                Dim grd As DataGrid = CType(Me.ActiveControl.Parent, DataGrid)
                grd.EndEdit(grd.TableStyles(0).GridColumnStyles(grd.CurrentCell.ColumnNumber), grd.CurrentCell.RowNumber, False)
            End If
            Dim bmDetail As BindingManagerBase = DetailManager()
            If Not bmDetail Is Nothing Then bmDetail.EndCurrentEdit()
            ' Validating every field also runs the checks of the one in hand, which a toolbar click
            ' does not leave, and writes the fields' values into the row.
            If Not Me.ValidateChildren() Then Exit Sub
            ' Mono's EndCurrentEdit takes no values from the controls, so labels the form has set
            ' (frmQBF240's stage dates) are written here, as .NET's EndCurrentEdit would.
            For Each objBinding As Binding In mBM.Bindings
                If TypeOf objBinding.Control Is Label AndAlso objBinding.Control.Text <> Convert.ToString(CType(mBM.Current, DataRowView)(objBinding.BindingMemberInfo.BindingField)) Then objBinding.WriteValue()
            Next
            mBM.EndCurrentEdit()
            ' A required column left blank counts as empty: a box writes "" where nothing was typed.
            Dim drv As DataRowView = CType(mBM.Current, DataRowView)
            For Each dc As DataColumn In drv.Row.Table.Columns
                If Not dc.AllowDBNull AndAlso Not dc.AutoIncrement AndAlso Convert.ToString(drv(dc.ColumnName)).Trim = "" Then Throw New NoNullAllowedException("Column '" & dc.ColumnName & "' does not allow nulls.")
            Next
            If Not bmDetail Is Nothing Then bmDetail.EndCurrentEdit()
        Catch ex As NoNullAllowedException
            ' The message names the column: Column 'RankName' does not allow nulls.
            Dim strParts() As String = ex.Message.Split("'"c)
            ShowMessageNoNullAllowed(IIf(strParts.Length >= 3, strParts(1), ex.Message))
            Exit Sub
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
            Exit Sub
        End Try
        If Not BeforeUpdateToDataBase() Then Exit Sub
        If UpdateDataBase(mMode) Then CurrActionMode = FormActionMode.Browse
    End Sub

    Private Sub DoCancel(ByVal sender As Object, ByVal e As EventArgs)
        If mBM Is Nothing Then Exit Sub
        Dim bmDetail As BindingManagerBase = DetailManager()
        If Not bmDetail Is Nothing Then bmDetail.CancelCurrentEdit()
        mBM.CancelCurrentEdit()
        mDS.RejectChanges()
        If TypeOf mBM Is CurrencyManager Then CType(mBM, CurrencyManager).Refresh()
        CurrActionMode = FormActionMode.Browse
    End Sub

    Private Sub DoPrint(ByVal sender As Object, ByVal e As EventArgs)
        RunPrintReport()
    End Sub

    Private Sub DoMove(ByVal sender As Object, ByVal e As EventArgs)
        If mBM Is Nothing Then Exit Sub
        If sender Is tbFirst Then
            mBM.Position = 0
        ElseIf sender Is tbPrevious Then
            mBM.Position -= 1
        ElseIf sender Is tbNext Then
            mBM.Position += 1
        Else
            mBM.Position = mBM.Count - 1
        End If
    End Sub

    Private Sub DoExit(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

#End Region

#Region " Steps the forms override "

    ''' <summary>Loads the data and binds it; called on Load. By default it reloads the joined
    ''' DataSet in place through the IDAL, whose query criteria the form has set.</summary>
    Protected Overridable Sub RunLoadData()
        If mDAL Is Nothing OrElse mDS Is Nothing Then Exit Sub
        Dim dsFresh As DataSet = mDAL.CreateDataSet()
        mDS.Clear()
        mDS.Merge(dsFresh)
    End Sub

    ''' <summary>The query button: ask for criteria and reload.</summary>
    Protected Overridable Sub RunLookupData()
        RunLoadData()
    End Sub

    ''' <summary>Sets the form's controls for CurrActionMode; called on every change of mode.</summary>
    Protected Overridable Sub RunControlEnabled()
    End Sub

    ''' <summary>Called after a new row has been added and shown.</summary>
    Protected Overridable Sub RunAfterAdd()
    End Sub

    ''' <summary>Called before the form goes into Modify.</summary>
    Protected Overridable Sub RunBeforeModify()
    End Sub

    ''' <summary>Called before a save is written; False stops the save.</summary>
    Protected Overridable Function BeforeUpdateToDataBase() As Boolean
        Return True
    End Function

    ''' <summary>The print button.</summary>
    Protected Overridable Sub RunPrintReport()
    End Sub

    ''' <summary>Tells that a required field is empty; the forms pass the field's Chinese name.</summary>
    Protected Overridable Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        MessageBox.Show("「" & ColumnID & "」不可空白，請輸入資料！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

#End Region

#Region " Helpers for the forms "

    Protected Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message, "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>Sets a container's input controls for the mode: text boxes are read-only and
    ''' the other inputs disabled unless adding or modifying; the combo box that moves between
    ''' master records is off while adding. A grid of detail lines is edited in Modify; a grid of
    ''' the master rows is read-only and off while editing.</summary>
    Protected Sub SetControlEnabled(ByVal ctl As Control)
        Dim blnEditing As Boolean = IsEditing()
        If TypeOf ctl Is DataGrid Then
            Dim grd As DataGrid = CType(ctl, DataGrid)
            If grd.DataMember.IndexOf("."c) >= 0 Then
                SetGridReadOnly(grd, mMode <> FormActionMode.Modify)
            Else
                SetGridReadOnly(grd, True)
                grd.Enabled = Not blnEditing
            End If
            Exit Sub
        End If
        For Each ctlChild As Control In ctl.Controls
            If TypeOf ctlChild Is TextBoxBase Then
                ' A box the designer made read-only (a total) stays so.
                If Not mTextBoxes.ContainsKey(ctlChild) Then mTextBoxes(ctlChild) = CType(ctlChild, TextBoxBase).ReadOnly
                CType(ctlChild, TextBoxBase).ReadOnly = CBool(mTextBoxes(ctlChild)) OrElse Not blnEditing
            ElseIf TypeOf ctlChild Is ComboBox AndAlso IsRecordChooser(CType(ctlChild, ComboBox)) Then
                ctlChild.Enabled = (mMode <> FormActionMode.Add)
            ElseIf TypeOf ctlChild Is ComboBox OrElse TypeOf ctlChild Is CheckBox OrElse TypeOf ctlChild Is RadioButton OrElse TypeOf ctlChild Is DateTimePicker OrElse TypeOf ctlChild Is ucDropButton Then
                ctlChild.Enabled = blnEditing
            ElseIf TypeOf ctlChild Is DataGrid OrElse TypeOf ctlChild Is GroupBox OrElse TypeOf ctlChild Is Panel OrElse TypeOf ctlChild Is TabControl Then
                SetControlEnabled(ctlChild)
            End If
        Next
    End Sub

    ' Read-only goes on the grid's table styles where it has them: Mono's DataGrid fails with
    ' DataGrid.ReadOnly when a detail grid's master row moves from one without lines to one with.
    Private Sub SetGridReadOnly(ByVal grd As DataGrid, ByVal value As Boolean)
        If grd.TableStyles.Count = 0 Then
            grd.ReadOnly = value
        Else
            For Each dgStyle As DataGridTableStyle In grd.TableStyles
                dgStyle.ReadOnly = value
            Next
        End If
    End Sub

    ' The combo box listing the master table's codes (cboID) moves the record, not edits it.
    Private Function IsRecordChooser(ByVal cbo As ComboBox) As Boolean
        If TypeOf mBM Is CurrencyManager AndAlso cbo.DataSource Is CType(mBM, CurrencyManager).List Then Return True ' as FormBase points it on Mono
        Return Not mDS Is Nothing AndAlso cbo.DataSource Is mDS AndAlso cbo.DisplayMember.StartsWith(mMaster & ".")
    End Function

    ''' <summary>Gives each text box in the container the length of its bound column, and
    ''' selects its text when it is entered.</summary>
    Protected Sub SetTextBoxSelectionLength(ByVal container As Control)
        For Each ctl As Control In container.Controls
            If TypeOf ctl Is TextBox Then
                Dim txtBox As TextBox = CType(ctl, TextBox)
                Dim objBinding As Binding = txtBox.DataBindings("Text")
                If Not objBinding Is Nothing AndAlso TypeOf objBinding.DataSource Is DataSet Then
                    Dim dt As DataTable = CType(objBinding.DataSource, DataSet).Tables(objBinding.BindingMemberInfo.BindingPath)
                    If Not dt Is Nothing AndAlso dt.Columns.Contains(objBinding.BindingMemberInfo.BindingField) Then
                        Dim intLength As Integer = dt.Columns(objBinding.BindingMemberInfo.BindingField).MaxLength
                        If intLength > 0 Then txtBox.MaxLength = intLength
                    End If
                End If
                RemoveHandler txtBox.Enter, AddressOf SelectAllOnEnter
                AddHandler txtBox.Enter, AddressOf SelectAllOnEnter
            ElseIf TypeOf ctl Is GroupBox OrElse TypeOf ctl Is Panel OrElse TypeOf ctl Is TabControl Then
                SetTextBoxSelectionLength(ctl)
            End If
        Next
    End Sub

    Private Sub SelectAllOnEnter(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>The look of a list grid: read-only, no relation links, banded rows.</summary>
    Protected Sub SetGridUIFormat(ByVal grd As DataGrid)
        SetGridReadOnly(grd, True)
        grd.AllowNavigation = False
        grd.AlternatingBackColor = Color.FromArgb(235, 242, 252)
        For Each dgStyle As DataGridTableStyle In grd.TableStyles
            dgStyle.AlternatingBackColor = grd.AlternatingBackColor
        Next
    End Sub

#End Region

End Class
