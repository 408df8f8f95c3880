' Fills a DataSet with report data, using either parameterized SQL Server queries or
' stored-procedure calls built from filter values. The caller sets the filters it needs through
' the write-only properties, then calls CreateDataSet or CreateDataSet_MR with a report code. A
' Select Case on that code picks the SQL text and parameters. Master-detail reports fill their
' detail table through a local adapter inside the case. Every path ends by filling the shared
' sdaBA adapter into the table named by strTable. Filter fields keep their values between calls,
' so an instance used twice reuses earlier settings unless they are set again.
Imports System.Data.SqlClient

''' <summary>
''' ConnectionString comes from DataObject, and every adapter and connection built here is created
''' from it.
''' </summary>
Public Class BAReport
    Inherits DataObject
    ''' <summary>
    ''' Holds the adapter for the main query of the latest call. Each case replaces it, and the Fill
    ''' at the end of either method runs it. Because it is a field, a report code that matches no
    ''' case reaches that Fill with the previous call's adapter, or with Nothing on a new object.
    ''' </summary>
    Private sdaBA As SqlDataAdapter
    ''' <summary>
    ''' Lower bound of the main key range of the chosen report, compared as a string. The empty
    ''' default lets every key pass the lower bound.
    ''' </summary>
    Private mStrBegID As String = ""
    ''' <summary>
    ''' Upper bound of the same range. The default is the single character Chr(255), so when EndID
    ''' is never set the range reaches every key that sorts below that character in the column's
    ''' collation.
    ''' </summary>
    Private mStrEndID As String = Chr(255)
    ''' <summary>
    ''' Date bounds are kept as text. The query builders add a date clause only when the text is
    ''' non-empty, so an empty value means no bound. The stored-procedure reports and QBR403/QBR404
    ''' pass the text through unchanged.
    ''' </summary>
    Private mstrBegDate As String = ""
    Private mstrEndDate As String = ""
    ''' <summary>
    ''' A shared text filter whose column depends on the report. It is customer name for QBF110,
    ''' QBF560 and the QBF240 group, supplier name for QBF120 and QBF260, and expense name for
    ''' QBF140. It is category, brand or item name for QBF200, QBF210, QBF220, QBR100 and QBR200.
    ''' For QBF340 and QBF350 it is an exact site name.
    ''' </summary>
    Private mStrName As String = ""
    Private mStrReportType As Integer = 0
    Private mStrEmail As String = ""
    Private mStrTEL As String = ""
    Private mStrMobile As String = ""
    Private mStrAddress As String = ""
    Private mStrCategoryName As String = ""
    Private mStrBrandName As String = ""
    Private mStrBegItemNo As String = ""
    Private mStrEndItemNo As String = ""
    ''' <summary>
    ''' Minimum BidQTY for QBF340. With the default 0, any bid with a non-negative quantity passes.
    ''' </summary>
    Private iBidQTY As Integer = 0
    ''' <summary>
    ''' When True, QBF340 keeps only bids whose EndDate is today or later.
    ''' </summary>
    Private bNonEnd As Boolean = False
    ''' <summary>
    ''' When True, QBF260 keeps only purchases with APAMT above zero, and the QBF240 group keeps
    ''' only bills with ARAMT above zero. The master and detail queries get the same clause, so
    ''' detail rows match the masters that are kept.
    ''' </summary>
    Private bChkValue As Boolean = False
    ''' <summary>
    ''' QBF140 filters. An empty type means any type, and the amount is a minimum that defaults to
    ''' 0.
    ''' </summary>
    Private mStrExpenseType As String = ""
    Private iExpenseAMT As Long = 0
    ''' <summary>
    ''' Exact-match bill filters for the QBF240 group. An empty value turns each test off through
    ''' its ='' arm.
    ''' </summary>
    Private mStrSiteNo As String = ""
    Private mStrBillState As String = ""
    ''' <summary>
    ''' Receiver-name filter for the QBF240 group, wrapped in % signs like the other LIKE filters.
    ''' </summary>
    Private mStrRName As String = ""
    ''' <summary>
    ''' Only "2" (IsFirstTran = 1) and "3" (IsFirstTran = 0) add a clause. Any other value,
    ''' including the empty default, keeps both kinds of bill.
    ''' </summary>
    Private mStrTranState As String = ""
    ''' <summary>
    ''' Rank filter. It is an exact match with an empty escape in QBF110, and for QBR110 the clause
    ''' is appended only when the value is non-empty.
    ''' </summary>
    Private mStrRankNo As String = ""
    ''' <summary>
    ''' Item-name filter for the bill detail of QBR201, QBR403/QBR404 and the stored procedures,
    ''' kept apart from mStrName because those reports use mStrName for the customer name.
    ''' </summary>
    Private mStrItemName As String = ""
    ''' <summary>
    ''' Customer range used only by QBR111–QBR113. The upper bound is padded with Chr(255) like
    ''' EndID. If it is never set it stays empty, and CustomerID &lt;= '' keeps no bill.
    ''' </summary>
    Private mStrBegCustomerID As String = ""
    Private mStrEndCustomerID As String = ""

    Public WriteOnly Property BegID() As String
        Set(ByVal Value As String)
            mStrBegID = Value
        End Set
    End Property
    Public WriteOnly Property EndID() As String
        Set(ByVal Value As String)
            ' Pads the bound so that keys starting with the entered text stay inside the range
            ' when the collation sorts Chr(255) after their characters. For example, EndID "C0"
            ' becomes "C0" & Chr(255), so "C0123" passes CustomerID <= @EndID, while the unpadded
            ' "C0" would exclude it. Setting "" still leaves Chr(255), never an empty string.
            mStrEndID = Value & Chr(255)
        End Set
    End Property
    Public WriteOnly Property Name() As String
        Set(ByVal Value As String)
            mStrName = Value
        End Set
    End Property
    Public WriteOnly Property TEL() As String
        Set(ByVal Value As String)
            mStrTEL = Value
        End Set
    End Property
    Public WriteOnly Property Mobile() As String
        Set(ByVal Value As String)
            mStrMobile = Value
        End Set
    End Property
    Public WriteOnly Property Address() As String
        Set(ByVal Value As String)
            mStrAddress = Value
        End Set
    End Property
    Public WriteOnly Property Email() As String
        Set(ByVal Value As String)
            mStrEmail = Value
        End Set
    End Property
    Public WriteOnly Property CategoryName() As String
        Set(ByVal Value As String)
            mStrCategoryName = Value
        End Set
    End Property
    Public WriteOnly Property BrandName() As String
        Set(ByVal Value As String)
            mStrBrandName = Value
        End Set
    End Property
    Public WriteOnly Property ItemName() As String
        Set(ByVal Value As String)
            mStrItemName = Value
        End Set
    End Property
    Public WriteOnly Property BegItemNo() As String
        Set(ByVal Value As String)
            mStrBegItemNo = Value
        End Set
    End Property
    Public WriteOnly Property EndItemNo() As String
        Set(ByVal Value As String)
            ' Padded like EndID. Once set, the value is never empty, even when set to "". The OR
            ' @EndItemNo='' escape in QBF340/QBF350 is then not taken, but the Chr(255) bound
            ' still admits keys below it.
            mStrEndItemNo = Value & Chr(255)
        End Set
    End Property
    Public WriteOnly Property BidQTY() As Integer
        Set(ByVal Value As Integer)
            iBidQTY = Value
        End Set
    End Property
    Public WriteOnly Property NonEnd() As Boolean
        Set(ByVal Value As Boolean)
            bNonEnd = Value
        End Set
    End Property
    Public WriteOnly Property BegDate() As String
        Set(ByVal Value As String)
            mstrBegDate = Value
        End Set
    End Property
    Public WriteOnly Property EndDate() As String
        Set(ByVal Value As String)
            mstrEndDate = Value
        End Set
    End Property
    Public WriteOnly Property ChkValue() As Boolean
        Set(ByVal Value As Boolean)
            bChkValue = Value
        End Set
    End Property
    Public WriteOnly Property ExpenseType() As String
        Set(ByVal Value As String)
            mStrExpenseType = Value
        End Set
    End Property
    Public WriteOnly Property ExpenseAMT() As Long
        Set(ByVal Value As Long)
            iExpenseAMT = Value
        End Set
    End Property
    Public WriteOnly Property SiteNo() As String
        Set(ByVal Value As String)
            mStrSiteNo = Value
        End Set
    End Property
    Public WriteOnly Property BillState() As String
        Set(ByVal Value As String)
            mStrBillState = Value
        End Set
    End Property
    Public WriteOnly Property rName() As String
        Set(ByVal Value As String)
            mStrRName = Value
        End Set
    End Property
    Public WriteOnly Property TranState() As String
        Set(ByVal Value As String)
            mStrTranState = Value
        End Set
    End Property
    Public WriteOnly Property ReportType() As Integer
        Set(ByVal Value As Integer)
            mStrReportType = Value
        End Set
    End Property
    Public WriteOnly Property RankNo() As String
        Set(ByVal Value As String)
            mStrRankNo = Value
        End Set
    End Property
    Public WriteOnly Property BegCustomerID() As String
        Set(ByVal Value As String)
            mStrBegCustomerID = Value
        End Set
    End Property
    Public WriteOnly Property EndCustomerID() As String
        Set(ByVal Value As String)
            ' Padded with Chr(255) like EndID, so customer numbers that start with the entered
            ' value fall inside the range.
            mStrEndCustomerID = Value & Chr(255)
        End Set
    End Property
    ''' <summary>
    ''' Returns one DataTable per query, named after the report code or the source table. Any
    ''' failure is thrown on to the caller, which shows it.
    ''' </summary>
    Public Function CreateDataSet(ByVal strReportName As String) As DataSet
        Dim dataset As New DataSet
        ' One builder is reused for every query a case builds. The master and detail queries of
        ' one case share it, so each is cleared with Remove(0, Length) before appending.
        Dim strSQL As New System.Text.StringBuilder

        Dim strTable As String
        ' SDA01–SDA04 fill the detail tables of the master-detail reports. sdaQBR400/sdaQBR401 are
        ' stored-procedure commands, with cnnQBR400/cnnQBR401 as their connections.
        Dim SDA01, SDA02, SDA03, SDA04 As SqlDataAdapter
        Dim sdaQBR400, sdaQBR401 As SqlCommand
        Dim cnnQBR400, cnnQBR401 As SqlConnection
        Try
            ' Each case sets strTable and builds sdaBA. Master-detail cases also fill their detail
            ' table here, and the main table is filled once after the Select.
            Select Case strReportName
                Case "QBF110"
                    strTable = "QBF110"
                    With strSQL
                        .Append("SELECT * FROM QBF110 ")
                        .Append("WHERE CustomerID >=@BegID And CustomerID <=@EndID ")
                        ' CustomerName LIKE has no empty escape. With no name set the pattern is
                        ' '%%', which matches any non-NULL text, so customers with a NULL name are
                        ' left out.
                        .Append("And CustomerName LIKE @CustomerName ")
                        .Append("And Email LIKE @Email ")
                        ' One @TEL pattern is tested against both phone columns. With no TEL set
                        ' it is '%%', so a row where both TEL1 and TEL2 are NULL fails the test.
                        ' The Address test behaves the same way.
                        .Append("And (TEL1 LIKE @TEL OR TEL2 LIKE @TEL ) ")
                        ' Mobile is an exact match. The empty default turns it off through the
                        ' @Mobile='' arm.
                        .Append("And (Mobile = @Mobile OR @Mobile ='') ")
                        .Append("And (Address1 LIKE @Address OR Address2 LIKE @Address) ")
                        .Append("And (RankNo = @RankNo OR @RankNo = '' ) ")
                        .Append("ORDER BY CustomerID ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 16).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 16).Value = mStrEndID
                        ' Each size leaves room for the two added % signs around a whole
                        ' stored value.
                        .Add("@CustomerName", SqlDbType.VarChar, 22).Value = "%" & Me.mStrName & "%"
                        .Add("@Email", SqlDbType.VarChar, 102).Value = "%" & mStrEmail & "%"
                        .Add("@TEL", SqlDbType.VarChar, 22).Value = "%" & mStrTEL & "%"
                        .Add("@Mobile", SqlDbType.VarChar, 10).Value = mStrMobile
                        .Add("@Address", SqlDbType.VarChar, 102).Value = "%" & mStrAddress & "%"
                        .Add("@RankNo", SqlDbType.VarChar, 1).Value = mStrRankNo
                    End With
                Case "QBF120"
                    strTable = "QBF120"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' Returns a fixed column list rather than SELECT *, so a report bound to
                        ' it sees only these supplier columns.
                        .Append("SELECT SupplierID, SupplierName,  Email, TEL1, TEL2, Mobile, Address1, Address2, Fax,  Notes FROM QBF120 ")
                        .Append("WHERE SupplierID >=@BegID And SupplierID <=@EndID ")
                        .Append("And SupplierName LIKE @SupplierName ")
                        .Append("And Email LIKE @Email ")
                        .Append("And (TEL1 LIKE @TEL OR TEL2 LIKE @TEL ) ")
                        .Append("And (Mobile = @Mobile OR @Mobile ='') ")
                        .Append("And (Address1 LIKE @Address OR Address2 LIKE @Address) ")
                        .Append("ORDER BY SupplierID ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 10).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 10).Value = mStrEndID
                        .Add("@SupplierName", SqlDbType.VarChar, 22).Value = "%" & Me.mStrName & "%"
                        .Add("@Email", SqlDbType.VarChar, 102).Value = "%" & mStrEmail & "%"
                        .Add("@TEL", SqlDbType.VarChar, 22).Value = "%" & mStrTEL & "%"
                        .Add("@Mobile", SqlDbType.VarChar, 10).Value = mStrMobile
                        .Add("@Address", SqlDbType.VarChar, 102).Value = "%" & mStrAddress & "%"
                    End With
                Case "QBF140"
                    strTable = "QBF140"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' CONVERT style 111 turns the date into yyyy/mm/dd text. That text sorts
                        ' in date order, so ExpenseDate Desc yields newest first whether it
                        ' resolves to the alias or the column.
                        .Append("SELECT ExNo, ExpenseName, ExpenseType, CONVERT (varchar,QBF140.ExpenseDate,111) AS ExpenseDate, AMT, IsShare, Notes FROM QBF140 ")
                        ' The '%%' arm lets rows with a NULL ExpenseName through when no name is
                        ' given. Without it, LIKE '%%' would drop them.
                        .Append("WHERE (ExpenseName LIKE @ExpenseName OR @ExpenseName = '%%' ) ")
                        ' A date clause is appended only for a non-empty bound, while both date
                        ' parameters are always added. When a bound is empty, its parameter is
                        ' simply not referenced.
                        If Me.mstrBegDate <> "" Then
                            .Append("And ExpenseDate>=@BegDate ")
                        End If
                        If Me.mstrEndDate <> "" Then
                            .Append("And ExpenseDate<=@EndDate ")
                        End If
                        ' With the default 0, any non-negative AMT passes.
                        .Append("And AMT >= @ExpenseAMT ")
                        ' An empty type keeps every expense, and a one-character type must match
                        ' exactly.
                        .Append("And (ExpenseType = @ExpenseType OR @ExpenseType ='' )  ")
                        .Append("ORDER BY ExpenseDate Desc, ExNo Desc ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@ExpenseName", SqlDbType.VarChar, 22).Value = "%" & Me.mStrName & "%"
                        ' IIf evaluates both arms and yields an Object: DBNull for an empty
                        ' string, otherwise the string. That string must convert to DateTime
                        ' when the command runs, or Fill throws.
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                        .Add("@ExpenseAMT", SqlDbType.BigInt, 8).Value = iExpenseAMT
                        .Add("@ExpenseType", SqlDbType.VarChar, 1).Value = mStrExpenseType
                    End With
                Case "QBF200"
                    strTable = "QBF200"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        .Append("SELECT CategoryNo,CategoryName,Notes FROM QBF200 ")
                        .Append("WHERE CategoryNo >=@BegID And CategoryNo <=@EndID ")
                        ' Category names are matched anywhere in the text, so "Tea" becomes
                        ' '%Tea%' and also finds "Green Tea". A NULL CategoryName never matches.
                        .Append("And CategoryName LIKE @CategoryName ")
                        .Append("ORDER BY CategoryNo ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 10).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 10).Value = mStrEndID
                        .Add("@CategoryName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                    End With
                Case "QBF210"
                    strTable = "QBF210"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        .Append("SELECT BrandNo,BrandName,Notes FROM QBF210 ")
                        .Append("WHERE BrandNo >=@BegID And BrandNo <=@EndID ")
                        ' Same pattern as QBF200, applied to brands: the bounds cover BrandNo and
                        ' Name is matched inside BrandName.
                        .Append("And BrandName LIKE @BrandName ")
                        .Append("ORDER BY BrandNo ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 10).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 10).Value = mStrEndID
                        .Add("@BrandName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                    End With
                Case "QBF220"
                    strTable = "QBF220"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        .Append("SELECT ItemNo, ItemName, ItemSize, Unit, QBF220.CategoryNo, QBF220.BrandNo, SalePrice, SupplierID, IsShowImage, Description, QBF220.Notes, ")
                        .Append("CategoryName , BrandName ")
                        ' LEFT JOINs keep items that have no category or brand row. The OR '%%'
                        ' arms keep such items as long as no category or brand filter is given. A
                        ' filter such as "Tea" becomes '%Tea%', which rejects an item whose joined
                        ' CategoryName is NULL.
                        .Append("FROM QBF220 LEFT JOIN QBF200 ON  QBF220.CategoryNo = QBF200.CategoryNo ")
                        .Append("LEFT JOIN QBF210 ON QBF220.BrandNo = QBF210.BrandNo ")
                        .Append("WHERE ItemNo >=@BegID And ItemNo <=@EndID ")
                        ' ItemName has no '%%' escape, so items with a NULL name are excluded even
                        ' without a name filter.
                        .Append("And ItemName LIKE @ItemName ")
                        .Append("And (CategoryName LIKE @CategoryName OR @CategoryName='%%') ")
                        .Append("And (BrandName LIKE @BrandName OR @BrandName='%%') ")
                        .Append("ORDER BY ItemNo ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 20).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 20).Value = mStrEndID
                        .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                        .Add("@CategoryName", SqlDbType.VarChar, 100).Value = "%" & mStrCategoryName & "%"
                        .Add("@BrandName", SqlDbType.VarChar, 100).Value = "%" & mStrBrandName & "%"
                    End With
                Case "QBF340"
                    strTable = "QBF340"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' INNER JOINs to QBF130 and QBF220 drop any bid whose site or item row is
                        ' missing. The CONVERT calls return the dates as yyyy/mm/dd text.
                        .Append("SELECT QBF340.SiteNo, QBF130.SiteName, BidNo, QBF340.ItemNo, QBF220.ItemName, Days, CONVERT (varchar,QBF340.StartDate,111) AS StartDate ,CONVERT (varchar,QBF340.EndDate,111) AS EndDate , StartPrice, BidQTY, QBF340.Notes , SumEndAMT, SumEndQTY ")
                        .Append("FROM QBF340 INNER JOIN QBF130 ON QBF340.SiteNo =QBF130.SiteNo ")
                        .Append("INNER JOIN QBF220 ON QBF340.ItemNo = QBF220.ItemNo ")
                        .Append("WHERE QBF340.BidNo >=@BegID And QBF340.BidNo <=@EndID ")
                        ' mStrName serves as an exact site name here. An empty Name keeps every
                        ' site.
                        .Append("And (SiteName = @SiteName OR @SiteName ='') ")
                        ' Each item bound has its own empty escape, so a caller can give one
                        ' bound, both bounds or neither. EndItemNo set through its property is
                        ' never empty (see its setter).
                        .Append("And (QBF340.ItemNo >=@BegItemNo OR @BegItemNo='') ")
                        .Append("And (QBF340.ItemNo<=@EndItemNo OR @EndItemNo ='') ")
                        .Append("And BidQTY>=@BidQTY ")
                        ' The clause is appended only when NonEnd is set, but @MyToday is added
                        ' either way.
                        If bNonEnd Then .Append("And EndDate >= @MyToday ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@SiteName", SqlDbType.VarChar, 10).Value = mStrName
                        .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
                        .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
                        .Add("@BidQTY", SqlDbType.Int, 4).Value = iBidQTY
                        ' Today's date is passed as short-date text and converted to DateTime when
                        ' the command runs. Its meaning therefore follows the current culture's
                        ' short-date format.
                        .Add("@MyToday", SqlDbType.DateTime, 4).Value = Today.ToShortDateString
                    End With
                Case "QBF350"
                    ' Bid masters go into a table named QBF340, and their QBF350 detail rows go
                    ' into the table filled below.
                    strTable = "QBF340"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' The master query repeats the QBF340 selection without the BidQTY and
                        ' NonEnd filters, so this report ignores those two settings.
                        .Append("SELECT QBF340.SiteNo, QBF130.SiteName, BidNo, QBF340.ItemNo, QBF220.ItemName, Days, CONVERT (varchar,QBF340.StartDate,111) AS StartDate ,CONVERT (varchar,QBF340.EndDate,111) AS EndDate , StartPrice, BidQTY, QBF340.Notes , SumEndAMT, SumEndQTY ")
                        .Append("FROM QBF340 INNER JOIN QBF130 ON QBF340.SiteNo =QBF130.SiteNo ")
                        .Append("INNER JOIN QBF220 ON QBF340.ItemNo = QBF220.ItemNo ")
                        .Append("WHERE QBF340.BidNo >=@BegID And QBF340.BidNo <=@EndID ")
                        .Append("And (SiteName = @SiteName OR @SiteName ='') ")
                        .Append("And (QBF340.ItemNo >=@BegItemNo OR @BegItemNo='') ")
                        .Append("And (QBF340.ItemNo<=@EndItemNo OR @EndItemNo ='') ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@SiteName", SqlDbType.VarChar, 10).Value = mStrName
                        .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
                        .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
                    End With
                    ' SDA01 is first created empty and then replaced by the adapter that holds the
                    ' detail query.
                    SDA01 = New SqlDataAdapter()
                    With strSQL
                        .Remove(0, strSQL.Length)
                        .Append("SELECT QBF350.BidNo, SEQ, QBF350.CustomerID,QBF110.CustomerName, QTY, EndPrice, EndAMT, BillNo, QBF350.Notes ")
                        ' The detail rows are joined back to QBF340 and QBF130 so that the same
                        ' bid, site and item filters apply. Each detail row therefore belongs to a
                        ' bid that the master query also returns. The INNER JOIN to QBF110 drops
                        ' detail rows whose customer is missing.
                        .Append("FROM QBF350 INNER JOIN QBF340 ON QBF350.BidNo = QBF340.BidNo ")
                        .Append("INNER JOIN QBF130 ON QBF340.SiteNo = QBF130.SiteNo ")
                        .Append("INNER JOIN QBF110 ON QBF350.CustomerID = QBF110.CustomerID ")
                        .Append("WHERE QBF340.BidNo >=@BegID And QBF340.BidNo <=@EndID ")
                        .Append("And (SiteName = @SiteName OR @SiteName ='') ")
                        .Append("And (QBF340.ItemNo >=@BegItemNo OR @BegItemNo='') ")
                        .Append("And (QBF340.ItemNo<=@EndItemNo OR @EndItemNo ='') ")
                        SDA01 = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With SDA01.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@SiteName", SqlDbType.VarChar, 10).Value = mStrName
                        .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
                        .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
                    End With
                    ' Filled before the shared Fill adds QBF340, so QBF350 is the first table in
                    ' the DataSet. Code that reads tables by index depends on this order.
                    SDA01.Fill(dataset, "QBF350")
                Case "QBF260"
                    strTable = "QBF260"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        .Append("SELECT PurchaseNo,CONVERT (varchar,QBF260.PurchaseDate,111) AS  PurchaseDate, QBF260.SupplierID, QBF120.SupplierName, PurchaseAMT, Fees, PaymentAMT, APAMT, QBF260.Notes ")
                        ' The LEFT JOIN keeps purchases with no matching supplier. The OR '%%' arm
                        ' below keeps them only while no supplier name is given.
                        .Append("FROM QBF260 LEFT JOIN QBF120 ON QBF260.SupplierID = QBF120.SupplierID ")
                        .Append("WHERE QBF260.PurchaseNo >=@BegID And QBF260.PurchaseNo <=@EndID ")
                        If Me.mstrBegDate <> "" Then
                            .Append("And QBF260.PurchaseDate>=@BegDate ")
                        End If
                        If Me.mstrEndDate <> "" Then
                            .Append("And QBF260.PurchaseDate<=@EndDate ")
                        End If
                        .Append("And (QBF120.SupplierName LIKE @SupplierName OR @SupplierName = '%%' ) ")
                        ' Appended to both the master and the detail query, so the details shown
                        ' are those of unpaid purchases only.
                        If bChkValue Then .Append("And QBF260.APAMT>0 ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                        .Add("@SupplierName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                    End With
                    SDA02 = New SqlDataAdapter()
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' The detail query joins back to QBF260 and QBF120 and repeats every
                        ' master filter, so its rows belong to the masters that are kept. The
                        ' INNER JOIN to QBF220 drops lines whose item is missing.
                        .Append("SELECT QBF270.PurchaseNo, SEQ, QBF270.ItemNo,QBF220.ItemName, Price, QTY, AMT, CostAMT, LotNo, SaleQTY, QBF270.Notes ")
                        .Append("FROM QBF270 INNER JOIN QBF220 ON QBF270.ItemNo = QBF220.ItemNo ")
                        .Append("INNER JOIN QBF260 ON QBF270.PurchaseNo = QBF260.PurchaseNo ")
                        .Append("LEFT JOIN QBF120 ON QBF260.SupplierID = QBF120.SupplierID ")
                        .Append("WHERE QBF260.PurchaseNo >=@BegID And QBF260.PurchaseNo <=@EndID ")
                        If Me.mstrBegDate <> "" Then
                            .Append("And QBF260.PurchaseDate>=@BegDate ")
                        End If
                        If Me.mstrEndDate <> "" Then
                            .Append("And QBF260.PurchaseDate<=@EndDate ")
                        End If
                        .Append("And (QBF120.SupplierName LIKE @SupplierName OR @SupplierName = '%%' ) ")
                        If bChkValue Then .Append("And QBF260.APAMT>0 ")
                        SDA02 = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With SDA02.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                        .Add("@SupplierName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                    End With
                    ' Filled before QBF260, so the detail table comes first in the DataSet.
                    SDA02.Fill(dataset, "QBF270")
                Case "QBF560"
                    strTable = "QBF560"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        .Append("SELECT BackNo,CONVERT (varchar,QBF560.BackDate,111) AS BackDate, QBF560.CustomerID, QBF110.CustomerName,SumAMT, QBF560.Notes  ")
                        ' Same master-detail layout as QBF260: QBF560 rows are filtered by number
                        ' range, optional dates and customer name, and the LEFT JOIN keeps rows
                        ' without a customer while no name is given.
                        .Append("FROM QBF560 LEFT JOIN QBF110 ON QBF560.CustomerID = QBF110.CustomerID ")
                        .Append("WHERE QBF560.BackNo >=@BegID And QBF560.BackNo <=@EndID ")
                        If Me.mstrBegDate <> "" Then
                            .Append("And QBF560.BackDate>=@BegDate ")
                        End If
                        If Me.mstrEndDate <> "" Then
                            .Append("And QBF560.BackDate<=@EndDate ")
                        End If
                        .Append("And (QBF110.CustomerName LIKE @CustomerName OR @CustomerName = '%%' ) ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                        .Add("@CustomerName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                    End With
                    SDA03 = New SqlDataAdapter()
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' The detail query joins back to QBF560 and QBF110 so that the master's
                        ' filters apply, and its INNER JOIN to QBF220 drops lines whose item is
                        ' missing.
                        .Append("SELECT QBF570.BackNo, SEQ, QBF570.ItemNo,QBF220.ItemName, QTY, AMT, BillLotNo, QBF570.Notes ")
                        .Append("FROM QBF570 INNER JOIN QBF220 ON QBF570.ItemNo = QBF220.ItemNo ")
                        .Append("INNER JOIN QBF560 ON QBF570.BackNo = QBF560.BackNo ")
                        .Append("LEFT JOIN QBF110 ON QBF560.CustomerID = QBF110.CustomerID ")
                        .Append("WHERE QBF560.BackNo >=@BegID And QBF560.BackNo <=@EndID ")
                        If Me.mstrBegDate <> "" Then
                            .Append("And QBF560.BackDate>=@BegDate ")
                        End If
                        If Me.mstrEndDate <> "" Then
                            .Append("And QBF560.BackDate<=@EndDate ")
                        End If
                        .Append("And (QBF110.CustomerName LIKE @CustomerName OR @CustomerName = '%%' ) ")
                        SDA03 = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With SDA03.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                        .Add("@CustomerName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                    End With
                    ' Filled before QBF560 is added, so QBF570 is the first table.
                    SDA03.Fill(dataset, "QBF570")
                ' Six codes share this pair of bill queries and all of them fill the QBF240 and
                ' QBF250 tables. Inside the case, strReportName is checked again to add clauses
                ' for particular codes.
                Case "QBF240", "QBR110", "QBR201", "QBR111", "QBR112", "QBR113"
                    strTable = "QBF240"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        .Append("SELECT BillNo, CONVERT (varchar,QBF240.BillDate,111) AS  BillDate, QBF240.CustomerID,QBF110.CustomerName, PayMode, PayData, BillState, ContactDate, ReceiveDate, SendDate, FinishDate, rName, rAddress, rTel, rMobile, rEmail, SumFreight, ForBuyer, SumSaleAMT, SumAMT, BillAppraise, ")
                        .Append("Description, CustAppraise, CustComment, ARAMT, QBF240.Notes, IsFirstTran, QBF240.SiteNo,QBF130.SiteName ")
                        .Append("FROM QBF240 LEFT JOIN QBF110 ON QBF240.CustomerID = QBF110.CustomerID  ")
                        ' The INNER JOIN drops bills whose site row is missing. The LEFT JOIN to
                        ' QBF110 keeps bills without a customer row, through the OR '%%' arm,
                        ' while no name is given.
                        .Append("INNER JOIN QBF130 ON QBF240.SiteNo = QBF130.SiteNo ")
                        .Append("WHERE QBF240.BillNo >=@BegID And QBF240.BillNo <=@EndID ")
                        If Me.mstrBegDate <> "" Then
                            .Append("And QBF240.BillDate>=@BegDate ")
                        End If
                        If Me.mstrEndDate <> "" Then
                            .Append("And QBF240.BillDate<=@EndDate ")
                        End If
                        .Append("And (QBF110.CustomerName LIKE @CustomerName OR @CustomerName = '%%' ) ")
                        .Append("And (QBF240.SiteNo = @SiteNo OR @SiteNo ='' ) ")
                        .Append("And (BillState = @BillState OR @BillState ='' ) ")
                        .Append("And (rName LIKE @rName OR @rName ='%%') ")
                        ' The one phone pattern is tried against both receiver phone and mobile.
                        ' The '%%' arm keeps bills where both are NULL when no TEL is set.
                        .Append("And (rTel LIKE @rTel OR rMobile LIKE @rTel OR @rTel ='%%') ")
                        If bChkValue Then .Append("And QBF240.ARAMT>0 ")
                        ' The same TranState mapping is repeated in the detail query, so master
                        ' and detail stay in step.
                        If mStrTranState = "2" Then 'First time tran
                            .Append("And IsFirstTran = 1 ")
                        ElseIf mStrTranState = "3" Then
                            .Append("And IsFirstTran = 0 ")
                        End If
                        ' QBR110 adds the rank test only for a non-empty RankNo. The @RankNo
                        ' parameter is added for every code and is unreferenced otherwise.
                        If strReportName = "QBR110" Then
                            If Me.mStrRankNo <> "" Then
                                .Append("And QBF110.RankNo =@RankNo ")
                            End If
                        ElseIf strReportName = "QBR111" Or strReportName = "QBR112" Or strReportName = "QBR113" Then
                            ' Only for the mail statement's three page types. They use
                            ' BegCustomerID/EndCustomerID, because BegID/EndID bound the bill number here.
                            .Append("And QBF240.CustomerID >=@BegCustomerID And QBF240.CustomerID<=@EndCustomerID ")
                        End If
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                        .Add("@CustomerName", SqlDbType.VarChar, 22).Value = "%" & Me.mStrName & "%"
                        .Add("@SiteNo", SqlDbType.VarChar, 1).Value = Me.mStrSiteNo
                        .Add("@BillState", SqlDbType.VarChar, 1).Value = Me.mStrBillState
                        .Add("@rName", SqlDbType.VarChar, 22).Value = "%" & Me.mStrRName & "%"
                        .Add("@rTel", SqlDbType.VarChar, 22).Value = "%" & mStrTEL & "%"
                        .Add("@RankNo", SqlDbType.VarChar, 1).Value = Me.mStrRankNo
                        .Add("@BegCustomerID", SqlDbType.VarChar, 20).Value = Me.mStrBegCustomerID
                        .Add("@EndCustomerID", SqlDbType.VarChar, 20).Value = Me.mStrEndCustomerID
                    End With
                    SDA04 = New SqlDataAdapter()
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' The detail query joins back to QBF240 and QBF110 and repeats the
                        ' master's filters, so its lines belong to bills the master query can
                        ' return.
                        .Append("SELECT QBF250.BillNo, SEQ, QBF250.ItemNo,QBF220.ItemName, Price, QTY, SaleAMT, Freight, ADExpense, OtherExpense, StockCost, CostAMT, ProfitAMT, LotNo, QBF250.Notes ")
                        .Append("FROM QBF250 ")
                        .Append("INNER JOIN QBF220 ON QBF250.ItemNo = QBF220.ItemNo ")
                        .Append("INNER JOIN QBF240 ON QBF250.BillNo = QBF240.BillNo ")
                        .Append("LEFT JOIN QBF110 ON QBF240.CustomerID = QBF110.CustomerID ")
                        .Append("WHERE QBF240.BillNo >=@BegID And QBF240.BillNo <=@EndID ")
                        If Me.mstrBegDate <> "" Then
                            .Append("And QBF240.BillDate>=@BegDate ")
                        End If
                        If Me.mstrEndDate <> "" Then
                            .Append("And QBF240.BillDate<=@EndDate ")
                        End If
                        .Append("And (QBF110.CustomerName LIKE @CustomerName OR @CustomerName = '%%' ) ")
                        .Append("And (QBF240.SiteNo = @SiteNo OR @SiteNo ='' ) ")
                        .Append("And (BillState = @BillState OR @BillState ='' ) ")
                        .Append("And (rName LIKE @rName OR @rName ='%%') ")
                        .Append("And (rTel LIKE @rTel OR rMobile LIKE @rTel OR @rTel ='%%') ")
                        If bChkValue Then .Append("And QBF240.ARAMT>0 ")
                        If mStrTranState = "2" Then 'First time tran
                            .Append("And IsFirstTran = 1 ")
                        ElseIf mStrTranState = "3" Then
                            .Append("And IsFirstTran = 0 ")
                        End If
                        ' QBR201 always gets the item range here, plus the item-name test when
                        ' ItemName is non-empty. An empty ItemName skips the first QBR201 arm and
                        ' falls to the next one, which adds only the range. The range has no empty
                        ' escape, so EndItemNo must be set for QBR201. The master query has no
                        ' item filter, so a bill can appear without any detail lines.
                        If strReportName = "QBR110" Then
                            If Me.mStrRankNo <> "" Then
                                .Append("And QBF110.RankNo =@RankNo ")
                            End If
                        ElseIf strReportName = "QBR201" AndAlso Me.mStrItemName <> "" Then
                            .Append("And QBF250.ItemNo>=@BegItemNo And QBF250.ItemNo<=@EndItemNo ")
                            .Append("And QBF220.ItemName LIKE @ItemName ")
                        ElseIf strReportName = "QBR400" Or strReportName = "QBR201" Then
                            .Append("And QBF250.ItemNo>=@BegItemNo And QBF250.ItemNo<=@EndItemNo ")
                            If Me.mStrItemName <> "" Then
                                .Append("And QBF220.ItemName LIKE @ItemName ")
                            End If
                        ElseIf strReportName = "QBR111" Or strReportName = "QBR112" Or strReportName = "QBR113" Then
                            ' Matches the master clause, so the statement pages for QBR111–QBR113
                            ' get only lines of the customers in range.
                            .Append("And QBF240.CustomerID >=@BegCustomerID And QBF240.CustomerID<=@EndCustomerID ")
                        End If
                        SDA04 = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With SDA04.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 12).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 12).Value = mStrEndID
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                        .Add("@CustomerName", SqlDbType.VarChar, 22).Value = "%" & Me.mStrName & "%"
                        .Add("@SiteNo", SqlDbType.VarChar, 1).Value = Me.mStrSiteNo
                        .Add("@BillState", SqlDbType.VarChar, 1).Value = Me.mStrBillState
                        .Add("@rName", SqlDbType.VarChar, 22).Value = "%" & Me.mStrRName & "%"
                        .Add("@rTel", SqlDbType.VarChar, 22).Value = "%" & mStrTEL & "%"
                        .Add("@RankNo", SqlDbType.VarChar, 1).Value = Me.mStrRankNo
                        .Add("@BegCustomerID", SqlDbType.VarChar, 20).Value = Me.mStrBegCustomerID
                        .Add("@EndCustomerID", SqlDbType.VarChar, 20).Value = Me.mStrEndCustomerID
                        .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = Me.mStrBegItemNo
                        .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = Me.mStrEndItemNo
                        .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrItemName & "%"
                    End With
                    ' Filled before QBF240, so the detail table comes first in the DataSet.
                    SDA04.Fill(dataset, "QBF250")
                Case "QBR400"
                    strTable = "QBR400"
                    cnnQBR400 = New SqlConnection(Me.ConnectionString)
                    ' sp_ItemProfitData receives the date range, item range and a %-wrapped item
                    ' name, and its result set becomes the QBR400 table.
                    sdaQBR400 = New SqlCommand("sp_ItemProfitData", cnnQBR400)
                    sdaQBR400.CommandType = CommandType.StoredProcedure
                    ' The connection is open only while the adapter is created and is closed right
                    ' after. When the shared Fill runs, the connection is closed, so Fill opens
                    ' and closes it itself.
                    cnnQBR400.Open()
                    With sdaQBR400.Parameters
                        ' These dates skip the empty-to-NULL handling used elsewhere, so
                        ' BegDate and EndDate must hold valid dates for this report. An empty
                        ' string fails the conversion, and the error is thrown.
                        .Add("@BegDate", SqlDbType.SmallDateTime).Value = mstrBegDate
                        .Add("@EndDate", SqlDbType.SmallDateTime).Value = mstrEndDate
                        .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
                        .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
                        .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & mStrItemName & "%"
                    End With
                    sdaBA = New SqlDataAdapter(sdaQBR400)
                    cnnQBR400.Close()
                Case "QBR403", "QBR404" '銷售明細表 or 銷售統計表
                    strTable = "QBR403"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' Flat sales lines with bill, customer and item columns. BillDate is not
                        ' converted here, so it stays a date value, unlike the yyyy/mm/dd text of
                        ' the bill queries.
                        .Append("SELECT QBF240.BillNo, QBF240.BillDate, QBF240.CustomerID, QBF110.CustomerName, QBF250.SEQ, QBF250.ItemNo, QBF220.ItemName, QBF250.Price, QBF250.QTY, QBF250.SaleAMT, QBF250.Freight, QBF250.ADExpense, QBF250.OtherExpense, QBF250.StockCost, QBF250.CostAMT, QBF250.ProfitAMT, QBF250.LotNo, QBF220.ItemSize, QBF220.Unit ")
                        .Append("FROM QBF250 INNER JOIN QBF220 ON QBF250.ItemNo = QBF220.ItemNo INNER JOIN QBF240 ON QBF250.BillNo = QBF240.BillNo LEFT JOIN QBF110 ON QBF240.CustomerID = QBF110.CustomerID ")
                        .Append("WHERE QBF240.BillDate>=@BegDate And QBF240.BillDate<=@EndDate ")
                        ' The item range has no empty escape, so EndItemNo must be set for
                        ' QBR403/QBR404. The '%%' arm on ItemName keeps items with a NULL name
                        ' when no name is given.
                        .Append("And QBF250.ItemNo>=@BegItemNo And QBF250.ItemNo<=@EndItemNo ")
                        .Append("And (QBF220.ItemName LIKE @ItemName OR @ItemName = '%%') ")
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        ' Both dates are required here too; an empty value fails the
                        ' conversion and the error is thrown.
                        .Add("@BegDate", SqlDbType.SmallDateTime).Value = mstrBegDate
                        .Add("@EndDate", SqlDbType.SmallDateTime).Value = mstrEndDate
                        .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = Me.mStrBegItemNo
                        .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = Me.mStrEndItemNo
                        .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrItemName & "%"
                    End With
                Case "QBR401"
                    strTable = "QBR401"
                    cnnQBR401 = New SqlConnection(Me.ConnectionString)
                    ' sp_ItemFinalData receives only an end date plus the item filters. BegDate is
                    ' not used, and mstrEndDate must hold a valid date.
                    sdaQBR401 = New SqlCommand("sp_ItemFinalData", cnnQBR401)
                    sdaQBR401.CommandType = CommandType.StoredProcedure
                    With sdaQBR401.Parameters
                        .Add("@EndDate", SqlDbType.SmallDateTime).Value = mstrEndDate
                        .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
                        .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
                        .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & mStrItemName & "%"
                    End With
                    ' As with QBR400, the connection is closed again before Fill runs the command,
                    ' and Fill opens it itself.
                    cnnQBR401.Open()
                    sdaBA = New SqlDataAdapter(sdaQBR401)
                    cnnQBR401.Close()
            End Select
            ' The main table is filled last, so in master-detail cases it follows its detail
            ' table. strTable is assigned only inside the cases.
            sdaBA.Fill(dataset, strTable)
        Catch Ex As Exception
            Throw
        End Try
        ' The DataSet holds one table for single-query reports and two tables for master-detail
        ' reports.
        Return dataset
    End Function

    ''' <summary>
    ''' Builds flattened multi-table reports with the same pattern as CreateDataSet: pick a case,
    ''' build sdaBA, fill once at the end. In QBR100 and QBR200, BegID/EndID bound the item number
    ''' and Name filters the item name.
    ''' </summary>
    Public Function CreateDataSet_MR(ByVal strReportName As String) As DataSet
        Dim dataset As New DataSet
        Dim strSQL As New System.Text.StringBuilder
        Dim strTable As String
        Try
            Select Case strReportName
                Case "QBR100"
                    strTable = "QBR100"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' One row per purchase line, joined with its purchase, item, category,
                        ' brand and supplier. QBF270.Notes is renamed DetailNotes so that it does
                        ' not clash with QBF260.Notes.
                        .Append("SELECT QBF210.BrandName, QBF200.CategoryName, QBF120.SupplierName, QBF220.ItemName, QBF220.Unit, QBF260.PurchaseNo, ")
                        .Append("QBF260.PurchaseDate, QBF260.SupplierID, QBF260.PurchaseAMT, QBF260.Fees, QBF260.PaymentAMT, QBF260.APAMT, QBF260.Notes,  QBF270.SEQ, QBF270.ItemNo, QBF270.Price, QBF270.QTY, QBF270.AMT, QBF270.CostAMT, QBF270.LotNo, QBF270.SaleQTY, QBF270.Notes AS DetailNotes, ")
                        .Append("QBF220.CategoryNo , QBF220.BrandNo ")
                        .Append("FROM QBF260 INNER JOIN QBF270 ON QBF260.PurchaseNo = QBF270.PurchaseNo ")
                        .Append("INNER JOIN QBF220 ON QBF270.ItemNo = QBF220.ItemNo ")
                        .Append("LEFT JOIN QBF200 ON QBF220.CategoryNo = QBF200.CategoryNo ")
                        .Append("LEFT JOIN QBF210 ON QBF220.BrandNo = QBF210.BrandNo ")
                        .Append("LEFT JOIN  QBF120 ON QBF260.SupplierID = QBF120.SupplierID ")
                        .Append("WHERE QBF270.ItemNo >=@BegID And QBF270.ItemNo <=@EndID ")
                        ' ItemName has no '%%' escape, so lines for items with a NULL name are
                        ' dropped. Category and brand use OR '%%', so items lacking them still
                        ' pass when no category or brand filter is given.
                        .Append("And ItemName LIKE @ItemName ")
                        .Append("And (CategoryName LIKE @CategoryName OR @CategoryName='%%') ")
                        .Append("And (BrandName LIKE @BrandName OR @BrandName='%%') ")
                        ' As in CreateDataSet, each date clause is appended only for a non-empty
                        ' bound, and its parameter gets DBNull otherwise.
                        If mstrBegDate <> "" Then
                            .Append("And QBF260.PurchaseDate>=@BegDate ")
                        End If
                        If mstrEndDate <> "" Then
                            .Append("And QBF260.PurchaseDate<=@EndDate ")
                        End If
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 20).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 20).Value = mStrEndID
                        .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                        .Add("@CategoryName", SqlDbType.VarChar, 100).Value = "%" & mStrCategoryName & "%"
                        .Add("@BrandName", SqlDbType.VarChar, 100).Value = "%" & mStrBrandName & "%"
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                    End With
                Case "QBR200"
                    strTable = "QBR200"
                    With strSQL
                        .Remove(0, strSQL.Length)
                        ' One row per sales line, carrying every bill column together with item,
                        ' category, brand, site and customer names.
                        .Append("SELECT QBF250.ItemNo, QBF250.Price, QBF250.QTY, QBF250.SaleAMT, QBF130.SiteName, QBF110.CustomerName, QBF220.ItemName, QBF220.Unit, QBF240.BillNo, QBF240.BillDate, QBF240.CustomerID, QBF240.PayMode, QBF240.PayData, QBF240.BillState, QBF240.ContactDate, QBF240.ReceiveDate, QBF240.SendDate, QBF240.FinishDate, QBF240.rName, QBF240.rAddress, QBF240.rTel, QBF240.rMobile, QBF240.rEmail, QBF240.SumFreight, QBF240.ForBuyer, QBF240.SumSaleAMT, QBF240.SumAMT, QBF240.BillAppraise, QBF240.Description, QBF240.CustAppraise, QBF240.CustComment, QBF240.ARAMT, QBF240.Notes, QBF240.IsFirstTran, QBF240.SiteNo, ")
                        .Append("QBF220.CategoryNo , QBF220.BrandNo,QBF200.CategoryName,QBF210.BrandName ")
                        .Append("FROM QBF240 INNER JOIN QBF250 ON QBF240.BillNo = QBF250.BillNo ")
                        ' The LEFT JOIN to QBF220 does not keep lines whose item is missing,
                        ' because ItemName LIKE below fails on the NULL name. The INNER JOIN to
                        ' QBF130 drops bills whose site is missing.
                        .Append("LEFT JOIN QBF220 ON QBF250.ItemNo = QBF220.ItemNo ")
                        .Append("LEFT JOIN QBF200 ON QBF220.CategoryNo = QBF200.CategoryNo ")
                        .Append("LEFT  JOIN QBF210 ON QBF220.BrandNo = QBF210.BrandNo ")
                        .Append("INNER JOIN QBF130 ON QBF240.SiteNo = QBF130.SiteNo ")
                        .Append("LEFT JOIN  QBF110 ON QBF240.CustomerID = QBF110.CustomerID ")
                        .Append("WHERE QBF250.ItemNo >=@BegID And QBF250.ItemNo <=@EndID ")
                        .Append("And ItemName LIKE @ItemName ")
                        .Append("And (CategoryName LIKE @CategoryName OR @CategoryName='%%') ")
                        .Append("And (BrandName LIKE @BrandName OR @BrandName='%%') ")
                        If mstrBegDate <> "" Then
                            .Append("And QBF240.BillDate>=@BegDate ")
                        End If
                        If mstrEndDate <> "" Then
                            .Append("And QBF240.BillDate<=@EndDate ")
                        End If
                        sdaBA = New SqlDataAdapter(.ToString, ConnectionString)
                    End With
                    With sdaBA.SelectCommand.Parameters
                        .Add("@BegID", SqlDbType.VarChar, 20).Value = mStrBegID
                        .Add("@EndID", SqlDbType.VarChar, 20).Value = mStrEndID
                        .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & Me.mStrName & "%"
                        .Add("@CategoryName", SqlDbType.VarChar, 100).Value = "%" & mStrCategoryName & "%"
                        .Add("@BrandName", SqlDbType.VarChar, 100).Value = "%" & mStrBrandName & "%"
                        .Add("@BegDate", SqlDbType.DateTime, 4).Value = IIf(mstrBegDate = "", DBNull.Value, mstrBegDate)
                        .Add("@EndDate", SqlDbType.DateTime, 4).Value = IIf(mstrEndDate = "", DBNull.Value, mstrEndDate)
                    End With
                Case "QBR402"
                    strTable = "QBR402"
                    ' A local command and connection for sp_ItemTranData, built the same way as
                    ' for QBR400.
                    Dim sdaBA_QBR402 As SqlCommand
                    Dim cnnQBR402 As SqlConnection
                    cnnQBR402 = New SqlConnection(Me.ConnectionString)
                    sdaBA_QBR402 = New SqlCommand("sp_ItemTranData", cnnQBR402)
                    sdaBA_QBR402.CommandType = CommandType.StoredProcedure
                    cnnQBR402.Open()
                    With sdaBA_QBR402.Parameters
                        ' These dates are passed as they are, so both must be valid for
                        ' QBR402; an empty value fails the conversion and the error is thrown.
                        .Add("@BegDate", SqlDbType.SmallDateTime).Value = mstrBegDate
                        .Add("@EndDate", SqlDbType.SmallDateTime).Value = mstrEndDate
                        .Add("@BegItemNo", SqlDbType.VarChar, 20).Value = mStrBegItemNo
                        .Add("@EndItemNo", SqlDbType.VarChar, 20).Value = mStrEndItemNo
                        .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & mStrItemName & "%"
                    End With
                    ' The adapter wraps the command; the connection is closed on the next line, so
                    ' the final Fill opens and closes it itself.
                    sdaBA = New SqlDataAdapter(sdaBA_QBR402)
                    cnnQBR402.Close()
            End Select
            ' As in CreateDataSet, any failure is thrown on to the caller.
            sdaBA.Fill(dataset, strTable)
        Catch Ex As Exception
            Throw
        End Try
        Return dataset
    End Function

End Class
