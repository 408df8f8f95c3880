''' <summary>
''' Dialog that collects a begin ID, an end ID and a category name, then opens a ReportForm with
''' itself as the argument, exposing the three text box values through read-only Friend properties.
''' Pressing the mouse on any of the three combo boxes opens a QBIDPub.frmSelectData picker below
''' the clicked box, and a non-empty choice is copied into the matching text box.
''' </summary>
Public Class frmQBF200Dlg

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

    End Sub

#Region " Member Variables & Properties "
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

  Friend ReadOnly Property CategoryName() As String
    Get
      Return txCategoryName.Text
    End Get
  End Property

  Private Sub cboBegCategoryNo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
  Handles cboBegCategoryNo.MouseDown, cboEndCategoryNo.MouseDown, cboCategoryName.MouseDown
    ShowSelectForm(sender)
  End Sub

  Private Sub ShowSelectForm(ByVal sender As Object)
    Dim frmData As QBIDPub.frmSelectData
    Dim lngX, lngY As Integer

    lngX = 3 + Me.Location.X + GroupBox1.Location.X + txCategoryName.Location.X
    ' The fixed offsets place the picker below the clicked control, while the horizontal position
    ' follows txCategoryName whichever box was clicked.
    lngY = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
    ' Mid from position 4 drops the three-letter prefix, so cboBegCategoryNo passes BegCategoryNo
    ' to the picker.
    frmData = New QBIDPub.frmSelectData(lngX, lngY, Mid(sender.name, 4))
    frmData.SetParentForm = Me   '設定父表單

    Select Case sender.name
      Case "cboCategoryName"
        frmData.OriDataID = ""
        If frmData.ShowDialog = DialogResult.OK Then
          ' An OK result with an empty DataID leaves the text box unchanged.
          If frmData.DataID <> "" Then
            Me.txCategoryName.Text = frmData.DataName
            Me.txCategoryName.Focus()
          End If
        End If
      Case "cboBegCategoryNo"
        frmData.OriDataID = Me.txBegID.Text.Trim 'OriID
        If frmData.ShowDialog = DialogResult.OK Then
          If frmData.DataID <> "" Then
            Me.txBegID.Text = frmData.DataID
            Me.txBegID.Focus()
          End If
        End If
      Case "cboEndCategoryNo"
        frmData.OriDataID = Me.txEndID.Text.Trim 'OriID
        If frmData.ShowDialog = DialogResult.OK Then
          If frmData.DataID <> "" Then
            Me.txEndID.Text = frmData.DataID
            Me.txEndID.Focus()
          End If
        End If
    End Select
    ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
    frmData.Dispose()
  End Sub

#End Region

#Region " Button Event "
  Private Sub bnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles bnOK.Click
    Dim ofrm As ReportForm

    ' Show is modeless, so this dialog stays open behind the report it was passed to.
    ofrm = New ReportForm(Me)
    ofrm.Show()
  End Sub
#End Region


End Class
