' Query-criteria form that shows supplier fields (ID range, name, phone, mobile, email, address)
' to its caller through read-only properties. Mouse-down on any of three combo boxes opens a
' QBIDPub.frmSelectData picker under the clicked control. On OK with a non-empty DataID, the
' chosen value goes into the matching text box, which then gets focus.
Partial Public Class frmQBF120Query

#Region " Windows Form 設計工具產生的程式碼 "

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()
    End Sub

#End Region

#Region "自定屬性"
    ''' <summary>
    ''' Each property returns the text box contents untrimmed, so empty boxes yield empty strings.
    ''' </summary>
    Friend ReadOnly Property BegID() As String
        Get
            BegID = txBegID.Text
        End Get
    End Property
    Friend ReadOnly Property EndID() As String
        Get
            EndID = txEndID.Text
        End Get
    End Property
    Friend ReadOnly Property SupplierName() As String
        Get
            SupplierName = txSupplierName.Text
        End Get
    End Property
    Friend ReadOnly Property TEL() As String
        Get
            TEL = txTEL.Text
        End Get
    End Property
    Friend ReadOnly Property Mobile() As String
        Get
            Mobile = txMobile.Text
        End Get
    End Property
    Friend ReadOnly Property Email() As String
        Get
            Email = txEmail.Text
        End Get
    End Property
    Friend ReadOnly Property Address() As String
        Get
            Address = txAddress.Text
        End Get
    End Property
#End Region

#Region "按鈕事件"
    ''' <summary>
    ''' One handler serves all three combo boxes, so the picker opens on mouse-down.
    ''' </summary>
    Private Sub cboBegSupplierID_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBegSupplierID.MouseDown, cboSupplierName.MouseDown, cboEndSupplierID.MouseDown
        ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)

        Dim selectForm As QBIDPub.frmSelectData
        ' Every picker lines up horizontally with txSupplierName, whichever control was clicked.
        Dim x As Integer = 3 + Me.Location.X + Me.GroupBox1.Location.X + Me.txSupplierName.Location.X
        ' Sender is late-bound, so its Location and Height are read at run time to place the
        ' picker below the clicked control.
        Dim y As Integer = 23 + Me.Location.Y + Me.GroupBox1.Location.Y + sender.Location.Y + sender.Height

        ' Mid drops the first three characters of the control name, e.g. "cboBegSupplierID"
        ' becomes "BegSupplierID".
        selectForm = New QBIDPub.frmSelectData(x, y, Mid(sender.name, 4))
        selectForm.SetParentForm = Me

        Select Case sender.name

            ' The name picker starts from an empty ID and copies DataName, though the check is on
            ' DataID.
            Case "cboSupplierName"

                selectForm.OriDataID = ""  '呼叫開窗作業前應先傳入初始代號值
                If selectForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If Not selectForm.DataID = "" Then
                        Me.txSupplierName.Text = selectForm.DataName
                        Me.txSupplierName.Focus()
                    End If
                End If

            Case "cboBegSupplierID"

                selectForm.OriDataID = Me.txBegID.Text.Trim()  '呼叫開窗作業前應先傳入初始代號值
                If selectForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If Not selectForm.DataID = "" Then
                        Me.txBegID.Text = selectForm.DataID
                        Me.txBegID.Focus()
                    End If
                End If

            Case "cboEndSupplierID"

                selectForm.OriDataID = Me.txEndID.Text.Trim()  '呼叫開窗作業前應先傳入初始代號值
                If selectForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If Not selectForm.DataID = "" Then
                        Me.txEndID.Text = selectForm.DataID
                        Me.txEndID.Focus()
                    End If
                End If


        End Select
        ' Disposal runs after every branch, including a sender name that matches no case and never
        ' shows the dialog.
        selectForm.Dispose()

    End Sub
#End Region
End Class
