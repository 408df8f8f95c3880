' Stand-in for the Crystal Reports viewer (CrystalDecisions.Windows.Forms.CrystalReportViewer).
' With no layouts to render, it shows the report's name and formula values in a header and the
' rows of each table of the report's data on a tab of their own.

Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private txHeader As New TextBox
        Private tabTables As New TabControl
        Private mSource As Object
        Private mZoom As Integer = 100
        Private mDisplayGroupTree As Boolean = True

        Public Sub New()
            txHeader.Multiline = True
            txHeader.ReadOnly = True
            txHeader.ScrollBars = ScrollBars.Vertical
            txHeader.Height = 64
            txHeader.Dock = DockStyle.Top
            tabTables.Dock = DockStyle.Fill
            Controls.Add(tabTables)
            Controls.Add(txHeader)
        End Sub

        ''' <summary>The ReportDocument to show.</summary>
        Public Property ReportSource() As Object
            Get
                Return mSource
            End Get
            Set(ByVal value As Object)
                mSource = value
                ShowReport()
            End Set
        End Property

        ''' <summary>The header of report name and formula values stands for the toolbar.</summary>
        Public Property DisplayToolbar() As Boolean
            Get
                Return txHeader.Visible
            End Get
            Set(ByVal value As Boolean)
                txHeader.Visible = value
            End Set
        End Property

        ''' <summary>Kept for the callers; the stand-in has no group tree.</summary>
        Public Property DisplayGroupTree() As Boolean
            Get
                Return mDisplayGroupTree
            End Get
            Set(ByVal value As Boolean)
                mDisplayGroupTree = value
            End Set
        End Property

        ''' <summary>Kept for the callers (1 is page width, 2 whole page, else a percentage).</summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
            mZoom = zoomLevel
        End Sub

        Private Sub ShowReport()
            tabTables.TabPages.Clear()
            txHeader.Text = ""
            Dim rpt As ReportDocument = TryCast(mSource, ReportDocument)
            If rpt Is Nothing Then Exit Sub

            Dim name As String = rpt.FileName
            name = name.Substring(Math.Max(name.LastIndexOf("\"c), name.LastIndexOf("/"c)) + 1)
            If name = "" AndAlso TypeOf rpt Is ReportClass Then name = CType(rpt, ReportClass).ResourceName
            Dim lines As New List(Of String)
            lines.Add("報表：" & name)
            For Each f As FormulaFieldDefinition In rpt.DataDefinition.FormulaFields.Items
                lines.Add(f.Name & " = " & f.Text)
            Next
            txHeader.Text = String.Join(vbCrLf, lines.ToArray())

            If rpt.Data Is Nothing Then Exit Sub
            For Each table As DataTable In rpt.Data.Tables
                Dim grid As New DataGridView
                grid.Dock = DockStyle.Fill
                grid.ReadOnly = True
                grid.AllowUserToAddRows = False
                grid.AllowUserToDeleteRows = False
                grid.DataSource = table
                Dim page As New TabPage(table.TableName & " (" & table.Rows.Count & ")")
                page.Controls.Add(grid)
                tabTables.TabPages.Add(page)
            Next
        End Sub

    End Class

End Namespace
