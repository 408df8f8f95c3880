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
    Private tbFirst, tbPrevious, tbNext, tbLast, tbExcel, tbEMAIL, tbQueue, tbNextStep, tbExit As ToolStripButton
    ' The buttons InitButtonHide can hide, by their ButtonType flag.
    Private mButtons As New Dictionary(Of ButtonType, ToolStripButton)

    Private mMode As FormActionMode = FormActionMode.Browse
    Private mDS As DataSet
    Private mMaster As String
    Private mDetail As String
    Private mDAL As QBOSSIDAL.IDAL
    Private WithEvents mBM As BindingManagerBase
    Private mRunKeydown As Boolean = True
    ' Each text box SetControlEnabled has met, with whether the designer made it read-only.
    Private mTextBoxes As New Dictionary(Of Control, Boolean)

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
        ' Last, as they go first into the overflow of a narrow form. Mail, queue and next step have
        ' no function in this program: they are shown disabled, and can be hidden.
        tbExcel = AddButton("tbExcel", "Excel", Keys.None, ButtonType.XLS, AddressOf DoExcel)
        tbEMAIL = AddButton("tbEMAIL", "郵件", Keys.None, ButtonType.EMAIL, Nothing)
        tbQueue = AddButton("tbQueue", "佇列", Keys.None, ButtonType.Queue, Nothing)
        tbNextStep = AddButton("tbNextStep", "下一步", Keys.None, ButtonType.cmdNext, Nothing)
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
        Dim b As New ToolStripButton(text)
        b.Name = name
        b.Tag = key
        If key <> Keys.None Then b.ToolTipText = text & " (" & key.ToString() & ")"
        If action Is Nothing Then
            b.Enabled = False
            b.ToolTipText = "此版本未提供此功能"
        Else
            AddHandler b.Click, Sub(sender As Object, e As EventArgs) If b.Enabled AndAlso b.Available Then action(sender, e)
        End If
        tbMain.Items.Add(b)
        If type <> 0 Then mButtons(type) = b
        Return b
    End Function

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
        Dim browse As Boolean = (mMode = FormActionMode.Browse)
        Dim count As Integer = 0
        If Not mBM Is Nothing Then count = mBM.Count
        tbQuery.Enabled = browse
        tbAdd.Enabled = browse AndAlso Not mDAL Is Nothing
        tbModify.Enabled = browse AndAlso Not mDAL Is Nothing AndAlso count > 0
        tbRemove.Enabled = tbModify.Enabled
        tbSave.Enabled = IsEditing()
        tbCancel.Enabled = IsEditing()
        tbPrint.Enabled = browse
        tbFirst.Enabled = browse AndAlso count > 0
        tbPrevious.Enabled = tbFirst.Enabled
        tbNext.Enabled = tbFirst.Enabled
        tbLast.Enabled = tbFirst.Enabled
        tbExcel.Enabled = browse AndAlso Not mDS Is Nothing
        Dim names() As String = {"瀏覽", "查詢", "新增", "修改", "刪除"}
        lbStatus.Text = names(mMode)
        If count > 0 Then lbStatus.Text &= "　第 " & (mBM.Position + 1) & " / " & count & " 筆"
    End Sub

    Private Sub mBM_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mBM.PositionChanged
        RefreshToolbar()
    End Sub

    ''' <summary>Hides toolbar buttons; callable from another thread.</summary>
    Protected Sub InitButtonHide(ByVal buttons As ButtonType)
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(New Action(Of ButtonType)(AddressOf InitButtonHide), buttons)
            Catch ex As InvalidOperationException
                ' The form has closed meanwhile.
            End Try
            Exit Sub
        End If
        For Each pair As KeyValuePair(Of ButtonType, ToolStripButton) In mButtons
            If (buttons And pair.Key) <> 0 Then pair.Value.Visible = False
        Next
    End Sub

    ''' <summary>The trial/licence check: True only when the activation helper reports this
    ''' machine activated (1: the original machine, 2: another one). The forms hide Add past 10
    ''' rows when it is False.</summary>
    Public ReadOnly Property AddButtonEnabled() As Boolean
        Get
            Dim h As New QbossHelper.Helper
            Dim state As Integer = h.CheckMachine(h.GetCheckMachineParam())
            Return state = 1 OrElse state = 2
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
            For Each item As ToolStripItem In tbMain.Items
                If TypeOf item.Tag Is Keys AndAlso CType(item.Tag, Keys) = e.KeyData AndAlso e.KeyData <> Keys.None Then
                    If item.Available AndAlso item.Enabled Then
                        item.PerformClick()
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
        For Each b As Binding In mBM.Bindings
            RemoveHandler b.Control.TextChanged, AddressOf BoundTextChanged
            RemoveHandler b.Control.KeyDown, AddressOf BoundKeyDown
            RemoveHandler b.Control.KeyUp, AddressOf BoundKeyUp
            If b.PropertyName = "Text" Then
                AddHandler b.Control.TextChanged, AddressOf BoundTextChanged
                AddHandler b.Control.KeyDown, AddressOf BoundKeyDown
                AddHandler b.Control.KeyUp, AddressOf BoundKeyUp
            End If
        Next
        RefreshToolbar()
    End Sub

    ' Mono's DataGrid empties the designer's table style when the form gives it a new DataSet (each
    ' query does), and then shows rows without columns. The columns met on the first load are
    ' put back.
    Private mGridColumns As New Dictionary(Of DataGridTableStyle, DataGridColumnStyle())

    Private Sub KeepGridColumns(ByVal parent As Control)
        For Each c As Control In parent.Controls
            If TypeOf c Is DataGrid Then
                Dim grid As DataGrid = CType(c, DataGrid)
                For Each style As DataGridTableStyle In grid.TableStyles
                    If Not mGridColumns.ContainsKey(style) Then
                        mGridColumns(style) = style.GridColumnStyles.Cast(Of DataGridColumnStyle)().ToArray()
                    ElseIf style.GridColumnStyles.Count = 0 AndAlso mGridColumns(style).Length > 0 Then
                        style.GridColumnStyles.AddRange(mGridColumns(style))
                        grid.SetDataBinding(grid.DataSource, grid.DataMember)
                    End If
                Next
            Else
                KeepGridColumns(c)
            End If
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
    Private mTyped As New Dictionary(Of Control, String)

    Private Sub BoundTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim c As Control = CType(sender, Control)
        Dim b As Binding = c.DataBindings("Text")
        If sender Is mKeyDown Then
            mTyped(c) = c.Text
            If IsEditing() AndAlso b.BindingManagerBase Is mBM AndAlso mBM.Position >= 0 AndAlso mBM.Position < mBM.Count Then
                Dim dr As DataRow = CType(mBM.Current, DataRowView).Row
                If dr.RowState <> DataRowState.Detached Then dr.BeginEdit()
            End If
        Else
            mTyped.Remove(c)
        End If
        If sender Is mKeyDown OrElse Not IsEditing() OrElse b Is Nothing OrElse Not b.BindingManagerBase Is mBM OrElse mBM.Position < 0 Then Exit Sub
        If c.Text = Convert.ToString(CType(mBM.Current, DataRowView)(b.BindingMemberInfo.BindingField)) Then Exit Sub
        Dim typed As New List(Of KeyValuePair(Of Control, String))(mTyped)
        Try
            b.WriteValue()
        Catch ex As Exception
        End Try
        ' The row's change has put its values back into the other boxes: what was typed there goes
        ' in too, as .NET's EndCurrentEdit takes every changed box (frmQBF260's date, typed, then
        ' numbered by the number box's check, would else be saved as the old date).
        For Each t As KeyValuePair(Of Control, String) In typed
            t.Key.Text = t.Value
            BoundTextChanged(t.Key, EventArgs.Empty)
        Next
    End Sub

    ' .NET keeps the current row in its edit while its boxes are typed into, and its EndCurrentEdit
    ' takes what was typed and not yet taken before it ends that edit; Mono's only ends an edit. So
    ' typing begins the row's edit (BoundTextChanged), and what was typed goes in when the edit
    ' ends. frmQBF240's check of a typed bill number saves the row at once: without this the save
    ' would put the old number back into the box.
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
        For Each c As Control In parent.Controls
            AddHandler c.DataBindings.CollectionChanged, AddressOf BindingAdded
            WatchBindings(c)
        Next
    End Sub

    Private Sub BindingAdded(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        Dim b As Binding = TryCast(e.Element, Binding)
        ' .NET takes a bound control's value into the row only when it has changed; Mono takes it
        ' whenever the control is validated, and a date picker that the row's new date has not
        ' reached (frmQBF260's, when Save validates every field) would put the old date back. The
        ' forms copy a picked date into the date box, which takes it into the row.
        If TypeOf b Is Binding AndAlso TypeOf b.Control Is DateTimePicker AndAlso OnMono Then b.DataSourceUpdateMode = DataSourceUpdateMode.Never
        If b Is Nothing OrElse Not TypeOf b.DataSource Is DataSet OrElse b.DataSource Is mPrepared Then Exit Sub
        mPrepared = CType(b.DataSource, DataSet)
        For Each rel As DataRelation In mPrepared.Relations
            Dim member As String = rel.ParentTable.TableName & "." & rel.RelationName
            Dim passing As DataRow = Nothing
            If rel.ParentTable.Rows.Count = 0 Then
                passing = rel.ParentTable.NewRow()
                rel.ParentTable.Rows.Add(passing)
            End If
            Dim detail As BindingManagerBase = Me.BindingContext(mPrepared, member)
            Dim t As Type = detail.GetType()
            Dim master As Object = GetMember(t, "parent", detail)
            Dim prop As ComponentModel.PropertyDescriptor = TryCast(GetMember(t, "prop_desc", detail), ComponentModel.PropertyDescriptor)
            Dim moved As Reflection.MethodInfo = t.GetMethod("parent_PositionChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim setSource As Reflection.MethodInfo = GetType(CurrencyManager).GetMethod("SetDataSource", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If TypeOf master Is BindingManagerBase AndAlso Not prop Is Nothing AndAlso Not moved Is Nothing AndAlso Not setSource Is Nothing Then
                Dim m As BindingManagerBase = CType(master, BindingManagerBase)
                RemoveHandler m.PositionChanged, CType([Delegate].CreateDelegate(GetType(EventHandler), detail, moved), EventHandler)
                Dim follow As Action = Sub() If m.Position >= 0 AndAlso m.Position < m.Count Then setSource.Invoke(detail, New Object() {prop.GetValue(m.Current)})
                AddHandler m.PositionChanged, Sub(s As Object, a As EventArgs) follow()
                ' Its lines are also those of the key the current master row takes (a new bill or
                ' purchase gets its number after Add has made it current): new lines take that key.
                Dim relation As DataRelation = rel
                AddHandler rel.ParentTable.ColumnChanged, Sub(s As Object, a As DataColumnChangeEventArgs)
                                                              If Array.IndexOf(relation.ParentColumns, a.Column) >= 0 AndAlso m.Position >= 0 AndAlso m.Position < m.Count AndAlso CType(m.Current, DataRowView).Row Is a.Row Then follow()
                                                          End Sub
            End If
            If Not passing Is Nothing Then rel.ParentTable.Rows.Remove(passing)
        Next
    End Sub

    Private Shared Function GetMember(ByVal t As Type, ByVal name As String, ByVal target As Object) As Object
        Dim f As Reflection.FieldInfo = t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If f Is Nothing Then Return Nothing
        Return f.GetValue(target)
    End Function

    ' Writes the DataSet's pending changes through the IDAL; on failure shows why and keeps them.
    Private Function UpdateDataBase(ByVal mode As FormActionMode) As Boolean
        Dim ok As Boolean
        Dim msg As String
        Try
            Select Case mode
                Case FormActionMode.Add
                    ok = mDAL.AddData(mDS)
                Case FormActionMode.Modify
                    ok = mDAL.ModifyData(mDS)
                Case Else
                    ok = mDAL.DeleteData(mDS)
            End Select
            msg = mDAL.ErrorMessage
        Catch ex As Exception
            msg = ex.Message
        End Try
        If ok Then
            mDS.AcceptChanges()
        Else
            ShowErrorMessage(msg)
        End If
        Return ok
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
        Dim early As Control = Me.ActiveControl
        If Not Me.DesignMode AndAlso Not early Is Nothing Then
            Dim checks As Boolean = early.CausesValidation
            early.CausesValidation = False
            Me.SelectNextControl(Nothing, True, True, True, False)
            early.CausesValidation = checks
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
                Dim row As DataRow = CType(mBM.Current, DataRowView).Row
                For Each rel As DataRelation In row.Table.ChildRelations
                    For Each child As DataRow In row.GetChildRows(rel)
                        child.Delete()
                    Next
                Next
                row.Delete()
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
            ' The line being typed goes into its table first: validating the fields writes the
            ' master row, which drops a new line still in its edit.
            Dim detail As BindingManagerBase = DetailManager()
            If Not detail Is Nothing Then detail.EndCurrentEdit()
            ' Validating every field also runs the checks of the one in hand, which a toolbar click
            ' does not leave, and writes the fields' values into the row.
            If Not Me.ValidateChildren() Then Exit Sub
            ' Mono's EndCurrentEdit takes no values from the controls, so labels the form has set
            ' (frmQBF240's stage dates) are written here, as .NET's EndCurrentEdit would.
            For Each b As Binding In mBM.Bindings
                If TypeOf b.Control Is Label AndAlso b.Control.Text <> Convert.ToString(CType(mBM.Current, DataRowView)(b.BindingMemberInfo.BindingField)) Then b.WriteValue()
            Next
            mBM.EndCurrentEdit()
            ' A required column left blank counts as empty: a box writes "" where nothing was typed.
            Dim cur As DataRowView = CType(mBM.Current, DataRowView)
            For Each col As DataColumn In cur.Row.Table.Columns
                If Not col.AllowDBNull AndAlso Not col.AutoIncrement AndAlso Convert.ToString(cur(col.ColumnName)).Trim = "" Then Throw New NoNullAllowedException("Column '" & col.ColumnName & "' does not allow nulls.")
            Next
            If Not detail Is Nothing Then detail.EndCurrentEdit()
        Catch ex As NoNullAllowedException
            ' The message names the column: Column 'RankName' does not allow nulls.
            Dim parts() As String = ex.Message.Split("'"c)
            ShowMessageNoNullAllowed(IIf(parts.Length >= 3, parts(1), ex.Message))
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
        Dim detail As BindingManagerBase = DetailManager()
        If Not detail Is Nothing Then detail.CancelCurrentEdit()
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

    ''' <summary>Writes the master table to a CSV file, which Excel opens.</summary>
    Private Sub DoExcel(ByVal sender As Object, ByVal e As EventArgs)
        Dim dlg As New SaveFileDialog
        dlg.Filter = "CSV (*.csv)|*.csv"
        dlg.FileName = mMaster & ".csv"
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim table As DataTable = mDS.Tables(mMaster)
        Dim text As New System.Text.StringBuilder
        Dim cells As New List(Of String)
        For Each col As DataColumn In table.Columns
            cells.Add(col.ColumnName)
        Next
        For i As Integer = -1 To table.Rows.Count - 1
            If i >= 0 Then
                If table.Rows(i).RowState = DataRowState.Deleted Then Continue For
                cells.Clear()
                For Each col As DataColumn In table.Columns
                    cells.Add(Convert.ToString(table.Rows(i)(col)))
                Next
            End If
            For j As Integer = 0 To cells.Count - 1
                cells(j) = """" & cells(j).Replace("""", """""") & """"
            Next
            text.AppendLine(String.Join(",", cells.ToArray()))
        Next
        System.IO.File.WriteAllText(dlg.FileName, text.ToString(), New System.Text.UTF8Encoding(True))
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
        Dim fresh As DataSet = mDAL.CreateDataSet()
        mDS.Clear()
        mDS.Merge(fresh)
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
        Dim editing As Boolean = IsEditing()
        If TypeOf ctl Is DataGrid Then
            Dim grid As DataGrid = CType(ctl, DataGrid)
            If grid.DataMember.IndexOf("."c) >= 0 Then
                SetGridReadOnly(grid, mMode <> FormActionMode.Modify)
            Else
                SetGridReadOnly(grid, True)
                grid.Enabled = Not editing
            End If
            Exit Sub
        End If
        For Each c As Control In ctl.Controls
            If TypeOf c Is TextBoxBase Then
                ' A box the designer made read-only (a total) stays so.
                If Not mTextBoxes.ContainsKey(c) Then mTextBoxes(c) = CType(c, TextBoxBase).ReadOnly
                CType(c, TextBoxBase).ReadOnly = mTextBoxes(c) OrElse Not editing
            ElseIf TypeOf c Is ComboBox AndAlso IsRecordChooser(CType(c, ComboBox)) Then
                c.Enabled = (mMode <> FormActionMode.Add)
            ElseIf TypeOf c Is ComboBox OrElse TypeOf c Is CheckBox OrElse TypeOf c Is RadioButton OrElse TypeOf c Is DateTimePicker OrElse TypeOf c Is ucDropButton Then
                c.Enabled = editing
            ElseIf TypeOf c Is DataGrid OrElse TypeOf c Is GroupBox OrElse TypeOf c Is Panel OrElse TypeOf c Is TabControl Then
                SetControlEnabled(c)
            End If
        Next
    End Sub

    ' Read-only goes on the grid's table styles where it has them: Mono's DataGrid fails with
    ' DataGrid.ReadOnly when a detail grid's master row moves from one without lines to one with.
    Private Sub SetGridReadOnly(ByVal grid As DataGrid, ByVal value As Boolean)
        If grid.TableStyles.Count = 0 Then
            grid.ReadOnly = value
        Else
            For Each style As DataGridTableStyle In grid.TableStyles
                style.ReadOnly = value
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
        For Each c As Control In container.Controls
            If TypeOf c Is TextBox Then
                Dim tb As TextBox = CType(c, TextBox)
                Dim b As Binding = tb.DataBindings("Text")
                If Not b Is Nothing AndAlso TypeOf b.DataSource Is DataSet Then
                    Dim table As DataTable = CType(b.DataSource, DataSet).Tables(b.BindingMemberInfo.BindingPath)
                    If Not table Is Nothing AndAlso table.Columns.Contains(b.BindingMemberInfo.BindingField) Then
                        Dim length As Integer = table.Columns(b.BindingMemberInfo.BindingField).MaxLength
                        If length > 0 Then tb.MaxLength = length
                    End If
                End If
                RemoveHandler tb.Enter, AddressOf SelectAllOnEnter
                AddHandler tb.Enter, AddressOf SelectAllOnEnter
            ElseIf TypeOf c Is GroupBox OrElse TypeOf c Is Panel OrElse TypeOf c Is TabControl Then
                SetTextBoxSelectionLength(c)
            End If
        Next
    End Sub

    Private Sub SelectAllOnEnter(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>The look of a list grid: read-only, no relation links, banded rows.</summary>
    Protected Sub SetGridUIFormat(ByVal grid As DataGrid)
        SetGridReadOnly(grid, True)
        grid.AllowNavigation = False
        grid.AlternatingBackColor = Color.FromArgb(235, 242, 252)
        For Each style As DataGridTableStyle In grid.TableStyles
            style.AlternatingBackColor = grid.AlternatingBackColor
        Next
    End Sub

#End Region

End Class
