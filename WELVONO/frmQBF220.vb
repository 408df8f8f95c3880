' Maintains one item record of the QBF220 table on a data-bound form, together with a list of
' pictures stored for the current item. RunLoadData builds the item dataset, binds each text box
' in GroupBox1 to a column named after the box, and hands the dataset to the base form. Moving
' bmMaster to another item calls LoadPicture, which rebuilds the image dataset and rebinds cm and
' the picture controls. The picture buttons fill ByteBuffer from a file or from a merged image,
' and AutoUpDateImage inserts or updates it according to CurrImageUpdate; ShowIndicator then draws
' it scaled. ByteBuffer, bmp and CurrImageUpdate are shared by these handlers, so the add paths
' must set ForAdd before BrowDialog and restore ForEdit after it.
Imports WINBase
Imports QBIDDAL
Imports SQLHelper
Imports TelveNor
Imports QBIDPub
Imports System.ComponentModel

Public Class frmQBF220

#Region "Global Variables"
    ''' <summary>
    ''' Shared by every instance of this form, so the thread started by the latest Load is the one
    ''' that Closing sees.
    ''' </summary>
    Private Shared newThread As System.Threading.Thread
    Private bmp As System.Drawing.Bitmap
    ''' <summary>
    ''' Raw bytes of the picture last read from a file, from the merge editor or from the current
    ''' image row. ShowIndicator, AutoUpDateImage and butExport_Click all read it, so its content
    ''' depends on whichever handler ran last.
    ''' </summary>
    Private ByteBuffer As Byte()
    ''' <summary>
    ''' Chooses the branch in AutoUpDateImage: ForAdd inserts a new image row, and ForEdit updates
    ''' the row at cm.Position.
    ''' </summary>
    Public Enum ImageUpdate As Short
        ForAdd = 0
        ForEdit = 1
    End Enum
    ''' <summary>
    ''' Starts as ForEdit. The add and edit handlers switch it to ForAdd only around BrowDialog and
    ''' then set it back.
    ''' </summary>
    Private CurrImageUpdate As ImageUpdate = ImageUpdate.ForEdit
    ''' <summary>
    ''' WithEvents, so assigning a new manager in RunLoadData rewires bmMaster_PositionChanged to
    ''' it.
    ''' </summary>
    Private WithEvents bmMaster As BindingManagerBase
    ''' <summary>
    ''' Points at the QBFImage rows of the current item and is replaced on every LoadPicture.
    ''' Because the field is WithEvents, cm_PositionChanged follows each new manager.
    ''' </summary>
    Private WithEvents cm As CurrencyManager
#End Region
#Region "Private Variables"
    ''' <summary>
    ''' RunLookupData sets its BegID, EndID, ItemName, BrandName and CategoryName properties before
    ''' RunLoadData calls CreateDataSet again.
    ''' </summary>
    Private objQBF220 As New QBF220
    Private dsQBF220 As DataSet
    Private objQBFImage As New QBFImage
    ''' <summary>
    ''' Rebuilt on each LoadPicture. cm and the image bindings always refer to the instance created
    ''' by the latest call.
    ''' </summary>
    Private dsQBFImage As dsQBFImage
    Private objGetData As New GetData
#End Region

#Region "Private Sub Procedures"
    'MM: 表單載入時執行的動作
    Private Sub frmQBF220_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '//MM: 填入數字數的佔位字元
        SetTextBoxSelectionLength(GroupBox1)
        ' Runs the row-count check for the Add button on a separate thread, so Load returns
        ' without waiting for it.
        Dim ThreadProc As New System.Threading.ThreadStart(AddressOf BackgroundProcess)
        newThread = New System.Threading.Thread(ThreadProc)
        newThread.Start()
    End Sub
    ''' <summary>
    ''' Runs only while the base form reports the Add button as disabled. The button is hidden when
    ''' the loaded table has more than 10 rows, so 11 rows hides it and 10 rows does not. The thread
    ''' then ends itself with Abort.
    ''' </summary>
    Private Sub BackgroundProcess()
        'MM: Delay check of Add Button if rows count > 10
        If Not Me.AddButtonEnabled Then
            If dsQBF220.Tables(0).Rows.Count > 10 Then
                Me.InitButtonHide(ButtonType.Add)
            End If
        End If
        newThread.Abort()
    End Sub

    Private Sub txIsShowImage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txIsShowImage.TextChanged
        ' Only the text "true", in any letter case, checks the box. For example "True" checks it,
        ' while "1" or an empty text clears it.
        Me.chk.Checked = (Me.txIsShowImage.Text.ToLower = "true")
    End Sub

    Private Sub txItemNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txItemNo.Validating
        ' No check runs in UnAction, Remove or Init. In Modify it runs only when the dataset or
        ' the code box has pending changes; Add and all other modes always check.
        Select Case CurrActionMode
            Case FormActionMode.UnAction, FormActionMode.Remove, FormActionMode.Init
                Exit Sub
            Case FormActionMode.Modify
                If Not Me.dsQBF220.HasChanges AndAlso Not txItemNo.Modified Then Exit Sub
            Case Else
        End Select
        Dim OriValue, CurrValue As String
        Dim CurrRow As Integer
        ' Upper-casing both sides makes the comparison ignore case, so "ab12 " is compared as
        ' "AB12".
        CurrValue = UCase(txItemNo.Text.Trim)
        If CurrValue <> "" Then
            Dim MatchValue As Boolean
            ' Outside Add, a code equal to the stored code of the current row is left as it is. A
            ' DBNull stored code leaves MatchValue False, so the duplicate check still runs.
            If Not Me.CurrActionMode = FormActionMode.Add Then
                CurrRow = bmMaster.Position
                If Not TypeOf dsQBF220.Tables("QBF220").Rows(CurrRow)("ItemNo") Is DBNull Then
                    OriValue = UCase(dsQBF220.Tables("QBF220").Rows(CurrRow).Item("ItemNo")).ToString.Trim
                    MatchValue = (CurrValue = OriValue)
                End If
                If MatchValue Then Exit Sub
            End If
            Dim flg As Boolean
            ' A False result is taken to mean that the code already exists.
            flg = objQBF220.CheckDuplicate(CurrValue)
            If Not flg Then
                ShowErrorMessage("商品代號輸入重覆")
                ' On a duplicate, Modify cancels the whole pending edit of the row, which restores
                ' every bound field, while Add only clears the code box. e.Cancel keeps the focus
                ' on the box.
                If Not Me.CurrActionMode = FormActionMode.Add Then
                    bmMaster.CancelCurrentEdit()
                Else
                    txItemNo.Text = ""
                End If
                e.Cancel = True
                Exit Sub
            Else
            End If
        Else
            ' An empty code is not rejected. AddItemNo("") supplies a code, which then replaces
            ' the empty text.
            CallAddItemNo("")
        End If
    End Sub

    ''' <summary>
    ''' One handler serves three code boxes and picks its branch by the control name. Each branch
    ''' looks up the name for the code, shows it in the label, or clears the box and keeps the focus
    ''' when no name is found. An empty box only clears its label. The typed code is not upper-cased
    ''' but the stored one is, so stored "A1" and typed "a1" differ and cause a lookup.
    ''' </summary>
    Private Sub txCategoryNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txCategoryNo.Validating, txBrandNo.Validating, txSupplierID.Validating
        Select Case CurrActionMode
            Case FormActionMode.UnAction, FormActionMode.Init
                Exit Sub
            Case Else
        End Select
        Dim CurrentFld, CodeValue, FldValue, OriValue As String
        Dim CurrRow As Integer
        ' Position of the current item row, used to read the stored code for the unchanged-value
        ' test.
        CurrRow = bmMaster.Position
        CodeValue = ""
        OriValue = ""
        CodeValue = DirectCast(sender, TextBox).Text
        ' Any exception inside is caught and shown, and focus is held on the box.
        Try
            CurrentFld = sender.name
            If CurrentFld = "txCategoryNo" Then
                If txCategoryNo.Text <> "" Then
                    If Not Me.CurrActionMode = FormActionMode.Add Then
                        If Not TypeOf dsQBF220.Tables("QBF220").Rows(CurrRow)("CategoryNo") Is DBNull Then
                            OriValue = UCase(dsQBF220.Tables("QBF220").Rows(CurrRow).Item("CategoryNo")).ToString
                        End If
                        If CodeValue = OriValue Then Exit Sub
                    End If
                    ' An empty result from GetDataValue is treated as no matching code.
                    FldValue = objGetData.GetDataValue(CodeValue, "CategoryName", "CategoryNo")
                    If FldValue <> "" Then
                        txCategoryNo.Text = CodeValue
                        lblCategoryName.Text = FldValue
                    Else
                        MessageBox.Show("無此類別代號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txCategoryNo.Text = ""
                        e.Cancel = True
                    End If
                Else
                    lblCategoryName.Text = ""
                End If
            ElseIf CurrentFld = "txBrandNo" Then
                If txBrandNo.Text <> "" Then
                    If Not Me.CurrActionMode = FormActionMode.Add Then
                        If Not TypeOf dsQBF220.Tables("QBF220").Rows(CurrRow)("BrandNo") Is DBNull Then
                            OriValue = UCase(dsQBF220.Tables("QBF220").Rows(CurrRow).Item("BrandNo")).ToString
                        End If
                        If CodeValue = OriValue Then Exit Sub
                    End If
                    FldValue = objGetData.GetDataValue(CodeValue, "BrandName", "BrandNo")
                    If FldValue <> "" Then
                        txBrandNo.Text = CodeValue
                        lblBrandName.Text = FldValue
                    Else
                        MessageBox.Show("無此品牌代號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txBrandNo.Text = ""
                        e.Cancel = True
                    End If
                Else
                    lblBrandName.Text = ""
                End If
            ElseIf CurrentFld = "txSupplierID" Then
                If txSupplierID.Text <> "" Then
                    If Not Me.CurrActionMode = FormActionMode.Add Then
                        If Not TypeOf dsQBF220.Tables("QBF220").Rows(CurrRow)("SupplierID") Is DBNull Then
                            OriValue = UCase(dsQBF220.Tables("QBF220").Rows(CurrRow).Item("SupplierID")).ToString
                        End If
                        If CodeValue = OriValue Then Exit Sub
                    End If
                    FldValue = objGetData.GetDataValue(CodeValue, "SupplierName", "SupplierID")
                    If FldValue <> "" Then
                        txSupplierID.Text = CodeValue
                        lblSupplierName.Text = FldValue
                    Else
                        MessageBox.Show("無此廠商代號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txSupplierID.Text = ""
                        e.Cancel = True
                    End If
                Else
                    lblSupplierName.Text = ""
                End If
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
            e.Cancel = True
        End Try
    End Sub

    Private Sub txCategoryNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txCategoryNo.KeyDown
        Dim OpenForm As frmQBF200
        Select Case e.KeyCode
            ' F10 opens frmQBF200 modally and disposes it afterwards. Nothing is read back from it
            ' here.
            Case Keys.F10
                OpenForm = New frmQBF200
                OpenForm.ShowDialog()
                OpenForm.Dispose()
            Case Else
        End Select
    End Sub

    Private Sub butFindNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindNo.Click
        ' butFindNo is visible only in Add mode. It passes the current text to AddItemNo as the
        ' criterion.
        CallAddItemNo(txItemNo.Text)
    End Sub

#End Region
    'MM: 表單關閉時，也關閉相關的 Thread
    Private Sub frmQBF220_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' newThread stays Nothing if Load never ran, so the check guards the IsAlive call.
        If Not newThread Is Nothing Then
            'MM: 判斷執行緒是否還在運作中
            If newThread.IsAlive Then
                'MM: 終止執行緒
                newThread.Abort()
            End If
        End If
    End Sub
    Private Sub CallAddItemNo(ByVal strCrierial As String)
        ' The text from AddItemNo always replaces the code box, whatever criterion was passed in.
        Me.txItemNo.Text = objQBF220.AddItemNo(strCrierial)
    End Sub
    Private Sub SaveMasterData()
        ' Pushes pending control values into the row before UpdateMaster reads the dataset. Only
        ' on success are the row states accepted and the action mode changed; on failure the row
        ' keeps its changes.
        Me.bmMaster.EndCurrentEdit()
        If objQBF220.UpdateMaster(dsQBF220) Then
            Me.dsQBF220.AcceptChanges()
            Me.ChangeActionMode()
        Else
        End If
    End Sub
#Region "Override Sub Procedures"
    '//MM: RunLoadData： 載入資料
    Protected Overrides Sub RunLoadData()
        ' Each call replaces the dataset, so every binding below is cleared and rebuilt against
        ' the new instance.
        Me.dsQBF220 = objQBF220.CreateDataSet
        '建立 data binding
        Dim tb As TextBox
        Dim ctl As Object
        Dim CtrlTypeName As String
        ' Each TextBox in GroupBox1 is bound to the column named by its name minus the first two
        ' letters, so "txItemNo" binds to "ItemNo". A new box must follow this naming or the
        ' binding fails.
        For Each ctl In GroupBox1.Controls
            CtrlTypeName = UCase(ctl.GetType.Name)
            If CtrlTypeName = "TEXTBOX" Then
                tb = CType(ctl, TextBox)
                tb.DataBindings.Clear()
                tb.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsQBF220, "QBF220." & Mid(tb.Name, 3)))
            End If
        Next
        ' Uses the same data source and "QBF220" member as the text boxes. cboID therefore shares
        ' their binding manager, and choosing a code moves the current row.
        cboID.DataSource = dsQBF220
        cboID.DisplayMember = "QBF220.ItemNo"
        cboID.ValueMember = "QBF220.ItemNo"
        lblCategoryName.DataBindings.Clear()
        lblCategoryName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsQBF220, "QBF220.CategoryName"))
        lblBrandName.DataBindings.Clear()
        lblBrandName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsQBF220, "QBF220.BrandName"))
        lblSupplierName.DataBindings.Clear()
        lblSupplierName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.dsQBF220, "QBF220.SupplierName"))
        '設定 data binding 未後續顯示處設定初值
        Dim OnetbTable As System.Data.DataTable = Me.dsQBF220.Tables("QBF220")
        ' Defaults let rows created by Add show empty strings and zeros in the bound boxes instead
        ' of DBNull. IsShowImage starts at 0, which leaves chk unchecked.
        With OnetbTable
            .Columns("ItemSize").DefaultValue = ""
            .Columns("Unit").DefaultValue = ""
            .Columns("SalePrice").DefaultValue = 0
            .Columns("IsShowImage").DefaultValue = 0
            .Columns("Description").DefaultValue = ""
            .Columns("Notes").DefaultValue = ""
        End With
        OnetbTable = Nothing
        ' Taken after the bindings exist, so this is the manager they use. Its PositionChanged
        ' drives LoadPicture.
        Me.bmMaster = Me.BindingContext(Me.dsQBF220, "QBF220")
        ' txItemNo is bound to the current row by now, so LoadPicture reads the right item code.
        LoadPicture()
        MyBase.InitDataAccessObject(Me.dsQBF220, "QBF220", Me.objQBF220)
        Me.txItemNo.Focus()
    End Sub
    Protected Overrides Sub RunAfterAdd()
        ' After the base form adds a row, a new item code is generated and the focus goes to the
        ' code box.
        CallAddItemNo("")
        Me.txItemNo.Focus()
    End Sub
    'MM: 顯示未輸入資料錯誤息
    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim CHColName As String
        Dim objErrorCatch As New ErrorCatch
        ' Translates the column id into its display name through ErrorCatch before the base form
        ' shows the message.
        CHColName = objErrorCatch.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(CHColName)
    End Sub
    Protected Overrides Sub RunControlEnabled()
        MyBase.SetControlEnabled(Me.GroupBox1)
        ' chk follows the ReadOnly state that SetControlEnabled gave its hidden text box. cboID is
        ' disabled during Add, and butFindNo is shown only during Add.
        chk.Enabled = Not txIsShowImage.ReadOnly
        cboID.Enabled = (Not Me.CurrActionMode = FormActionMode.Add)
        butFindNo.Visible = Me.CurrActionMode = FormActionMode.Add
        SetPanelEnabled()
    End Sub
    Protected Overrides Sub RunLookupData()
        Dim objForm As frmQBF220Query
        Dim flg As DialogResult
        objForm = New frmQBF220Query
        flg = objForm.ShowDialog
        ' The criteria are copied only on OK. RunLoadData runs either way, so Cancel reloads with
        ' the previous criteria.
        If flg = DialogResult.OK Then
            With objQBF220
                .BegID = objForm.BegID
                .EndID = objForm.EndID
                .ItemName = objForm.ItemName
                .BrandName = objForm.BrandName
                .CategoryName = objForm.CategoryName
            End With
        Else
        End If
        objForm.Dispose()
        Me.RunLoadData()
    End Sub
    Protected Overrides Sub RunPrintReport()
        Dim objfrm As New frmQBF220Dlg
        objfrm.ShowDialog()
        objfrm.Dispose()
    End Sub
    Protected Overrides Sub RunBeforeModify()
        ' Entering Modify enables saving of the current picture.
        butSaveImage.Enabled = True
    End Sub

