' Provides data-access helpers that all take their connection string from DataObject. ResourceNews
' asks a web service for news, starting from the newest ID in the database. DorneVexNews copies
' that news into its own table and tracks a closed flag. The other classes run stored procedures
' or fixed SQL and return scalars, DataSets, tables or open readers, plus string and number
' helpers. Callers must keep an order: CreateDataset before UpdateNews_Closed, DataID before
' SelectData.CreateDataSet, and each Get...Data reader must be closed by its user.
Imports System.Data.SqlClient
Imports System.Text
''' <summary>
''' Fetches news from a web service, using the newest news ID in the local database as the starting
''' point; each public member runs the whole fetch.
''' </summary>
Public Class ResourceNews

    ''' <summary>
    ''' Primary service address; GetNewsData tries it first and moves to WebServisesURL2 only when
    ''' this one throws.
    ''' </summary>
    Public Const WebServisesURL1 As String = "http://news.example/ResourceQBID.asmx"
    Public Const WebServisesURL2 As String = "http://www.mirror.example/NewsWebInfo/ResourceQBID.asmx"
    ''' <summary>
    ''' Runs the full database query and service call of GetNewsData just to test for a result, so a
    ''' later GetNewsData call repeats all that work. False when the query fails, both services
    ''' fail, or the service returns Nothing.
    ''' </summary>
    Function HasNews() As Boolean
        If Not GetNewsData() Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the newest stored ID with sp_SelectlatestNewsID, then passes it to the service's
    ''' GetNews and returns that DataSet as is. Nothing results from any database error or from both
    ''' service addresses throwing.
    ''' </summary>
    Function GetNewsData() As DataSet
        Dim ds As DataSet
        Dim objQBID As New DataObject
        Dim cnn1 As New SqlConnection(objQBID.ConnectionString)
        Dim cmm1 As New SqlCommand
        cmm1.Connection = cnn1
        cmm1.CommandText = "sp_SelectlatestNewsID"
        cmm1.CommandType = CommandType.StoredProcedure

        ' Stays 0 when the procedure returns no row, so the service is then asked with ID 0.
        Dim NewsID As Integer = 0
        Try
            cnn1.Open()
            Dim objResult1 As Object = cmm1.ExecuteScalar
            If Not objResult1 Is Nothing Then
                ' A DBNull result cannot be converted; it throws and ends in Nothing. No row at
                ' all leaves NewsID at 0.
                NewsID = Convert.ToInt32(objResult1)
            End If
            cnn1.Close()
        Catch ex As Exception
            ' On any database error the service is never called.
            cnn1.Close()
            Return Nothing
        End Try
        ' The one proxy serves both attempts; only its Url changes for the mirror.
        Dim WSSources As New QBIDDAL.WSInfo.ResourceQBID
        Try
            WSSources.Url = WebServisesURL1
            ds = WSSources.GetNews(NewsID)
        Catch ex As Exception
            ' Only an exception from the primary address leads here; a Nothing result from the
            ' primary is returned without trying the mirror.
            Try
                WSSources.Url = WebServisesURL2
                ds = WSSources.GetNews(NewsID)
            Catch ex2 As Exception
                Return Nothing
            End Try
        End Try
        Return ds
    End Function
End Class

