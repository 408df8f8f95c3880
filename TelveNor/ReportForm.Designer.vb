Partial Class ReportForm
    Inherits WINBase.ReportFormBase

    '覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    '為 Windows Form 設計工具的必要項
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'CRV
        '
        Me.CRV.DisplayGroupTree = True
        Me.CRV.DisplayToolbar = True
        Me.CRV.Name = "CRV"
        Me.CRV.Size = New System.Drawing.Size(608, 365)
        '
        'ReportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(608, 365)
        Me.Name = "ReportForm"
        Me.Text = "ReportForm"
        Me.ResumeLayout(False)

    End Sub

End Class
