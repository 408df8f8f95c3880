Imports System.Reflection
Imports QBIDDAL
Imports Xunit

''' <summary>The rules the data classes rest on: numbering, rounding, dates, and what an unknown
''' name gives.</summary>
Public Class DalRuleTests

    ''' <summary>Utility's numbering helpers are Friend: reached by reflection.</summary>
    Private Shared Function Friendly(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(Utility).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New Utility, args)
    End Function

    <Theory>
    <InlineData("A019", "A020")>
    <InlineData("AB12X", "AB13")>
    <InlineData("A99", "A990")>
    <InlineData("ABC", Nothing)>
    Public Sub AutoIncreseNo_NextNumber(ByVal number As String, ByVal expected As String)
        Assert.Equal(expected, Friendly("AutoIncreseNo", number))
    End Sub

    <Theory>
    <InlineData("AB", 5, "AB001")>
    <InlineData("ABCDE", 5, "ABCDE")>
    Public Sub FullString_FirstNumberOfAPrefix(ByVal prefix As String, ByVal width As Integer, ByVal expected As String)
        Assert.Equal(expected, Friendly("FullString", prefix, width))
    End Sub

    ''' <summary>A half goes up, to the larger number, below zero too (neither to even nor away
    ''' from zero); a negative number of decimals rounds to a whole number.</summary>
    <Theory>
    <InlineData(-0.035, 2, -0.03)>
    <InlineData(2.5, -1, 3.0)>
    Public Sub RoundValue_HalfUp(ByVal value As Double, ByVal decimals As Integer, ByVal expected As Double)
        Assert.Equal(expected, New Utility().RoundValue(value, decimals), 9)
    End Sub

    <Fact>
    Public Sub Dates_AsTheCodeWritesThem()
        Assert.Equal("20240305", Friendly("AutoDateToString", #3/5/2024#))
        Assert.Equal("2024/03/05", New Utility().FormatDateString("2024/3/5"))
        Assert.Throws(Of InvalidCastException)(Function() New Utility().FormatDateString("no date"))
    End Sub

    ''' <summary>A list name the code does not know gives an empty DataSet; a report name it does
    ''' not know is an error thrown to the report window, not an empty report.</summary>
    <Fact>
    Public Sub UnknownNames_EmptyListButReportError()
        Assert.Equal(0, New SelectData().CreateDataSet("Whatever").Tables.Count)
        Assert.ThrowsAny(Of Exception)(Function() New BAReport().CreateDataSet("Whatever"))
        Assert.ThrowsAny(Of Exception)(Function() New BAReport().CreateDataSet_MR("Whatever"))
    End Sub
End Class

''' <summary>Failures are not thrown: the IDAL call gives False and ErrorMessage tells why.</summary>
<Collection("Db")>
Public Class DalErrorTests
    Implements IClassFixture(Of DbFixture)

    <Fact>
    Public Sub DuplicateKey_FalseWithTheServersMessage()
        Dim dal As New QBF200 With {.BegID = "DAL201A", .EndID = "DAL201A"}
        Dim ds As DataSet = dal.CreateDataSet()
        NewRow(ds.Tables("QBF200"), "CategoryNo", "DAL201A", "CategoryName", "甲", "Notes", "")
        Save(dal.AddData(ds), dal, ds)
        Dim again As New QBF200 With {.BegID = "DAL201Z", .EndID = "DAL201Z"}
        Dim ds2 As DataSet = again.CreateDataSet()
        NewRow(ds2.Tables("QBF200"), "CategoryNo", "DAL201A", "CategoryName", "乙", "Notes", "")
        Assert.False(again.AddData(ds2))
        Assert.Contains("PRIMARY KEY", again.ErrorMessage)
        ' The next call starts clean.
        ds2.RejectChanges()
        Assert.True(again.ModifyData(ds2))
        Assert.Equal("", again.ErrorMessage)
    End Sub

    <Fact>
    Public Sub RowGoneMeanwhile_FalseWithConcurrencyMessage()
        Dim dal As New QBF210 With {.BegID = "DAL211A", .EndID = "DAL211A"}
        Dim ds As DataSet = dal.CreateDataSet()
        NewRow(ds.Tables("QBF210"), "BrandNo", "DAL211A", "BrandName", "甲", "Notes", "")
        Save(dal.AddData(ds), dal, ds)
        Exec("DELETE FROM QBF210 WHERE BrandNo = 'DAL211A'")
        ds.Tables("QBF210").Rows(0)("BrandName") = "乙"
        Assert.False(dal.ModifyData(ds))
        Assert.Contains("Concurrency", dal.ErrorMessage)
    End Sub
End Class
