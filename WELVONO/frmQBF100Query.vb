' A query form that collects a begin ID, an end ID and a rank name, and hands them to its caller
' as read-only properties. A mouse-down on any of three combo boxes opens a QBIDPub.frmSelectData
' picker just under the clicked box. The picked value goes into the matching text box. Option
' Strict Off lets the picker code read Location, Height and name from sender, which is typed
' Object.
Option Strict Off
Option Explicit On 
Imports WINBase
Public Class frmQBF100Query

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Form Property"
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
    Friend ReadOnly Property RankName() As String
        Get
            Return txRankName.Text
        End Get
    End Property
#End Region
    Private Sub cboRankName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
   Handles cboEndRankNo.MouseDown, cboBegRankNo.MouseDown, cboRankName.MouseDown
        Call ShowSelectForm(sender)
    End Sub

    Private Sub ShowSelectForm(ByVal sender As Object)
        Dim Form As QBIDPub.frmSelectData
        Dim X, Y As Integer
        Dim strName As String
        ' X always lines up with txBegID, whichever box was clicked; Y puts the picker just below
        ' the clicked control.
        X = 3 + Me.Location.X + GroupBox1.Location.X + txBegID.Location.X
        Y = 23 + Me.Location.Y + GroupBox1.Location.Y + sender.Location.Y + sender.Height
        ' Mid(sender.name, 4) drops the first three characters, so "cboRankName" passes
        ' "RankName".
        Form = New QBIDPub.frmSelectData(X, Y, Mid(sender.name, 4))

        '************************************************************
        '   傳送目前開窗物件的父視窗屬性，供開窗物件中的資料
        '   視窗屬性可參考此設定的資料
        '************************************************************

        Form.SetParentForm = Me
        strName = sender.name
        Select Case strName
            Case "cboBegRankNo" '起始等級
                Form.OriDataID = Me.txBegID.Text
                If Form.ShowDialog = DialogResult.OK Then
                    If Form.DataID <> "" Then
                        Me.txBegID.Text = Form.DataID
                        Me.txBegID.Focus()
                    End If
                End If
            Case "cboEndRankNo" '結束等級
                Form.OriDataID = Me.txEndID.Text.Trim()
                If Form.ShowDialog = DialogResult.OK Then
                    If Form.DataID <> "" Then
                        Me.txEndID.Text = Form.DataID
                        Me.txEndID.Focus()
                    End If
                End If
            ' This case starts with no preselection and fills txRankName with DataName, though it
            ' tests DataID.
            Case "cboRankName"
                Form.OriDataID = ""
                If Form.ShowDialog = DialogResult.OK Then
                    If Form.DataID <> "" Then
                        Me.txRankName.Text = Form.DataName
                        Me.txRankName.Focus()
                    End If
                End If

        End Select
        ' Dispose runs for every sender; a sender name matching no case never shows the picker.
        Form.Dispose()
    End Sub
End Class