''' <summary>
''' Keeps a local DorneVexNews table in step with the news service and marks items closed. The
''' INSERT and UPDATE commands share cnn, which each method opens and closes itself.
''' </summary>
Public Class DorneVexNews
    Inherits DataObject
    ''' <summary>
    ''' Used by the insert and update commands built in CreateDataset and by DeleteAll; each method
    ''' closes it again before returning.
    ''' </summary>
    Private cnn As New SqlClient.SqlConnection(Me.ConnectionString)
    Private objNews As New ResourceNews
    ''' <summary>
    ''' Set only by CreateDataset. Its SELECT runs on a connection of its own made from the
    ''' connection string, not on cnn.
    ''' </summary>
    Dim sdaDorneVexNews As SqlClient.SqlDataAdapter

    ''' <summary>
    ''' News_ID that UpdateNews_Closed will mark closed; set it before that call.
    ''' </summary>
    Public WriteOnly Property Original_News_ID() As Integer
        Set(ByVal Value As Integer)
            _Original_News_ID = Value
        End Set
    End Property
    Private _Original_News_ID As Integer
    ''' <summary>
    ''' Copies the service's news into DorneVexNews, then returns only rows not yet closed. Must run
    ''' before UpdateNews_Closed, which uses the adapter and commands built here.
    ''' </summary>
    Function CreateDataset() As DataSet
        Dim NewDS As New dsDorneVexNews
        Dim retDS As New DataSet
        Dim strSQL As New StringBuilder
        strSQL.Remove(0, strSQL.Length)
        ' Only open items (News_Closed = 0) are filled into the result.
        strSQL.Append("SELECT News_ID, News_Date, News_Description, News_LinkUrl, News_LinkType, News_Closed FROM DorneVexNews WHERE (News_Closed = 0) ")

        sdaDorneVexNews = New SqlClient.SqlDataAdapter(strSQL.ToString, Me.ConnectionString)

        ' Held open through the insert loop below and closed in its Finally.
        cnn.Open()

        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("INSERT INTO DorneVexNews(News_ID, News_Date, News_Description, News_LinkUrl, News_LinkType, News_Closed) ")
        strSQL.Append("VALUES (@News_ID, @News_Date, @News_Description, @News_LinkUrl, @News_LinkType, @News_Closed) ")
        ' Both commands are bound to cnn and kept on the adapter, so UpdateNews_Closed can reuse
        ' the UPDATE later.
        Dim cmm1 As New SqlClient.SqlCommand(strSQL.ToString, cnn)
        With cmm1.Parameters
            .Add(New SqlClient.SqlParameter("@News_ID", SqlDbType.Int, 4, "News_ID"))
            .Add(New SqlClient.SqlParameter("@News_Date", SqlDbType.DateTime, 8, "News_Date"))
            .Add(New SqlClient.SqlParameter("@News_Description", SqlDbType.VarChar, 500, "News_Description"))
            .Add(New SqlClient.SqlParameter("@News_LinkUrl", SqlDbType.VarChar, 100, "News_LinkUrl"))
            .Add(New SqlClient.SqlParameter("@News_LinkType", SqlDbType.VarChar, 2, "News_LinkType"))
            .Add(New SqlClient.SqlParameter("@News_Closed", SqlDbType.Bit, 1, "News_Closed"))

        End With
        sdaDorneVexNews.InsertCommand = cmm1

        strSQL.Remove(0, strSQL.Length)
        strSQL.Append("UPDATE DorneVexNews SET News_Closed = @News_Closed WHERE (News_ID = @Original_News_ID) ")
        cmm1 = New SqlClient.SqlCommand(strSQL.ToString, cnn)
        With cmm1.Parameters
            .Add(New SqlClient.SqlParameter("@News_Closed", SqlDbType.Bit, 1, "News_Closed"))
            ' Bound to the Original version of News_ID, so an adapter Update would match on the
            ' row's loaded key. UpdateNews_Closed instead sets the value directly.
            .Add(New SqlClient.SqlParameter("@Original_News_ID", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "News_ID", DataRowVersion.Original, Nothing))

        End With
        sdaDorneVexNews.UpdateCommand = cmm1

        Try
            ' A Nothing result from a service or database failure skips the copy, and the fill
            ' below still returns what the table already holds.
            Dim LocalDS As DataSet = objNews.GetNewsData
            If Not LocalDS Is Nothing Then
                ' The service DataSet must contain a table named DorneVexNews_QBID.
                Dim LocalDT As DataTable = LocalDS.Tables("DorneVexNews_QBID")
                Dim iRows As Integer
                ' Each service row is inserted as a new row, reusing the one InsertCommand by
                ' overwriting its parameter values. An insert that throws stops the loop. Earlier
                ' rows stay inserted, cnn is closed, and the exception reaches the caller.
                For iRows = 0 To LocalDT.Rows.Count - 1
                    Dim objCommand As SqlClient.SqlCommand = sdaDorneVexNews.InsertCommand
                    objCommand.Parameters("@News_ID").Value = LocalDT.Rows(iRows)("News_ID")
                    objCommand.Parameters("@News_Date").Value = LocalDT.Rows(iRows)("News_Date")
                    objCommand.Parameters("@News_Description").Value = LocalDT.Rows(iRows)("News_Description")
                    objCommand.Parameters("@News_LinkUrl").Value = LocalDT.Rows(iRows)("News_LinkUrl")
                    objCommand.Parameters("@News_LinkType").Value = LocalDT.Rows(iRows)("News_LinkType")
                    ' Every copied item starts open, whatever state the service data carries.
                    objCommand.Parameters("@News_Closed").Value = 0
                    objCommand.ExecuteNonQuery()
                Next
            End If

        Finally
            cnn.Close()
        End Try

        ' Fill opens and closes the adapter's own connection. The rows go into the typed dataset's
        ' DorneVexNews table.
        sdaDorneVexNews.Fill(NewDS, "DorneVexNews")
        Return NewDS

    End Function

    ''' <summary>
    ''' Sets the closed flag on the row whose ID came through Original_News_ID, and returns True
    ''' when at least one row changed. An unset ID sends 0.
    ''' </summary>
    Function UpdateNews_Closed() As Boolean
        Dim ret As Boolean = False
        cnn.Open()
        sdaDorneVexNews.UpdateCommand.Parameters("@Original_News_ID").Value = _Original_News_ID
        sdaDorneVexNews.UpdateCommand.Parameters("@News_Closed").Value = 1
        Try
            ret = (sdaDorneVexNews.UpdateCommand.ExecuteNonQuery >= 1)
        Finally
            cnn.Close()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Marks every row closed rather than deleting any, so later fills return only rows copied in
    ''' afterwards. True when the table had at least one row.
    ''' </summary>
    Function DeleteAll() As Boolean
        Dim ret As Boolean = False
        Dim cmm1 As New SqlClient.SqlCommand("UPDATE DorneVexNews SET news_closed = 1", cnn)
        cnn.Open()
        Try
            ret = (cmm1.ExecuteNonQuery >= 1)
        Finally
            cnn.Close()
        End Try
        Return ret

    End Function
End Class


''' <summary>
''' Formatting and numbering helpers, plus a duplicate check run against the database.
''' </summary>
Public Class Utility
    Inherits DataObject

    ''' <summary>
    ''' Adds one to the trailing run of digits, carrying leftward like a counter, after first
    ''' dropping any non-digit characters at the end. Example: "AB129": '9' becomes '0' and carries
    ''' to '2', which becomes '3', giving "AB130". A blank string, or one with no digits, returns
    ''' Nothing.
    ''' </summary>
    Friend Function AutoIncreseNo(ByVal xNumber As String) As String
        With Me
            Dim i As Integer
            Dim n As String
            Dim sResultString As String

            xNumber = Trim(xNumber)
            sResultString = xNumber
            i = Len(xNumber)
            If i < 1 Then Exit Function
            n = Mid(xNumber, i, 1)

            While Not (n >= "0" And n <= "9")
                xNumber = Left(xNumber, i - 1)
                i = Len(xNumber)
                If i < 1 Then Exit Function
                n = Mid(xNumber, i, 1)

            End While

            sResultString = xNumber
            While i >= 1
                n = Mid(xNumber, i, 1)
                If n >= "0" And n <= "9" Then
                    ' Str puts a leading space before Val(n)+1; Right(...,1) keeps the last digit,
                    ' so '9' becomes '0' and the carry continues.
                    Mid(xNumber, i, 1) = Right(Str(Val(n) + 1), 1)
                    If n = "9" Then
                        i = i - 1
                    Else
                        i = 0
                    End If
                Else
                    i = 0
                End If
            End While
            ' Catches a carry that ran off the left end. "A9" becomes "A0", which compares below
            ' "A9", so the result is the unincremented "A9" plus "0", giving "A90"; likewise "99"
            ' gives "990".
            If xNumber <= sResultString Then xNumber = sResultString + "0"
            sResultString = xNumber
            AutoIncreseNo = sResultString
        End With
    End Function

    ''' <summary>
    ''' Builds yyyyMMdd by zero-padding month and day to two digits: month 3 and day 5 give "03" and
    ''' "05". The year is not padded, so years below 1000 give a shorter string.
    ''' </summary>
    Friend Function AutoDateToString(ByVal Value As DateTime) As String
        With Me
            Dim y As String
            Dim m As String
            Dim d As String
            y = CType(Value.Year, String)
            m = CType(Value.Month, String)
            d = CType(Value.Day, String)
            If m.Length = 1 Then m = "0" + m
            If d.Length = 1 Then d = "0" + d
            Return y + m + d
        End With
    End Function

    ''' <summary>
    ''' Pads Value with '0' up to MaxLength-1 characters and appends '1', so the result is exactly
    ''' MaxLength long: ("AB", 5) gives "AB001". A value of MaxLength characters or more comes back
    ''' unchanged.
    ''' </summary>
    Friend Function FullString(ByVal Value As String, ByVal MaxLength As Integer) As String
        With Me
            Dim i As Integer
            If Value.Length <= MaxLength - 1 Then
                For i = 1 To MaxLength - 1
                    If i > Value.Length Then Value = Value + "0"
                Next
                Value = Value + "1"
            End If
            Return Value
        End With
    End Function

    ''' <summary>
    ''' Parses the text with the current culture's date rules and throws on text that is not a date.
    ''' In the format pattern, '/' is replaced by the culture's date separator.
    ''' </summary>
    Function FormatDateString(ByVal Value As String) As String
        With Me
            Return Format(CType(Value, Date), "yyyy/MM/dd")
        End With

    End Function

    ''' <summary>
    ''' Rounds half up to myDecimal places by scaling, adding just over 0.5 and flooring with Int.
    ''' Example: (2.345, 2) gives 234.5 + 0.5000001 = 235.0000001, then 235, then 2.35. Because Int
    ''' floors, -2.345 gives -2.34. Zero is returned at once.
    ''' </summary>
    Function RoundValue(ByVal Value As Double, Optional ByVal myDecimal As Integer = 0) As Double
        With Me
            Dim U As Long
            RoundValue = Value
            If Value = 0 Then Exit Function

            ' A negative myDecimal gives a fraction that converts to 0 as a Long. The next line
            ' resets it to 1, so the value is rounded to a whole number.
            U = CType(Math.Pow(10, myDecimal), Long)
            If U <= 0.000001 Then U = 1
            RoundValue = CType(Int(Value * U + 0.5000001) / U, Double)
        End With
    End Function

    ''' <summary>
    ''' True when the scalar from sp_CheckDuplicate is 0. A procedure returning no row also yields
    ''' True, since Nothing converts to 0. SqlClient cuts inputs longer than 10 and 20 characters to
    ''' those sizes.
    ''' </summary>
    Function RunCheckDuplicate(ByVal TableName As String, ByVal Value As String) As Boolean
        With Me
            Dim cnn1 As New SqlConnection(Me.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_CheckDuplicate", cnn1)
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.Parameters.Add("@TableName", SqlDbType.VarChar, 10).Value = TableName
            cmm1.Parameters.Add("@Value", SqlDbType.VarChar, 20).Value = Value
            RunCheckDuplicate = (CType(cmm1.ExecuteScalar, Integer) = 0)
            cnn1.Close()
        End With
    End Function

End Class


''' <summary>
''' Checks and changes a user's login through stored procedures, each on a connection opened and
''' closed within the call.
''' </summary>
Public Class UserAuth
    Inherits DataObject


    ''' <summary>
    ''' Valid when sp_CheckAuth returns a non-empty value. No row gives Nothing, which VB compares
    ''' equal to "", so the result is then False.
    ''' </summary>
    Function LoginValidated(ByVal UserID As String, ByVal UserPassword As String) As Boolean
        With Me
            Dim cnn1 As New SqlConnection(Me.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_CheckAuth", cnn1)
            LoginValidated = False
            cmm1.CommandType = CommandType.StoredProcedure
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.Parameters.Add("@UserID", SqlDbType.VarChar, 10).Value = UserID
            cmm1.Parameters.Add("@UserPassword", SqlDbType.VarChar, 10).Value = UserPassword
            LoginValidated = (CType(cmm1.ExecuteScalar(), String) <> "")
            cnn1.Close()
        End With
    End Function

    ''' <summary>
    ''' Replaces both the user ID and the password of OriUserID; True when the procedure reports at
    ''' least one affected row.
    ''' </summary>
    Function UpdateAuth(ByVal OriUserID As String, ByVal NewUserID As String, ByVal NewPassword As String) As Boolean
        With Me
            Dim cnn1 As New SqlConnection(Me.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_UpdateAuth", cnn1)
            UpdateAuth = False
            cmm1.CommandType = CommandType.StoredProcedure
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.Parameters.Add("@OriUserID", SqlDbType.VarChar, 10).Value = OriUserID
            cmm1.Parameters.Add("@NewUserID", SqlDbType.VarChar, 10).Value = NewUserID
            cmm1.Parameters.Add("@UserPassword", SqlDbType.VarChar, 10).Value = NewPassword
            UpdateAuth = (cmm1.ExecuteNonQuery() >= 1)
            cnn1.Close()
        End With
    End Function

End Class

Public Class QBIDMenu
    Inherits DataObject
    ''' <summary>
    ''' Returns a DataTable from sp_GetMenu. Fill opens and closes the connection itself, since it
    ''' is handed over closed.
    ''' </summary>
    Function CreateDataSet() As DataTable
        With Me
            Dim cnn1 As New SqlConnection(.ConnectionString)
            Dim cmm1 As New SqlCommand

            cmm1.Connection = cnn1
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.CommandText = "sp_GetMenu"

            Dim da As New SqlDataAdapter
            da.SelectCommand = cmm1
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        End With
    End Function

End Class
''' <summary>
''' Maps a key name to a fixed query and fills one named table with its result.
''' </summary>
Public Class SelectData
    Inherits DataObject
    ''' <summary>
    ''' Optional item filter for the "OpenPurchase" query. Empty or never set means no filter,
    ''' because VB treats Nothing as equal to "".
    ''' </summary>
    Private _mStrDataID As String
    ''' <summary>
    ''' Each case sets the SQL and the table name inside the returned DataSet, mostly the source
    ''' table or the key itself. Any error is swallowed and an empty DataSet comes back, including
    ''' an unknown key that leaves the SQL empty, so callers can't tell failure from no rows.
    ''' </summary>
    Function CreateDataSet(ByVal DataValue As String) As DataSet
        With Me
            Dim retDS As New DataSet
            Dim sda1 As SqlClient.SqlDataAdapter
            Dim strName As String
            Dim strSQL1 As New StringBuilder

            Try
                strSQL1.Remove(0, strSQL1.Length)
                Select Case DataValue
                    Case "RankNo"
                        strName = "QBF100"
                        strSQL1.Append("Select * FROM QBF100 Order by RankNo")
                    Case "CustomerID"
                        strName = "QBF110"
                        strSQL1.Append("Select * FROM QBF110 Order by CustomerID")
                    Case "SupplierID"
                        strName = "QBF120"
                        strSQL1.Append("Select * FROM QBF120 Order by SupplierID")
                    Case "SiteNo"
                        strName = "QBF130"
                        strSQL1.Append("Select * FROM QBF130 Order by SiteNo")
                    Case "CategoryNo"
                        strName = "QBF200"
                        strSQL1.Append("Select * FROM QBF200 Order by CategoryNo")
                    Case "BrandNo"
                        strName = "QBF210"
                        strSQL1.Append("Select * FROM QBF210 Order by BrandNo")
                    Case "ItemNo"
                        strName = "QBF220"
                        strSQL1.Append("Select ItemNo,ItemName,CategoryName,BrandName,SalePrice ")
                        strSQL1.Append("FROM QBF220 LEFT JOIN QBF200 ON QBF220.CategoryNo = QBF200.CategoryNo  ")
                        strSQL1.Append("LEFT JOIN QBF210 ON QBF220.BrandNo = QBF210.BrandNo  ")
                        strSQL1.Append("Order by ItemNo ")

                    Case "QBF220Notes"
                        strName = "QBF220Notes"
                        ' Distinct non-null, non-blank values, as in the other Unit and text-field
                        ' cases.
                        strSQL1.Append("Select Distinct Notes  FROM QBF220 WHERE Not Notes  is null And Notes <>'' ")

                    Case "QBF220Unit"
                        strName = "QBF220Unit"
                        strSQL1.Append("Select Distinct Unit  FROM QBF220 WHERE Not Unit  is null And Unit<>'' ")

                    Case "BidNo"
                        strName = "QBF340"
                        strSQL1.Append("Select BidNo,QBF130.SiteName,QBF220.ItemName,StartPrice,StartDate, EndDate ")
                        strSQL1.Append("FROM QBF340 INNER JOIN QBF130 ON QBF340.SiteNo = QBF130.SiteNo ")
                        strSQL1.Append("INNER JOIN QBF220 ON QBF340.ItemNo = QBF220.ItemNo ")
                        strSQL1.Append("Order by BidNo")
                    Case "PurchaseNo"
                        strName = "QBF260"
                        strSQL1.Append("Select PurchaseNo,QBF120.SupplierName,PurchaseDate,APAMT ")
                        strSQL1.Append("FROM QBF260 LEFT JOIN QBF120 ON QBF260.SupplierID = QBF120.SupplierID ")
                        strSQL1.Append("Order by PurchaseNo")
                    Case "BackNo"
                        strName = "QBF560"
                        strSQL1.Append("Select BackNo,QBF110.CustomerName,BackDate,SumAMT ")
                        strSQL1.Append("FROM QBF560 LEFT JOIN QBF110 ON QBF560.CustomerID = QBF110.CustomerID ")
                        strSQL1.Append("Order by BackNo")

                    Case "ExpenseName"
                        strName = "ExpenseName"
                        strSQL1.Append("Select Distinct ExpenseName  FROM QBF140 WHERE Not ExpenseName  is null And ExpenseName <>'' ")

                    Case "QBF140Notes"
                        strName = "QBF140Notes"
                        ' Unlike the other Notes cases, this one is neither distinct nor filtered
                        ' for blanks.
                        strSQL1.Append("Select   Notes  FROM QBF140 WHERE Not Notes  is null  ")
                    Case "BillNo"
                        strName = "QBF240"
                        ' BillState codes '1' to '6' become fixed text labels, and any other value
                        ' becomes a default label. The alias replaces the raw code column.
                        strSQL1.Append("Select BillNo,BillDate,CustomerName,ARAMT,(CASE BillState  WHEN '1' THEN '已聯絡' WHEN '2' THEN '已收款-未寄貨' ")
                        strSQL1.Append("WHEN '3' THEN '未收款-已寄貨' WHEN '4' THEN '已收款-已寄貨' WHEN '5' THEN '已完成交易' ")
                        strSQL1.Append("WHEN '6' THEN '棄標' ELSE '未處理' END) AS BillState ")
                        strSQL1.Append("FROM QBF240 LEFT JOIN QBF110 ON QBF240.CustomerID = QBF110.CustomerID ")
                        strSQL1.Append("ORDER BY CustomerName,BillDate DESC ")
                    Case "QBF240Notes"
                        strName = "QBF240Notes"
                        strSQL1.Append("Select DISTINCT   Notes  FROM QBF240 WHERE Not Notes  is null  And Notes <>'' ")
                    Case "QBF240Description"
                        strName = "QBF240Description"
                        strSQL1.Append("Select DISTINCT  Description  FROM QBF240 WHERE Not Description  is null  And Description <>'' ")
                    Case "QBF240CustComment"
                        strName = "QBF240CustComment"
                        strSQL1.Append("Select DISTINCT  CustComment  FROM QBF240 WHERE Not CustComment  is null  And CustComment <>'' ")
                    Case "PayData"
                        strName = "PayData"
                        strSQL1.Append("Select DISTINCT  PayData  FROM QBF240 WHERE Not PayData  is null And PayData<>'' ")
                    Case "OpenPurchase"
                        strName = "QBF270"
                        strSQL1.Append("Select QBF270.PurchaseNo,QBF260.PurchaseDate,QBF270.ItemNo,ItemName,QTY,SaleQTY,CostAMT,LotNo ")
                        strSQL1.Append("FROM QBF260 INNER JOIN QBF270 ON QBF260.PurchaseNo = QBF270.PurchaseNo ")
                        strSQL1.Append("INNER JOIN QBF220 ON QBF270.ItemNo = QBF220.ItemNo ")
                        ' Keeps purchase lines not yet fully sold.
                        strSQL1.Append("WHERE QBF270.SaleQTY<>QTY ")
                        strSQL1.Append(" And QTY>SaleQTY ")
                        ' This clause and the parameter added after the Select must use the same
                        ' test, or the query runs with an undeclared @ItemNo or an unused
                        ' parameter.
                        If _mStrDataID <> "" Then
                            strSQL1.Append("And QBF270.ItemNo=@ItemNo ")
                        End If
                        strSQL1.Append("Order by QBF270.PurchaseNo ")
                    Case "rData"
                        strName = "rData"
                        strSQL1.Append("SELECT DISTINCT rName,rTel,rAddress,rMobile,rEmail FROM QBF240 ")
                        strSQL1.Append("WHERE Not rName is null and rName<>''  ORDER BY rName")

                End Select
                sda1 = New SqlClient.SqlDataAdapter(strSQL1.ToString, .ConnectionString)
                If DataValue = "OpenPurchase" AndAlso _mStrDataID <> "" Then
                    sda1.SelectCommand.Parameters.AddWithValue("@ItemNo", _mStrDataID)
                End If
                sda1.Fill(retDS, strName)
            Catch ex As Exception
            End Try
            Return retDS
        End With
    End Function
    ''' <summary>
    ''' Set before CreateDataSet("OpenPurchase") to limit it to one item; the value persists for
    ''' later calls on the same instance.
    ''' </summary>
    WriteOnly Property DataID() As String
        Set(ByVal Value As String)
            _mStrDataID = Value
        End Set
    End Property

End Class

''' <summary>
''' Looks up single records by key through stored procedures that return open readers; GetDataValue
''' and GetProductName read one row and then close them.
''' </summary>
Public Class GetData
    Inherits DataObject
    ''' <summary>
    ''' Picks the lookup by strKeyName and reads one field from the first row. When that field is
    ''' not null, strID is overwritten with the trimmed key value from the database and the trimmed
    ''' field is returned. Otherwise "" is returned and strID is left as passed. strKeyName must
    ''' also be a column of the result.
    ''' </summary>
    Function GetDataValue(ByRef strID As String, ByVal strFieldName As String, ByVal strKeyName As String) As String
        With Me
            GetDataValue = ""
            Dim rData As SqlClient.SqlDataReader = Nothing
            Select Case strKeyName
                Case "CustomerID"
                    rData = GetCustomerData(strID)
                Case "SupplierID"
                    rData = GetSupplierData(strID)
                Case "CategoryNo"
                    rData = GetCategoryData(strID)
                Case "BrandNo"
                    rData = GetBrandData(strID)
                Case "SiteNo"
                    rData = GetSiteData(strID)
                Case "ItemNo"
                    rData = GetItemData(strID)
            End Select

            If rData.Read() Then
                If Not IsDBNull(rData(strFieldName)) Then
                    strID = CType(rData(strKeyName), String).Trim
                    GetDataValue = CType(rData(strFieldName), String).Trim
                End If
            End If
            ' Closing the reader also closes its connection, as every Get...Data reader uses
            ' CloseConnection.
            rData.Close()
        End With
    End Function

    ''' <summary>
    ''' The returned reader was opened with CloseConnection: closing it closes cnn1 too, and the
    ''' caller must close it. The same holds for the other Get...Data readers.
    ''' </summary>
    Function GetCategoryData(ByVal strID As String) As SqlClient.SqlDataReader
        With Me
            Dim cnn1 As New SqlConnection(.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_GetCategoryData", cnn1)
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.Parameters.Add("@CategoryNo", SqlDbType.VarChar, 10)
            cmm1.Parameters("@CategoryNo").Value = strID
            Dim rData As SqlClient.SqlDataReader = cmm1.ExecuteReader(CommandBehavior.CloseConnection)
            Return rData

        End With
    End Function

    Function GetBrandData(ByVal strID As String) As SqlClient.SqlDataReader
        With Me
            Dim cnn1 As New SqlConnection(.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_GetBrandData", cnn1)
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.Parameters.Add("@BrandNo", SqlDbType.VarChar, 10)
            cmm1.Parameters("@BrandNo").Value = strID
            Dim rData As SqlClient.SqlDataReader = cmm1.ExecuteReader(CommandBehavior.CloseConnection)
            Return rData

        End With
    End Function

    Function GetCustomerData(ByVal strID As String) As SqlClient.SqlDataReader
        With Me
            Dim cnn1 As New SqlConnection(.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_GetCustomerData", cnn1)
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.Parameters.Add("@CustomerID", SqlDbType.VarChar, 16)
            cmm1.Parameters("@CustomerID").Value = strID
            Dim rData As SqlClient.SqlDataReader = cmm1.ExecuteReader(CommandBehavior.CloseConnection)
            Return rData
        End With
    End Function

    Function GetSupplierData(ByVal strID As String) As SqlClient.SqlDataReader
        With Me
            Dim cnn1 As New SqlConnection(.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_GetSupplierData", cnn1)
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.Parameters.Add("@SupplierID", SqlDbType.VarChar, 10)
            cmm1.Parameters("@SupplierID").Value = strID
            Dim rData As SqlClient.SqlDataReader = cmm1.ExecuteReader(CommandBehavior.CloseConnection)
            Return rData
        End With
    End Function

    Function GetSiteData(ByVal strID As String) As SqlClient.SqlDataReader
        With Me
            Dim cnn1 As New SqlConnection(.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_GetSiteData", cnn1)
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            ' Site numbers are sent as a single character; SqlClient cuts longer values to one.
            cmm1.Parameters.Add("@SiteNo", SqlDbType.VarChar, 1)
            cmm1.Parameters("@SiteNo").Value = strID
            Dim rData As SqlClient.SqlDataReader = cmm1.ExecuteReader(CommandBehavior.CloseConnection)
            Return rData
        End With
    End Function


    Function GetItemData(ByVal strID As String) As SqlClient.SqlDataReader
        With Me
            Dim cnn1 As New SqlConnection(.ConnectionString)
            Dim cmm1 As New SqlCommand("sp_GetItemData", cnn1)
            cnn1.Open()
            cmm1.CommandType = CommandType.StoredProcedure
            cmm1.Parameters.Add("@ItemNo", SqlDbType.VarChar, 20)
            cmm1.Parameters("@ItemNo").Value = strID
            Dim rData As SqlClient.SqlDataReader = cmm1.ExecuteReader(CommandBehavior.CloseConnection)
            Return rData
        End With
    End Function

    ''' <summary>
    ''' Returns ItemNo, ItemName, Unit and SalePrice as strings in a four-element array, since VB's
    ''' (3) is the upper bound. All four stay Nothing when no item matches.
    ''' </summary>
    Function GetProductName(ByVal strID As String) As String()
        With Me
            Dim rData As SqlClient.SqlDataReader = GetItemData(strID)
            Dim ProductInfo(3) As String
            If rData.Read Then
                ProductInfo(0) = CType(rData("ItemNo"), String)
                ProductInfo(1) = CType(rData("ItemName"), String)
                ProductInfo(2) = CType(rData("Unit"), String)
                ProductInfo(3) = CType(rData("SalePrice"), String)
            End If
            rData.Close()
            Return ProductInfo
        End With
    End Function


End Class
