' A data-entry form for bid records. RunLoadData builds a DataSet through the QBF340 data object
' and binds each text box in GroupBox1 to the QBF340 column named after it. The Validating
' handlers check for duplicate bid numbers, look up site and item names, and recompute the end
' date from the start date plus the days. These handlers read the row at bmMaster.Position, so
' RunLoadData must have set dsQBF340 and bmMaster first. Lookup copies criteria from a query
' dialog into the data object and then reloads.
Imports WINBase.SharedFunction

Public Class frmQBF340

    Inherits WINBase.SingleFormBase
    Private objQBF340 As New QBIDDAL.QBF340
    Private objGetData As New QBIDDAL.GetData
    Private objUti As New QBIDDAL.Utility
    Private dsQBF340 As DataSet
    Private bmMaster As BindingManagerBase

	Private Sub frmQBF340_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		SetTextBoxSelectionLength(GroupBox1)
	End Sub

    '檢查廠商代號是否輸入重複
    Private Sub txBidNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txBidNo.Validating
        ' Search, delete and browse modes skip every check. Update mode does nothing here and
        ' continues with the same code as the other modes.
        Select Case CurrActionMode
            Case Is = glbEnuActionModeSearch, glbEnuActionModeDelete, glbEnuActionModeBrowse
                Exit Sub
            Case Is = glbEnuActionModeUpdate
                ' In update mode the number is compared with the stored one below.
        End Select

        ' Both the typed and the stored number are uppercased and trimmed, so a typed " ab1 "
        ' matches a stored "AB1" and the check stops early.
        Dim strID As String = UCase(txBidNo.Text.Trim) '取出輸入的前置詞
        Dim strOldID As String
        If strID <> "" Then '沒輸入資料不用檢查

            If Not CurrActionMode = glbEnuActionModeAdd Then '修改資料時

                '判斷TextBox的Text和原來資料前置詞是否相同，相同則跳出
                Dim intPosition As Integer = bmMaster.Position
                If Not TypeOf (dsQBF340.Tables("QBF340").Rows(intPosition).Item("BidNo")) Is DBNull Then

                    ' If the stored value is DBNull, strOldID stays Nothing, so any non-empty
                    ' typed number counts as changed and goes to the duplicate check.
                    strOldID = UCase(dsQBF340.Tables("QBF340").Rows(intPosition).Item("BidNo")).ToString.Trim
                End If
                If strID = strOldID Then
                    Exit Sub
                End If
            End If

            ' A False result from CheckDuplicate is treated as a duplicate.
            If Not objQBF340.CheckDuplicate(strID) Then '重複
                ShowErrorMessage("廠商代號輸入重覆")

                If Not CurrActionMode = glbEnuActionModeAdd Then '修改
                    ' In edit mode the pending edit on the bound row is rolled back, which
                    ' restores the stored number. In add mode only the box is cleared. Either way,
                    ' e.Cancel keeps the focus in the box.
                    bmMaster.CancelCurrentEdit()
                Else
                    txBidNo.Text = ""
                End If

                e.Cancel = True

            End If
        Else
            ' An empty bid number gets a freshly generated one with empty criteria, in update mode
            ' as well as add mode.
            CallAddBidNo("")

        End If


    End Sub

    ''' <summary>
    ''' One handler serves four boxes and picks its branch by control name. Unlike the bid number
    ''' check, browse mode is not skipped here.
    ''' </summary>
    Private Sub txSiteNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txSiteNo.Validating, txItemNo.Validating, txDays.Validating, txStartDate.Validating
        Select Case CurrActionMode
            Case Is = glbEnuActionModeSearch, glbEnuActionModeDelete
                Exit Sub
        End Select

        Dim strReturn As String
        Dim intPosition As Integer = bmMaster.Position '目前位置
        Dim strID As String = "" '空值
        Dim strOldID As String = "" '空值

        ' The typed text is not uppercased, but the stored value is. A typed "ab" against a stored
        ' "AB" therefore counts as changed, and the lookup runs again.
        strID = CType(sender, System.Windows.Forms.TextBox).Text
        Try
            Select Case CType(sender, System.Object).name
                Case Is = "txSiteNo"
                    If txSiteNo.Text <> "" Then

                        If Not CurrActionMode = glbEnuActionModeAdd Then '判斷是否為修改datagrid資料，是的話再判斷前置詞是否有改變
                            If Not TypeOf (dsQBF340.Tables("QBF340").Rows(intPosition).Item("SiteNo")) Is DBNull Then
                                strOldID = UCase(dsQBF340.Tables("QBF340").Rows(intPosition).Item("SiteNo"))
                            End If
                            If strID = strOldID Then '沒改變，則離開
                                Exit Sub
                            End If
                        End If
                        ' An empty return from GetDataValue means no such code exists, so the box
                        ' is cleared and keeps the focus.
                        strReturn = objGetData.GetDataValue(strID, "SiteName", "SiteNo")
                        If strReturn <> "" Then
                            txSiteNo.Text = strID
                            lblSiteName.Text = strReturn
                        Else
                            MessageBox.Show("無此網站代號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            txSiteNo.Text = ""
                            e.Cancel = True
                        End If
                    Else '沒有輸入前置詞代碼
                        lblSiteName.Text = ""
                    End If
                Case Is = "txItemNo"
                    If txItemNo.Text <> "" Then

                        If Not CurrActionMode = glbEnuActionModeAdd Then '判斷是否為修改datagrid資料，是的話再判斷前置詞是否有改變
                            If Not TypeOf (dsQBF340.Tables("QBF340").Rows(intPosition).Item("ItemNo")) Is DBNull Then
                                strOldID = UCase(dsQBF340.Tables("QBF340").Rows(intPosition).Item("ItemNo"))
                            End If
                            If strID = strOldID Then '沒改變，則離開
                                Exit Sub
                            End If
                        End If
                        strReturn = objGetData.GetDataValue(strID, "ItemName", "ItemNo")
                        If strReturn <> "" Then
                            txItemNo.Text = strID
                            lblItemName.Text = strReturn
                        Else
                            MessageBox.Show("無此商品代號，請重新輸入！", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            txItemNo.Text = ""
                            e.Cancel = True
                        End If
                    Else '沒有輸入前置詞代碼
                        lblItemName.Text = ""
                    End If
                Case Is = "txDays"
                    If Not CurrActionMode = glbEnuActionModeAdd Then '判斷是否為修改datagrid資料，是的話再判斷前置詞是否有改變
                        If Not TypeOf (dsQBF340.Tables("QBF340").Rows(intPosition).Item("Days")) Is DBNull Then
                            ' Days is compared as text. If the stored value is 10 and "10" is
                            ' typed, the handler exits without recomputing the end date.
                            strOldID = UCase(dsQBF340.Tables("QBF340").Rows(intPosition).Item("Days"))
                        End If
                        If strID = strOldID Then '沒改變，則離開
                            Exit Sub
                        End If
                    End If
                    SetEndDate()
                Case Is = "txStartDate" '計算結束日期
                    ' Only a parseable date is reformatted. SetEndDate still runs for any text,
                    ' and an unparseable start date throws there, which is caught below.
                    If IsDate(txStartDate.Text) = True Then
                        txStartDate.Text = objUti.FormatDateString(txStartDate.Text) '開始時間字串處理

                    End If
                    SetEndDate()
            End Select
        Catch ex As Exception
            ' Any failure in a lookup or in the date arithmetic is shown to the user and keeps the
            ' focus in the box.
            ShowErrorMessage(ex.Message)
            e.Cancel = True
        End Try


    End Sub

    ''' <summary>
    ''' The criteria string is passed through unchanged to AddBidNo, and both callers pass an empty
    ''' string.
    ''' </summary>
    Private Sub CallAddBidNo(ByVal strCrierial As String)
        txBidNo.Text = objQBF340.AddBidNo(strCrierial)
    End Sub

    Private Sub SetEndDate()
        '起標日＋天數
        Dim strDays As String = txDays.Text
        ' A non-numeric day count leaves the end date as it is. Otherwise the end date is the
        ' start date plus that many days, formatted the same way as the start date.
        If IsNumeric(strDays) = True Then
            Dim intDays As Integer = CType(strDays, Integer)
            ' CDate throws when the start time is not a date; from the Validating handler that
            ' exception is caught there and shown, and the box keeps the focus.
            Dim sum As String = CDate(txStartDate.Text).AddDays(intDays).ToString
            txEndDate.Text = objUti.FormatDateString(sum)
        End If
    End Sub

    Private Sub cboSiteNo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboItemNo.MouseDown, cboSiteNo.MouseDown
        ShowSelectForm(sender)
    End Sub


    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim frm As QBIDPub.frmSelectData
        Dim intX As Integer
        Dim intY As Integer
        Dim strName As String
        ' The horizontal position always follows txSiteNo, even for the item combo. The vertical
        ' position puts the popup below whichever combo was clicked.
        intX = 3 + Me.Location.X + GroupBox1.Location.X + txSiteNo.Location.X
        intY = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the "cbo" prefix, so "cboSiteNo" passes "SiteNo" to the select
        ' form.
        frm = New QBIDPub.frmSelectData(intX, intY, Mid(sender.name, 4))

		frm.SetParentForm = Me
        strName = sender.name
        If strName = "cboSiteNo" Then
            frm.OriDataID = ""
            ' The text and name are filled in only when the dialog returns OK with a non-empty
            ' DataID. Any other result leaves the current values alone.
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If frm.DataID <> "" Then
                    txSiteNo.Text = frm.DataID
                    lblSiteName.Text = frm.DataName
                    txSiteNo.Focus()
                End If
            End If
        ElseIf strName = "cboItemNo" Then
            frm.OriDataID = ""
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If frm.DataID <> "" Then
                    txItemNo.Text = frm.DataID
                    lblItemName.Text = frm.DataName
                    txItemNo.Focus()
                End If
            End If
        End If
        ' The dialog is disposed on every path, including names matching neither branch, where it
        ' is never shown.
        frm.Dispose()

    End Sub

    Protected Overrides Sub RunLoadData()
        ' RunLoadData also runs after a lookup. Bindings are cleared before they are re-added
        ' because binding the same Text property twice throws.
        dsQBF340 = objQBF340.CreateDataSet

        Dim ctlControl As Object
        Dim ctl As TextBox
        For Each ctlControl In GroupBox1.Controls
            If UCase(ctlControl.GetType.Name) = "TEXTBOX" Then
                ctl = ctlControl
                ctl.DataBindings.Clear()
                ' Mid from position 3 drops the two-letter prefix, so "txBidNo" binds to column
                ' "BidNo". Text box names must therefore match column names exactly.
                ctl.DataBindings.Add(New Binding("Text", dsQBF340, "QBF340." & Mid(ctl.Name, 3)))
            End If
        Next

        ' The combo uses the same DataSet and member as the text boxes, so it shares their
        ' currency manager, and picking a bid number moves the current row.
        With cboID
            .DataSource = dsQBF340
            .DisplayMember = "QBF340.BidNo"
            .ValueMember = "QBF340.BidNo"
        End With

        lblSiteName.DataBindings.Clear()
        lblSiteName.DataBindings.Add(New Binding("Text", dsQBF340, "QBF340.SiteName"))
        lblItemName.DataBindings.Clear()
        lblItemName.DataBindings.Add(New Binding("Text", dsQBF340, "QBF340.ItemName"))

        With dsQBF340.Tables("QBF340")
            ' The defaults apply to rows added later: 10 days, and today as the start and end
            ' date. The end date equals the start date until SetEndDate runs.
            .Columns("Days").DefaultValue = CType(10, System.Int64)
            .Columns("StartDate").DefaultValue = Format(Date.Today.Date, "yyyy/MM/dd")
            .Columns("EndDate").DefaultValue = Format(Date.Today.Date, "yyyy/MM/dd")
            '預設為0
            .Columns("StartPrice").DefaultValue = CType(0, System.Int64)
            .Columns("BidQTY").DefaultValue = CType(0, System.Int64)
            .Columns("SumEndAMT").DefaultValue = CType(0, System.Int64)
            .Columns("SumEndQTY").DefaultValue = CType(0, System.Int64)
            .Columns("Notes").DefaultValue = CType("", System.String)
            .Columns("SiteNo").DefaultValue = CType("1", System.String)
        End With
        ' bmMaster uses the same DataSet and member key as the bindings, so its Position is the
        ' row the boxes display.
        bmMaster = BindingContext.Item(dsQBF340, "QBF340")

        ' Init data access object
        InitDataAccessObject(dsQBF340, "QBF340", objQBF340)
        txBidNo.Focus()

    End Sub
    ''' <summary>
    ''' Each new record starts with a generated bid number, and the focus is put on it.
    ''' </summary>
    Protected Overrides Sub RunAfterAdd()
        CallAddBidNo("")
        txBidNo.Focus()
    End Sub

    ''' <summary>
    ''' The column ID is turned into a display name before the base class shows the message.
    ''' </summary>
    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim objErrorCatch As New QBIDDAL.ErrorCatch
        Dim strColumnName As String

        strColumnName = objErrorCatch.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(strColumnName)

    End Sub

    Protected Overrides Sub RunControlEnabled()
        SetControlEnabled(GroupBox1)
        ' The find-number button is visible only in add mode.
        butFindNo.Visible = (CurrActionMode = glbEnuActionModeAdd)

    End Sub

    ''' <summary>
    ''' Criteria are copied only when the dialog returns OK. The data is reloaded even on Cancel,
    ''' using whatever criteria objQBF340 already holds.
    ''' </summary>
    Protected Overrides Sub RunLookupData()
        Dim intReturn As DialogResult = System.Windows.Forms.DialogResult.Cancel

        Dim objForm As New frmQBF340Query()
        intReturn = objForm.ShowDialog()
        If intReturn = Windows.Forms.DialogResult.OK Then
            With objQBF340
                .BegID = objForm.BegID
                .EndID = objForm.EndID
                .SiteName = objForm.SiteName
                .BegItemNo = objForm.BegItemNo
                .EndItemNo = objForm.EndItemNo

            End With

        End If
        objForm.Dispose()
        RunLoadData()
    End Sub

    Protected Overrides Sub RunPrintReport()
        ' The print dialog is shown modally and disposed once it closes.
        Dim frmDlg As New TelveNor.frmQBF340Dlg
		frmDlg.ShowDialog()
		frmDlg.Dispose()
    End Sub

End Class
