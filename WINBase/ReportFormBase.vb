''' <summary>
''' The report preview window: CRV, the report viewer filling the form, and GetReportPath, the
''' folder of the report layouts.
''' </summary>
Public Class ReportFormBase
    Inherits FormBase

    Protected WithEvents CRV As CrystalDecisions.Windows.Forms.CrystalReportViewer

    Public Sub New()
        MyBase.New()
        CRV = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        CRV.Dock = DockStyle.Fill
        Me.Controls.Add(CRV)
    End Sub

    ''' <summary>The Reports folder beside the program, ending in a separator.</summary>
    Protected ReadOnly Property GetReportPath() As String
        Get
            Return System.IO.Path.Combine(Application.StartupPath, "Reports") & System.IO.Path.DirectorySeparatorChar
        End Get
    End Property

End Class
