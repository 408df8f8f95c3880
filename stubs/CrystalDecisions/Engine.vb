' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine). The real
' engine laid out .rpt files; those layouts are not in the program, so a report here is its name,
' its formula values and the DataSet it was given, which CrystalReportViewer shows as tables.

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>A report: the layout's name, the data bound to it and its formula fields.</summary>
    Public Class ReportDocument

        Private mFileName As String = ""
        Private mData As DataSet
        Private mDataDefinition As New DataDefinition
        Private mReportDefinition As New ReportDefinition

        ''' <summary>Keeps the layout's path; the file itself is not read. As a fresh layout,
        ''' it drops formula values set before.</summary>
        Public Sub Load(ByVal filename As String)
            mFileName = filename
            mDataDefinition = New DataDefinition
        End Sub

        Public ReadOnly Property IsLoaded() As Boolean
            Get
                Return mFileName <> ""
            End Get
        End Property

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            mData = dataSet
        End Sub

        Public ReadOnly Property DataDefinition() As DataDefinition
            Get
                Return mDataDefinition
            End Get
        End Property

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                Return mReportDefinition
            End Get
        End Property

        Friend ReadOnly Property FileName() As String
            Get
                Return mFileName
            End Get
        End Property

        Friend ReadOnly Property Data() As DataSet
            Get
                Return mData
            End Get
        End Property

    End Class

    ''' <summary>A report class compiled with its layout, which it names by ResourceName.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Private mResourceName As String = ""

        Public Overridable Property ResourceName() As String
            Get
                Return mResourceName
            End Get
            Set(ByVal value As String)
                mResourceName = value
            End Set
        End Property

    End Class

    Public Class DataDefinition

        Private mFormulaFields As New FormulaFieldDefinitions

        Public ReadOnly Property FormulaFields() As FormulaFieldDefinitions
            Get
                Return mFormulaFields
            End Get
        End Property

    End Class

    ''' <summary>The report's formula fields by name. With no layout to list them, a name is
    ''' added the first time it is asked for.</summary>
    Public Class FormulaFieldDefinitions

        Friend ReadOnly Items As New List(Of FormulaFieldDefinition)

        Default Public ReadOnly Property Item(ByVal name As String) As FormulaFieldDefinition
            Get
                For Each f As FormulaFieldDefinition In Items
                    If String.Compare(f.Name, name, True) = 0 Then Return f
                Next
                Dim field As New FormulaFieldDefinition(name)
                Items.Add(field)
                Return field
            End Get
        End Property

    End Class

    Public Class FormulaFieldDefinition

        Private mName As String
        Private mText As String = ""

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return mName
            End Get
        End Property

        ''' <summary>The formula's text, e.g. a quoted string such as 'ItemNo'.</summary>
        Public Property Text() As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
            End Set
        End Property

    End Class

    Public Class ReportDefinition

        Private mSections As New Sections

        Public ReadOnly Property Sections() As Sections
            Get
                Return mSections
            End Get
        End Property

    End Class

    ''' <summary>The layout's sections by position; made when first asked for.</summary>
    Public Class Sections

        Private mItems As New Dictionary(Of Integer, Section)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                If Not mItems.ContainsKey(index) Then mItems(index) = New Section
                Return mItems(index)
            End Get
        End Property

    End Class

    Public Class Section
    End Class

End Namespace
