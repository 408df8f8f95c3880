' Dialog that gathers supplier report criteria (ID range, name, phone, mobile, e-mail, address)
' from text boxes and exposes their raw text through read-only properties. Clicking any of three
' combo boxes opens a selection popup just under that control, and the chosen value goes back into
' the matching text box. The OK button opens a ReportForm and passes this dialog to it.
Partial Public Class frmQBF120Dlg
    Inherits WINBase.PrintFormBase

    '-------------------------------------------------------------
    '   物件變數定義:
    '
    '-------------------------------------------------------------
    Friend ReadOnly Property BegID() As String
        Get
            ' Returns the text untrimmed, so surrounding spaces reach callers even though the
            ' popup receives a trimmed copy.
            Return txBegID.Text
        End Get
    End Property

    Friend ReadOnly Property EndID() As String
        Get
            Return txEndID.Text
        End Get
    End Property

    Friend ReadOnly Property SupplierName() As String
        Get
            Return txSupplierName.Text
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

    '-------------------------------------------------------------
    '   元件建構時期
    '-------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()
    End Sub

    Private Sub cboBegSupplierID_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
                cboBegSupplierID.MouseDown, cboEndSupplierID.MouseDown, _
                cboSupplierName.MouseDown

        ' One handler serves all three combo boxes, and ShowSelectForm picks its branch from the
        ' sender's name.
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim pFrmPop As QBIDPub.frmSelectData
        Dim x As Integer, y As Integer
        Dim sName As String

        ' X is aligned to txSupplierName for every combo box, so the popup always opens in one
        ' column. Y adds the clicked control's height so the popup sits below it.
        x = Me.Location.X + 3 + Me.GroupBox1.Location.X + txSupplierName.Location.X
        y = Me.Location.Y + 23 + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height

        ' Mid is 1-based, so starting at 4 drops the "cbo" prefix. For example, "cboBegSupplierID"
        ' becomes "BegSupplierID".
        pFrmPop = New QBIDPub.frmSelectData(x, y, Mid(sender.name, 4))
        pFrmPop.SetParentForm = Me

        sName = sender.name

        If sName = "cboSupplierName" Then
            ' The name picker starts with no preselected ID, while the ID pickers pass in the
            ' current trimmed text.
            pFrmPop.OriDataID = ""
            If pFrmPop.ShowDialog = DialogResult.OK Then
                ' An OK with an empty DataID leaves the box unchanged. This branch tests DataID
                ' but copies DataName.
                If pFrmPop.DataID <> "" Then
                    txSupplierName.Text = pFrmPop.DataName
                    txSupplierName.Focus()
                End If
            End If
        ElseIf sName = "cboBegSupplierID" Then
            pFrmPop.OriDataID = txBegID.Text.Trim
            If pFrmPop.ShowDialog = DialogResult.OK Then
                If pFrmPop.DataID <> "" Then
                    txBegID.Text = pFrmPop.DataID
                    txBegID.Focus()
                End If
            End If
        ElseIf sName = "cboEndSupplierID" Then
            pFrmPop.OriDataID = txEndID.Text.Trim
            If pFrmPop.ShowDialog = DialogResult.OK Then
                If pFrmPop.DataID <> "" Then
                    txEndID.Text = pFrmPop.DataID
                    txEndID.Focus()
                End If
            End If
        End If
        ' Disposed on every path, including cancel or an unmatched sender name.
        pFrmPop.Dispose()
    End Sub

    Private Sub bnOK_Click(ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles bnOK.Click

        Dim rptForm As ReportForm

        ' Shown modeless, so the dialog stays open for further runs.
        rptForm = New ReportForm(Me)
        rptForm.Show()

    End Sub
End Class