#End Region
#Region " MM: 新增的程式碼 "
    ''' <summary>
    ''' Six picker buttons share this handler, and a mouse press opens the matching pick list.
    ''' </summary>
    Private Sub cboCategoryNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles cboQBF220Notes.MouseDown, cboCategoryNo.MouseDown, cboBrandNo.MouseDown, cboSupplierID.MouseDown, cboItemName.MouseDown, cboQBF220Unit.MouseDown
        ShowSelectForm(sender)
    End Sub
    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim objForm As QBIDPub.frmSelectData
        Dim PopLeft, PopTop As Integer
        Dim CurrentFld, FieldCode As String
        ' Screen position is the sum of the form, group box and control locations. The left edge
        ' always lines up with txItemName, and the Notes list is placed from txItemName's row
        ' instead of its own.
        PopLeft = 3 + Me.Location.X + GroupBox1.Location.X + txItemName.Location.X
        PopTop = 0
        CurrentFld = sender.name
        If CurrentFld = "cboQBF220Notes" Then
            PopTop = 23 + Me.Location.Y + GroupBox1.Location.Y + txItemName.Location.Y + sender.Height
        Else
            PopTop = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        End If
        ' The list key is the control name minus its first three letters, so "cboCategoryNo"
        ' becomes "CategoryNo".
        objForm = New QBIDPub.frmSelectData(PopLeft, PopTop, Mid(sender.name, 4))
        objForm.SetParentForm = Me
        FieldCode = sender.name
        ' Each branch clears OriDataID, shows the list modally and writes back only on OK with a
        ' nonempty DataID. Unit and Notes take DataID, ItemName takes DataName, and the three code
        ' boxes take DataID with DataName in their label. Focusing the box lets its Validating run
        ' when the focus leaves.
        If FieldCode = "cboQBF220Unit" Then
            objForm.OriDataID = ""
            If objForm.ShowDialog = DialogResult.OK Then
                If objForm.DataID <> "" Then
                    txUnit.Text = objForm.DataID
                    txUnit.Focus()
                End If
            End If
        ElseIf FieldCode = "cboItemName" Then
            objForm.OriDataID = ""
            If objForm.ShowDialog = DialogResult.OK Then
                If objForm.DataID <> "" Then
                    txItemName.Text = objForm.DataName
                    txItemName.Focus()
                End If
            End If
        ElseIf FieldCode = "cboCategoryNo" Then
            objForm.OriDataID = ""
            If objForm.ShowDialog = DialogResult.OK Then
                If objForm.DataID <> "" Then
                    txCategoryNo.Text = objForm.DataID
                    lblCategoryName.Text = objForm.DataName
                    txCategoryNo.Focus()
                End If
            End If
        ElseIf FieldCode = "cboBrandNo" Then
            objForm.OriDataID = ""
            If objForm.ShowDialog = DialogResult.OK Then
                If objForm.DataID <> "" Then
                    txBrandNo.Text = objForm.DataID
                    lblBrandName.Text = objForm.DataName
                    txBrandNo.Focus()
                End If
            End If
        ElseIf FieldCode = "cboSupplierID" Then
            objForm.OriDataID = ""
            If objForm.ShowDialog = DialogResult.OK Then
                If objForm.DataID <> "" Then
                    txSupplierID.Text = objForm.DataID
                    lblSupplierName.Text = objForm.DataName
                    txSupplierID.Focus()
                End If
            End If
        ElseIf FieldCode = "cboQBF220Notes" Then
            objForm.OriDataID = ""
            If objForm.ShowDialog = DialogResult.OK Then
                If objForm.DataID <> "" Then
                    txNotes.Text = objForm.DataID
                    txNotes.Focus()
                End If
            End If
        End If
        ' Disposed after every branch, including when no branch matched.
        objForm.Dispose()
    End Sub


    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        txIsShowImage.Text = chk.Checked
        SetPanelEnabled()
        LoadPicture()
    End Sub
    Private Sub SetPanelEnabled()
        ' The panel is usable only while chk is checked and the mode is Modify, Add or Query. In
        ' Add and Query the save button is turned off, while Modify leaves it as RunBeforeModify
        ' set it.
        If chk.Checked Then
            Me.Panel1.Enabled = Me.CurrActionMode = FormActionMode.Modify Or _
                                Me.CurrActionMode = FormActionMode.Add Or _
                                Me.CurrActionMode = FormActionMode.Query
            If Me.Panel1.Enabled Then
                If Me.CurrActionMode <> FormActionMode.Modify Then
                    Me.butSaveImage.Enabled = False
                End If
            End If
        Else
            Me.Panel1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Yes opens the merge editor and returns its image as PNG bytes; No returns the chosen file's
    ''' bytes unchanged. The extension goes to lblFileName, so "photo.jpg" gives "jpg", a name with
    ''' no dot gives "", and the merge path gives "png". Cancelling either dialog returns Nothing.
    ''' </summary>
    Private Function ReadFile() As Byte()
        If MessageBox.Show("圖片是否需先打印簽章或調整？若是請按【是】；若要直接開啟實體檔案請按【否】", _
                "訊息", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim myStream As System.IO.Stream
                Dim filelength As Long
                Dim imgPath As String = Me.OpenFileDialog1.FileName
                Dim imgExtension As String = ""

                '取副檔名
                If imgPath.LastIndexOf(".") > -1 Then
                    imgExtension = imgPath.Substring(imgPath.LastIndexOf(".") + 1)
                End If
                Me.lblFileName.Text = imgExtension

                myStream = OpenFileDialog1.OpenFile()
                If Not (myStream Is Nothing) Then
                    '讀取檔案長度
                    filelength = myStream.Length
                    'Create a byte array of file stream length
                    ReDim ByteBuffer(CType(filelength, Integer) - 1)
                    'Read block of bytes from stream into the byte array
                    myStream.Read(ByteBuffer, 0, CType(filelength, Integer))
                    myStream.Close()
                    Return ByteBuffer
                Else
                End If
            End If
        Else
            Dim FormImageMerge As New ImageMerge.Form1("QBF220")
            If FormImageMerge.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.PictureBox1.Image = FormImageMerge.Image
                ' This local bmp hides the field of the same name inside this block.
                Dim bmp As Image = Me.PictureBox1.Image
                Dim ms As New System.IO.MemoryStream()
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)

                Me.lblFileName.Text = "png"

                ByteBuffer = ms.ToArray
                FormImageMerge.Dispose()
                Return ByteBuffer
            Else
                FormImageMerge.Dispose()
            End If
        End If

    End Function

    'MM: 新增圖片
    Private Sub butAddImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddImage.Click
        ' In Add mode the item row is saved first, as the existing note says, so the picture is
        ' stored against a saved item code.
        If Me.CurrActionMode = FormActionMode.Add Then
            'MM: 強迫存檔，以回復資料編號。
            SaveMasterData()
            ChangeImageButton(True)
        Else
            ChangeImageButton(True)
            rtb.Text = ""
        End If
        ' Only this call to BrowDialog inserts. ForEdit is restored at once so later saves update
        ' the current row.
        Me.CurrImageUpdate = ImageUpdate.ForAdd
        BrowDialog()
        Me.CurrImageUpdate = ImageUpdate.ForEdit
    End Sub
    '控制所有Image Button enabled
    Private Sub ChangeImageButton(ByVal myState As Boolean)
        ' True enables saving and cancelling of a pending picture and disables delete and preview;
        ' False does the reverse.
        butSaveImage.Enabled = myState
        butCancel.Enabled = myState
        butDeleteImage.Enabled = Not myState
        butPreview.Enabled = Not myState
    End Sub
    'butBrow_Click: 圖片更新
    Private Sub butBrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditImage.Click
        ' With no image rows there is nothing to update, so editing becomes an insert.
        If cm.Position < 0 Then
            Me.CurrImageUpdate = ImageUpdate.ForAdd
        End If
        BrowDialog()
        butSaveImage.Enabled = True
        Me.CurrImageUpdate = ImageUpdate.ForEdit
    End Sub
    ''' <summary>
    ''' Decoding the bytes into a Bitmap fails for non-image data before anything is stored.
    ''' AutoUpDateImage(False) then saves without a success message. Any exception from reading or
    ''' decoding ends in the single load-failure message.
    ''' </summary>
    Private Sub BrowDialog()
        Try
            ByteBuffer = ReadFile()
            Dim ms As New System.IO.MemoryStream(ByteBuffer)
            bmp = New Bitmap(ms)
            Me.PictureBox1.Image = bmp

            '自動更新
            AutoUpDateImage(False)
        Catch
            MsgBox("無法載入圖檔！！", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "訊息")
        End Try
    End Sub
    '儲存圖片至資料庫
    Private Sub butSaveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveImage.Click
        AutoUpDateImage()
        ChangeImageButton(False)
    End Sub
    ''' <summary>
    ''' ForAdd inserts the bytes with the item code, the rtb description and the extension, then
    ''' reloads and moves to cm.Count; the manager limits that to the last row. ForEdit updates the
    ''' row at cm.Position by its SEQ value, then reloads and returns to the same index.
    ''' </summary>
    Private Sub AutoUpDateImage(Optional ByVal ShowMSG As Boolean = True)
        Try
            If Me.CurrImageUpdate = ImageUpdate.ForAdd Then
                '新增影像
                If objQBFImage.InsertImage(Me.txItemNo.Text.Trim, ByteBuffer, Me.rtb.Text, Me.lblFileName.Text) Then
                    If ShowMSG Then MessageBox.Show("圖片儲存成功!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    '新增成功後
                    LoadPicture()
                    cm.Position = cm.Count
                Else
                    '新增失敗
                    MessageBox.Show("圖片儲存失敗!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                '空影像
                If cm Is Nothing Then
                    MessageBox.Show("圖片更新失敗!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    If cm.Position < 0 Then
                        MessageBox.Show("您必須先新增圖片，才能更換圖片！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    '更新影像
                    If objQBFImage.UpdateImage(Me.txItemNo.Text.Trim, _
                        CType(Me.dsQBFImage.QBFImage.Rows(cm.Position).Item("SEQ"), Integer), _
                            ByteBuffer, Me.rtb.Text, Me.lblFileName.Text) Then
                        Dim CurrentIndex As Integer = cm.Position
                        If ShowMSG Then MessageBox.Show("圖片更新成功!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LoadPicture()
                        cm.Position = CurrentIndex
                    Else
                        MessageBox.Show("圖片更新失敗!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            End If
            ' Redraws from ByteBuffer after either branch, whether or not the save succeeded.
            ShowIndicator()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "SaveImage", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    '瀏覽
    Private Sub butFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFirst.Click
        cm.Position = 0
    End Sub
    Private Sub butPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrevious.Click
        cm.Position -= 1
    End Sub
    Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
        cm.Position += 1
    End Sub
    Private Sub butLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLast.Click
        cm.Position = cm.Count - 1
    End Sub
    '顯示
    Private Sub ShowIndicator()
        ' Shows a 1-based position, so Position 2 of 5 reads "3/5". An empty list reads "0/0" and
        ' nothing is drawn.
        Me.lblPosition.Text = cm.Position + 1 & "/" & cm.Count
        If cm.Position < 0 Then
            Exit Sub
        End If
        bmp = New Bitmap(New System.IO.MemoryStream(ByteBuffer))
        Dim DesImage As Bitmap
        Dim DefX As Integer = 0
        Dim DefY As Integer = 0
        Dim ImageWidth, ImageHeight As Integer
        'MM: 所有圖片統一寬度
        ImageWidth = IIf(bmp.Width >= 248, 248, bmp.Width)
        ImageHeight = IIf(bmp.Height >= 192, 192, bmp.Height)
        DesImage = New Bitmap(ImageWidth, ImageHeight)
        Dim graph As Graphics = Graphics.FromImage(DesImage)
        graph.DrawImage(bmp, DefX, DefY, ImageWidth, ImageHeight)
        graph.Dispose()
        bmp.Dispose()
        ' The old image is disposed only after the PictureBox holds the new one, so the control
        ' never shows a disposed image.
        Dim OldImage As Image = Me.PictureBox1.Image
        Me.PictureBox1.Image = DesImage
        If Not OldImage Is Nothing Then OldImage.Dispose()
    End Sub
    Public Sub GetImageFromDB()
        ' Cleared first, so an empty list leaves no bytes from the previous item.
        ByteBuffer = Nothing
        If cm.Position < 0 Then
            Me.rtb.Text = ""
            Me.lblPosition.Text = ""
            Me.PictureBox1.Image = Nothing
        Else
            ' Loads the stored bytes of the current row; ShowIndicator then draws them.
            ByteBuffer = CType(Me.dsQBFImage.QBFImage.Rows(cm.Position).Item("Image"), Byte())
            ShowIndicator()
        End If
    End Sub
    'MM: 瀏覽時變更 text binding
    Private Sub cm_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cm.PositionChanged
        Dim mstr As System.IO.MemoryStream
        Dim bmp As System.Drawing.Bitmap
        ' QBFImage empties the list before it refills it, and there is no picture then.
        If cm.Position < 0 Then Exit Sub
        ' Decoding into a Bitmap that is disposed at once makes bytes that are not an image throw
        ' before ShowIndicator runs.
        ByteBuffer = CType(CType(cm.Current, DataRowView).Item("Image"), Byte())
        mstr = New System.IO.MemoryStream(ByteBuffer)
        bmp = New Bitmap(mstr)
        bmp.Dispose()
        ShowIndicator()
    End Sub
    '當Primary key 變動時重新讀取數影像
    Private Sub bmMaster_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles bmMaster.PositionChanged
        ' A change of item code means a different picture list, so the list is read again.
        LoadPicture()
    End Sub
    Private Sub LoadPicture()
        ' Nothing is read while chk is unchecked; the picture area is only cleared.
        If Me.chk.Checked Then
            objQBFImage.ItemNo = txItemNo.Text.Trim
            ' The ItemNo filter must be set before CreateDataset, which returns a new dataset for
            ' that item.
            Me.dsQBFImage = objQBFImage.CreateDataset()
            Me.cm = Me.BindingContext(Me.dsQBFImage, "QBFImage")
            ' Each binding pointed at the old dataset, so it is cleared before it is added against
            ' the new one.
            Me.rtb.DataBindings.Clear()
            Me.rtb.DataBindings.Add("Text", Me.dsQBFImage, "QBFImage.Description")
            Me.txSaveImage.DataBindings.Clear()
            Me.txSaveImage.DataBindings.Add("Text", Me.dsQBFImage, "QBFImage.SaveImage")
            Me.lblFileName.DataBindings.Clear()
            Me.lblFileName.DataBindings.Add("Text", Me.dsQBFImage, "QBFImage.FileName")

            Me.PictureBox1.DataBindings.Clear()
            Me.PictureBox1.DataBindings.Add("Text", Me.dsQBFImage, "QBFImage.Image")
            GetImageFromDB()

        Else
            Me.rtb.Text = ""
            Me.lblPosition.Text = ""
            Me.PictureBox1.Image = Nothing
        End If
    End Sub


    Private Sub txSaveImage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txSaveImage.TextChanged
        ' The same text-to-check mirror as IsShowImage, so only "true" in any case checks
        ' chkSaveImage.
        Me.chkSaveImage.Checked = (Me.txSaveImage.Text.ToLower = "true")
    End Sub
    Private Sub chkSaveImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSaveImage.CheckedChanged
        ' Writing the same value back raises no new CheckedChanged, so this pair of handlers stops
        ' after one round.
        txSaveImage.Text = CType(chkSaveImage.Checked, String)
    End Sub


    Private Sub butDeleteImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteImage.Click
        If cm.Position < 0 Then Exit Sub
        If MessageBox.Show("確定要刪除此張圖片? ", "訊息", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The row is removed from the list first, and RemoveImage then stores the dataset with
            ' that deletion. A reload follows only on success.
            cm.RemoveAt(cm.Position)
            If objQBFImage.RemoveImage(Me.dsQBFImage) Then
                MessageBox.Show("圖片刪除成功!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                LoadPicture()
            Else
                MessageBox.Show("圖片刪除失敗!!", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ShowIndicator()
        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        If cm.Position < 0 Then Exit Sub
        ' Discards the pending picture, which BrowDialog has already saved as the current row, by
        ' removing and storing that row. It then resets the update mode and the buttons.
        cm.RemoveAt(cm.Position)
        If objQBFImage.RemoveImage(Me.dsQBFImage) Then
            LoadPicture()
        Else
        End If
        ShowIndicator()
        Me.CurrImageUpdate = ImageUpdate.ForEdit
        ChangeImageButton(False)
    End Sub

    Private Sub butExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExport.Click
        If cm.Position < 0 Then
            MessageBox.Show("沒有圖片可以匯出！！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Exports the stored bytes of the current row, not the scaled copy on screen.
        ByteBuffer = CType(Me.dsQBFImage.QBFImage.Rows(cm.Position).Item("Image"), Byte())
        ' The filter is built from the stored extension, so "png" gives "png|*.png".
        Me.SaveFileDialog1.Filter = Me.lblFileName.Text & "|*." & Me.lblFileName.Text
        If Me.SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim f As System.IO.FileStream
            ' FileMode.Create replaces any existing file with the same name.
            f = New System.IO.FileStream(Me.SaveFileDialog1.FileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            f.Write(ByteBuffer, 0, ByteBuffer.Length)
            f.Close()
            MsgBox("圖片匯出成功！！", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "訊息")
        Else
        End If
    End Sub

    Private Sub butPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPreview.Click

    End Sub
#End Region
End Class
