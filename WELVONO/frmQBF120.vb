' Maintains supplier records through a form whose controls are bound to a dataset built by
' objQBF120. RunLoadData creates that dataset, binds the text boxes and the combo box to it, sets
' blank defaults and passes it to the base form's data access. RunLookupData stores query-dialog
' criteria on objQBF120 and then reloads. In Add or Edit mode, a typed supplier ID is checked for
' duplicates, and a blank one is replaced by a generated ID.
Imports TelveNor
Imports QBIDDAL
Imports QBOSSIDAL
Imports System.ComponentModel

Public Class frmQBF120

    Private objQBF120 As New QBF120
    Private dsQBF120 As DataSet
    Private bmMaster As BindingManagerBase

    Private Sub frmQBF120_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTextBoxSelectionLength(Me.GroupBox1)
    End Sub

#Region " Public Override Funtions "

    Private Sub txSupplierID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txSupplierID.Validating
        ' Validation is skipped while initialising, browsing or querying; in Edit it runs only if
        ' the dataset or this box has changes.
        Select Case CurrActionMode
            Case FormActionMode.Init, FormActionMode.Browse, FormActionMode.InquireInit
                Return
            Case FormActionMode.Edit
                If Not dsQBF120.HasChanges AndAlso Not txSupplierID.Modified Then Return
        End Select

        Dim strTypedID As String = UCase(txSupplierID.Text.Trim)
        ' A blank ID is not an error: a generated ID replaces it.
        If strTypedID = "" Then
            CallAddSupplierID("")
            Exit Sub
        End If

        ' When editing, an ID equal to the current row's stored value (compared upper-cased and
        ' trimmed, so "ab01 " matches "AB01") is accepted without a duplicate check.
        If CurrActionMode <> FormActionMode.Add Then
            Dim intCurrIdx As Integer = bmMaster.Position
            Dim strOrigID As String
            If Not TypeOf dsQBF120.Tables("QBF120").Rows(intCurrIdx)("SupplierID") Is DBNull Then
                strOrigID = UCase(dsQBF120.Tables("QBF120").Rows(intCurrIdx)("SupplierID")).ToString.Trim
            End If
            If strTypedID = strOrigID Then Exit Sub
        End If

        Dim blnCheck As Boolean = objQBF120.CheckDuplicate(strTypedID)
        ' CheckDuplicate returns False when the ID is taken. Edit mode then reverts the row's
        ' pending edit, Add mode clears the box, and e.Cancel keeps focus here.
        If Not blnCheck Then
            ShowErrorMessage("廠商代號輸入重覆")

            If CurrActionMode <> FormActionMode.Add Then
                bmMaster.CancelCurrentEdit()
            Else
                txSupplierID.Text = ""
            End If

            e.Cancel = True
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Whatever AddSupplierID returns overwrites the box; the find button passes the current text
    ''' as the argument, while other callers pass "".
    ''' </summary>
    Private Sub CallAddSupplierID(ByVal strCrierial As String)
        txSupplierID.Text = objQBF120.AddSupplierID(strCrierial)
    End Sub


#End Region

    Protected Overrides Sub RunLoadData()
        dsQBF120 = objQBF120.CreateDataSet

        Dim txWork As System.Windows.Forms.TextBox
        Dim ctlControl As System.Windows.Forms.Control

        'Setup binding of each text box on this form
        For Each ctlControl In GroupBox1.Controls
            If UCase(ctlControl.GetType.Name) = "TEXTBOX" Then
                txWork = ctlControl
                txWork.DataBindings.Clear()
                ' The column name is the control name minus its first two characters, so
                ' txSupplierID binds to "QBF120.SupplierID".
                txWork.DataBindings.Add(New System.Windows.Forms.Binding("Text", dsQBF120, "QBF120." & Mid(txWork.Name, 3)))
            End If
        Next

        'Setup binding of Combo box 
        cboID.DataSource = dsQBF120
        cboID.DisplayMember = "QBF120.SupplierID"
        cboID.ValueMember = "QBF120.SupplierID"

        'Set default value 
        With (dsQBF120.Tables("QBF120"))
            ' Blank defaults give new rows empty strings instead of nulls in these columns.
            .Columns("TEL1").DefaultValue = ""
            .Columns("TEL2").DefaultValue = ""
            .Columns("Address1").DefaultValue = ""
            .Columns("Address2").DefaultValue = ""
            .Columns("Mobile").DefaultValue = ""
            .Columns("Fax").DefaultValue = ""
            .Columns("Notes").DefaultValue = ""
        End With

        ' bmMaster tracks the current row, which the validation handler reads by position.
        bmMaster = Me.BindingContext(dsQBF120, "QBF120")

        InitDataAccessObject(dsQBF120, "QBF120", objQBF120)

        txSupplierID.Focus()
    End Sub

    Protected Overrides Sub RunAfterAdd()
        CallAddSupplierID("")
        txSupplierID.Focus()
    End Sub

    ''' <summary>
    ''' The column ID is turned into a display name before the base class shows the message.
    ''' </summary>
    Protected Overrides Sub ShowMessageNoNullAllowed(ByVal ColumnID As String)
        Dim objErrorCatch As New QBIDDAL.ErrorCatch
        Dim strFieldName As String
        strFieldName = objErrorCatch.GetCHFieldName(ColumnID)
        MyBase.ShowMessageNoNullAllowed(strFieldName)
    End Sub

    Protected Overrides Sub RunControlEnabled()
        SetControlEnabled(GroupBox1)
        ' The find button is offered only while adding.
        butFindNo.Visible = (CurrActionMode = FormActionMode.Add)
    End Sub

    Protected Overrides Sub RunLookupData()
        Dim dlg As New frmQBF120Query
        Dim rslt As DialogResult

        rslt = dlg.ShowDialog
        ' If the dialog is cancelled, objQBF120 keeps its previous criteria, and the data is still
        ' reloaded.
        If rslt = DialogResult.OK Then
            With objQBF120
                .BegID = dlg.BegID
                .EndID = dlg.EndID
                .SupplierName = dlg.SupplierName
                .TEL = dlg.TEL
                .Mobile = dlg.Mobile
                .Address = dlg.Address
            End With
        End If
        dlg.Dispose()

        RunLoadData()
    End Sub

    Protected Overrides Sub RunPrintReport()
        Dim dlg As New frmQBF120Dlg

        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    Private Sub butFindNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFindNo.Click
        CallAddSupplierID(txSupplierID.Text)
    End Sub

End Class
