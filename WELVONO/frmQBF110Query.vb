' Exposes the customer query criteria typed on this form through read-only properties that return
' the raw text box contents and the selected rank. A mouse-down on any of the three lookup combo
' boxes opens a selection dialog under the clicked control and copies the chosen customer ID or
' name into the matching text box. The rank combo box loads its data only the first time it gains
' focus.
Imports WINBase
Imports QBIDPub.clsTypeDefine
Imports System.Text.Encoding
Imports System.Convert
Imports TelveNor.clsReportHelper
Public Class frmQBF110Query
#Region "查詢條件"
    Friend ReadOnly Property BegID() As String
        Get
            Return txBegID.Text
        End Get
    End Property
    Friend ReadOnly Property EndID() As String
        Get
            Return txEndID.Text
        End Get
    End Property
    Friend ReadOnly Property CustomerName() As String
        Get
            Return txCustomerName.Text
        End Get
    End Property
    Friend ReadOnly Property TEL() As String
        Get
            Return txTEL.Text
        End Get
    End Property
    Friend ReadOnly Property Mobile() As String
        Get
            Return txMobile.Text
        End Get
    End Property
    Friend ReadOnly Property Email() As String
        Get
            Return txEmail.Text
        End Get
    End Property
    Friend ReadOnly Property Address() As String
        Get
            Return txAddress.Text
        End Get
    End Property
    Friend ReadOnly Property RankNo() As String
        Get
            ' With no selection, or before the first focus has bound the combo, SelectedValue is
            ' Nothing and an empty string is returned instead.
            If cboRankNo.SelectedValue Is Nothing Then Return ""
            Return cboRankNo.SelectedValue
        End Get
    End Property

#End Region
    Private Sub cboBegCustomerID_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEndCustomerID.MouseDown, cboCustomerName.MouseDown, cboBegCustomerID.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Const PADDING_LEFT As Integer = 3
        Const PADDING_TOP As Integer = 23
        Dim fm As QBIDPub.frmSelectData
        Dim iLeft, iTop As Integer
        Dim FormName As String
        ' The left edge always lines up with txCustomerName, whichever combo was clicked. The top
        ' sits below the clicked control: form, group box and control offsets, plus the control's
        ' height, plus the fixed top padding.
        iLeft = PADDING_LEFT + Me.Location.X + Me.GroupBox1.Location.X + Me.txCustomerName.Location.X
        iTop = PADDING_TOP + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid from position 4 drops the three-letter prefix, so cboBegCustomerID passes
        ' BegCustomerID.
        fm = New QBIDPub.frmSelectData(iLeft, iTop, Mid(sender.name, 4))

        fm.SetParentForm = Me
        FormName = sender.name
        Select Case FormName
            Case "cboCustomerName"
                fm.OriDataID = ""
                ' A ShowDialog result of 1 is DialogResult.OK. A cancel or an empty DataID leaves
                ' the text box unchanged.
                If (fm.ShowDialog = 1) Then
                    If fm.DataID <> "" Then
                        Me.txCustomerName.Text = fm.DataName
                        Me.txCustomerName.Focus()
                    End If
                End If
            Case "cboBegCustomerID"
                fm.OriDataID = Me.txBegID.Text.Trim
                If (fm.ShowDialog = 1) Then
                    If fm.DataID <> "" Then
                        Me.txBegID.Text = fm.DataID
                        Me.txBegID.Focus()
                    End If
                End If
            Case "cboEndCustomerID"
                fm.OriDataID = Me.txEndID.Text.Trim
                If (fm.ShowDialog = 1) Then
                    If fm.DataID <> "" Then
                        Me.txEndID.Text = fm.DataID
                        Me.txEndID.Focus()
                    End If
                End If
        End Select
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        fm.Dispose()
    End Sub

    Private Sub cboRankNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRankNo.GotFocus
        ' Later focus events find DataSource already set and skip reloading.
        If cboRankNo.DataSource Is Nothing Then
            Dim objDAL As New QBIDDAL.QBF100
            Dim ds As New DataSet
            ds = objDAL.CreateDataSet
            cboRankNo.DataSource = ds
            ' The members use the TableName.ColumnName form because the source is a whole DataSet.
            cboRankNo.DisplayMember = "QBF100.RankName"
            cboRankNo.ValueMember = "QBF100.RankNo"
        End If


    End Sub

End Class
