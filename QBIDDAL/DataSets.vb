''' <summary>
''' The data sets the data classes fill: each names its table and the key columns that may not
''' be empty; Fill adds the other columns from the query.
''' </summary>
Module DataSetSchema
    ''' <summary>
    ''' Each key becomes a String column, and together these columns form the primary key, so
    ''' KeyTable(ds, "QBF100", "RankNo") gives a one-column key. A table name already in ds makes
    ''' Tables.Add throw.
    ''' </summary>
    Friend Function KeyTable(ByVal ds As DataSet, ByVal tableName As String, ByVal ParamArray keys() As String) As DataTable
        Dim dt As DataTable = ds.Tables.Add(tableName)
        ' The array holds one slot per key name, so passing no keys leaves it empty and the table
        ' gets no primary key.
        Dim pk(keys.Length - 1) As DataColumn
        For i As Integer = 0 To keys.Length - 1
            pk(i) = dt.Columns.Add(keys(i), GetType(String))
            ' Rows with a null key are refused as soon as they are added, before any save.
            pk(i).AllowDBNull = False
        Next
        dt.PrimaryKey = pk
        Return dt
    End Function

    ''' <summary>A key numbered by the table itself: new rows get negative numbers until saved.</summary>
    Friend Function IdentityTable(ByVal ds As DataSet, ByVal tableName As String, ByVal keyColumn As String) As DataTable
        ' Seed -1 and step -1 number new rows -1, -2, -3 and so on, which cannot clash with the
        ' positive keys loaded from the database.
        Dim dt As DataTable = ds.Tables.Add(tableName)
        Dim col As DataColumn = dt.Columns.Add(keyColumn, GetType(Integer))
        col.AutoIncrement = True
        col.AutoIncrementSeed = -1
        col.AutoIncrementStep = -1
        dt.PrimaryKey = New DataColumn() {col}
        Return dt
    End Function
End Module

Public Class dsQBF100
    Inherits DataSet
    Public Sub New()
        KeyTable(Me, "QBF100", "RankNo")
    End Sub
End Class

Public Class dsQBF110
    Inherits DataSet
    Public Sub New()
        KeyTable(Me, "QBF110", "CustomerID")
    End Sub
End Class

Public Class dsQBF120
    Inherits DataSet
    Public Sub New()
        KeyTable(Me, "QBF120", "SupplierID")
    End Sub
End Class

Public Class dsQBF130
    Inherits DataSet
    Public Sub New()
        KeyTable(Me, "QBF130", "SiteNo")
    End Sub
End Class

Public Class dsQBF140
    Inherits DataSet
    Public Sub New()
        ' ExpenseName is the only other column set up ahead of Fill, and it may not be null.
        IdentityTable(Me, "QBF140", "ExNo").Columns.Add("ExpenseName", GetType(String)).AllowDBNull = False
    End Sub
End Class

Public Class dsQBF200
    Inherits DataSet
    Public Sub New()
        KeyTable(Me, "QBF200", "CategoryNo")
    End Sub
End Class

Public Class dsQBF210
    Inherits DataSet
    Public Sub New()
        KeyTable(Me, "QBF210", "BrandNo")
    End Sub
End Class

Public Class dsQBF220
    Inherits DataSet
    Public Sub New()
        KeyTable(Me, "QBF220", "ItemNo")
    End Sub
End Class

Public Class dsQBFImage
    Inherits DataSet
    Public Sub New()
        ' The key joins ItemNo and SEQ, so it is built by hand here rather than with KeyTable or
        ' IdentityTable. SEQ counts down from -1 in the same way as IdentityTable.
        Dim dt As DataTable = Tables.Add("QBFImage")
        dt.Columns.Add("ItemNo", GetType(String)).AllowDBNull = False
        With dt.Columns.Add("SEQ", GetType(Integer))
            .AutoIncrement = True
            .AutoIncrementSeed = -1
            .AutoIncrementStep = -1
        End With
        dt.Columns.Add("Image", GetType(Byte()))
        dt.Columns.Add("ImagePath", GetType(String))
        dt.Columns.Add("Description", GetType(String))
        dt.Columns.Add("SaveImage", GetType(Boolean))
        dt.Columns.Add("FileName", GetType(String))
        ' Both key columns together must be unique, so one ItemNo can hold many images.
        dt.PrimaryKey = New DataColumn() {dt.Columns("ItemNo"), dt.Columns("SEQ")}
    End Sub

    Public ReadOnly Property QBFImage() As DataTable
        Get
            Return Tables("QBFImage")
        End Get
    End Property
End Class

Public Class dsDorneVexNews
    Inherits DataSet
    Public Sub New()
        ' The table starts with no columns and no key, and Fill supplies all of its columns.
        Tables.Add("DorneVexNews")
    End Sub
End Class
