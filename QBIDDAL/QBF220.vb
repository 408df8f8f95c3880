' Reads and writes item rows of table QBF220 through the adapter held in sdaQBF220. It follows the
' same cycle as the brand class: set the write-only criteria, call CreateDataSet to fill a
' dsQBF220 and attach the write commands, then save edits through UpdateDataSet or UpdateMaster.
' The select joins in the category, brand and supplier names from QBF200, QBF210 and QBF120 for
' filtering and display. Only QBF220's own columns are written back. AddItemNo derives the next
' ItemNo from the highest existing one, optionally within a prefix.
Imports System.Data.SqlClient
Imports System.Text

Public Class QBF220
	Inherits DALBase
       Private Const MasterTableName As String = "QBF220"
       Private sdaQBF220 As New SqlDataAdapter
       'Criteria--------------------------------------------------
       Private mStrBegID As String = ""
       ''' <summary>
       ''' Default upper bound for ItemNo: with EndID unset, ordinary IDs compare below Chr(255), so
       ''' the range is open at the top.
       ''' </summary>
       Private mStrEndID As String = Chr(255)
       Private mStrItemName As String = ""
       Private mStrCategoryName As String = ""
       Private mStrBrandName As String = ""
       Private mStrSupplierID As String = ""
       '=============================================================
       WriteOnly Property BegID() As String
           Set(ByVal Value As String)
               mStrBegID = Value
           End Set
       End Property

       WriteOnly Property EndID() As String
           Set(ByVal Value As String)
               ' Appending Chr(255) keeps IDs that start with the given value inside the range.
               ' For example, EndID "A20" admits "A201".
               mStrEndID = Value & Chr(255)
           End Set
       End Property

       WriteOnly Property ItemName() As Object
           Set(ByVal Value As Object)
               mStrItemName = Value
           End Set
       End Property

       WriteOnly Property CategoryName() As String
           Set(ByVal Value As String)
               mStrCategoryName = Value
           End Set
       End Property

       WriteOnly Property BrandName() As String
           Set(ByVal Value As String)
               mStrBrandName = Value
           End Set
       End Property

       WriteOnly Property SupplierID() As String
           Set(ByVal Value As String)
               mStrSupplierID = Value
           End Set
       End Property

       '==============================================================
       Public Overrides Function CreateDataSet() As DataSet
           Dim ds As New dsQBF220
           Dim sbSql As New StringBuilder
           With sbSql
               .Remove(0, sbSql.Length)
               ' The joined names (CategoryName, BrandName, SupplierName) are in the select only.
               ' They have no parameters in the insert or update commands, so edits to them are
               ' never saved.
               .Append("SELECT ItemNo, ItemName, ItemSize, Unit, QBF220.CategoryNo, QBF220.BrandNo, SalePrice, QBF220.SupplierID, IsShowImage, Description, QBF220.Notes, ")
               .Append("CategoryName , BrandName , SupplierName ")
               ' LEFT JOINs keep items whose CategoryNo, BrandNo or SupplierID has no match. The
               ' joined name in those rows is NULL.
               .Append("FROM QBF220 LEFT JOIN QBF200 ON  QBF220.CategoryNo = QBF200.CategoryNo ")
               .Append("LEFT JOIN QBF210 ON QBF220.BrandNo = QBF210.BrandNo ")
               .Append("LEFT JOIN QBF120 ON QBF220.SupplierID = QBF120.SupplierID ")
               .Append("WHERE ItemNo >=@BegID And ItemNo <=@EndID ")
               .Append("And ItemName LIKE @ItemName ")
               ' A NULL joined name never matches LIKE, so the "%%" test lets an empty filter pass
               ' every row. Without it, items with no category would vanish even when no category
               ' filter is set.
               .Append("And (CategoryName LIKE @CategoryName OR @CategoryName='%%') ")
               .Append("And (BrandName LIKE @BrandName OR @BrandName='%%') ")
               ' Supplier is an exact match, not LIKE. An empty SupplierID switches the filter
               ' off.
               .Append("And (QBF220.SupplierID = @SupplierID OR @SupplierID='') ")
               .Append("ORDER BY ItemNo ")

               sdaQBF220 = New SqlDataAdapter(.ToString, ConnectionString)
           End With
           With sdaQBF220.SelectCommand.Parameters
               .Add("@BegID", SqlDbType.VarChar, 20).Value = mStrBegID
               .Add("@EndID", SqlDbType.VarChar, 20).Value = mStrEndID
               .Add("@ItemName", SqlDbType.VarChar, 100).Value = "%" & mStrItemName & "%"
               .Add("@CategoryName", SqlDbType.VarChar, 100).Value = "%" & mStrCategoryName & "%"
               .Add("@BrandName", SqlDbType.VarChar, 100).Value = "%" & mStrBrandName & "%"
               ' Concatenating with "" turns a Nothing SupplierID into an empty string. That keeps
               ' the value equal to '' in the switch-off test above.
               .Add("@SupplierID", SqlDbType.VarChar, 10).Value = "" & mStrSupplierID
           End With
           sdaQBF220.Fill(ds, QBF220.MasterTableName)
           ' This call must follow the adapter creation above, so the write commands land on the
           ' adapter that just filled the dataset.
           SetSqlCommand()
           Return ds
       End Function

       Protected Overrides Sub SetSqlCommand()
           Dim ConnectionCmd As New SqlConnection(ConnectionString)
           Dim sqlCmd As New SqlCommand
           Dim sbSql As New StringBuilder
           ConnectionCmd.Open()
           With sbSql
               .Remove(0, sbSql.Length)
               .Append("INSERT INTO QBF220(ItemNo, ItemName, ItemSize, Unit, CategoryNo, BrandNo, SalePrice, SupplierID, IsShowImage, Description, Notes) ")
               .Append("VALUES (@ItemNo, @ItemName, @ItemSize, @Unit, @CategoryNo, @BrandNo, @SalePrice, @SupplierID, @IsShowImage, @Description, @Notes ) ")
               sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
           End With
           AddMasterParameters(sqlCmd)
           sdaQBF220.InsertCommand = sqlCmd
           With sbSql
               .Remove(0, sbSql.Length)
               .Append("DELETE FROM QBF220 WHERE ItemNo = @ItemNo")
               sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
           End With
           With sqlCmd.Parameters
               ' The Original ItemNo is used because a deleted row has no Current values.
               .Add("@ItemNo", SqlDbType.VarChar, 20, "ItemNo").SourceVersion = DataRowVersion.Original
           End With
           sdaQBF220.DeleteCommand = sqlCmd
           With sbSql
               .Remove(0, sbSql.Length)
               .Append("UPDATE QBF220 SET ItemNo = @ItemNo, ItemName = @ItemName, ItemSize = @ItemSize, Unit = @Unit, ")
               .Append("CategoryNo = @CategoryNo, BrandNo = @BrandNo, SalePrice = @SalePrice, SupplierID = @SupplierID, ")
               .Append("IsShowImage = @IsShowImage, Description = @Description, Notes = @Notes ")
               .Append("WHERE(ItemNo = @oldItemNo) ")
               sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
           End With
           AddMasterParameters(sqlCmd)
           ' @oldItemNo takes the Original ItemNo while @ItemNo takes the Current one. An update
           ' can therefore change the key of the row it locates by the stored key.
           sqlCmd.Parameters.Add(New SqlParameter("@oldItemNo", SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ItemNo", DataRowVersion.Original, Nothing))
           sdaQBF220.UpdateCommand = sqlCmd
           ConnectionCmd.Close()
       End Sub

       ''' <summary>
       ''' This shared parameter list serves insert and update. Each parameter binds to the DataRow
       ''' column of the same name; SalePrice is bound as Int and IsShowImage as Bit.
       ''' </summary>
       Protected Overrides Sub AddMasterParameters(ByVal cmd As System.Data.SqlClient.SqlCommand)
           With cmd
               .Parameters.Add(New SqlParameter("@ItemNo", SqlDbType.VarChar, 20, "ItemNo"))
               .Parameters.Add(New SqlParameter("@ItemName", SqlDbType.VarChar, 100, "ItemName"))
               .Parameters.Add(New SqlParameter("@ItemSize", SqlDbType.VarChar, 50, "ItemSize"))
               .Parameters.Add(New SqlParameter("@Unit", SqlDbType.VarChar, 10, "Unit"))
               .Parameters.Add(New SqlParameter("@CategoryNo", SqlDbType.VarChar, 10, "CategoryNo"))
               .Parameters.Add(New SqlParameter("@BrandNo", SqlDbType.VarChar, 10, "BrandNo"))
               .Parameters.Add(New SqlParameter("@SalePrice", SqlDbType.Int, 4, "SalePrice"))
               .Parameters.Add(New SqlParameter("@SupplierID", SqlDbType.VarChar, 10, "SupplierID"))
               .Parameters.Add(New SqlParameter("@IsShowImage", SqlDbType.Bit, 1, "IsShowImage"))
               .Parameters.Add(New SqlParameter("@Description", SqlDbType.VarChar, 2000, "Description"))
               .Parameters.Add(New SqlParameter("@Notes", SqlDbType.VarChar, 50, "Notes"))
           End With
       End Sub

       Protected Overrides Sub AddDetailParameters(ByVal cmd As SqlClient.SqlCommand)
       End Sub

       Public Function AddItemNo(ByVal strCriterial As String) As String
           Dim sqlCmd As SqlCommand
           Dim sqlCnn As New SqlConnection(ConnectionString)
           Dim Util As New QBIDDAL.Utility
           Dim sbSql As New StringBuilder
           Dim rd As SqlDataReader
           Dim strNewID As String = ""
           With sbSql
               .Remove(0, sbSql.Length)
               .Append("SELECT MAX(ItemNo) AS MaxID  From QBF220  ")
           End With
           strCriterial = strCriterial.Trim
           If strCriterial <> "" Then
               ' The prefix length goes into the SQL text, and the prefix itself is passed as a
               ' parameter. For "TV" this yields LEFT(ItemNo,2)=@Criterial.
               sbSql.Append("WHERE LEFT(ItemNo," & strCriterial.Length.ToString & ")=@Criterial")
           End If
           Try
               sqlCnn.Open()
               sqlCmd = New SqlCommand(sbSql.ToString, sqlCnn)
               If strCriterial <> "" Then sqlCmd.Parameters.Add("@Criterial", SqlDbType.VarChar, strCriterial.Length).Value = strCriterial
               rd = sqlCmd.ExecuteReader(CommandBehavior.SingleRow)
               If rd.Read Then
                   ' MAX over zero matching rows returns a single NULL, which leaves strNewID
                   ' empty.
                   If Not TypeOf rd("MaxID") Is DBNull Then
                       strNewID = CType(rd("MaxID"), String).Trim
                       strNewID = Util.AutoIncreseNo(strNewID)
                   End If
               End If
               rd.Close()
               sqlCnn.Close()
           Catch oExcept As SqlException
               SetErrorMsg(oExcept.Message, oExcept.Number)
           Catch ex As Exception
               SetErrorMsg(ex.Message)
           Finally
               If Not rd Is Nothing Then rd.Close()
               sqlCnn.Close()
           End Try
           ' Covers no match and failed queries alike. Without a prefix the ID is "0001"; with
           ' one, the prefix is passed with 10 to Util.FullString.
           If strNewID = "" Then
               If strCriterial = "" Then
                   strNewID = "0001"
               Else
                   strNewID = strCriterial
                   strNewID = Util.FullString(strNewID, 10)
               End If
           End If
           Return strNewID
       End Function

       Protected Overrides Function RunAddData(ByRef inDS As DataSet) As Boolean
           'declare local variables
           Dim blnRtn As Boolean
           '------------------------------
           Try
               ' Add, delete and modify all go through UpdateDataSet. The adapter chooses the
               ' insert, delete or update command per row from its RowState.
               blnRtn = UpdateDataSet(inDS)
           Catch ex As Exception
               SetErrorMsg(ex.Message)
               blnRtn = False
           End Try
           Return blnRtn
       End Function

       Protected Overrides Function RunDeleteData(ByRef inDS As DataSet) As Boolean
           'declare local variables
           Dim blnRtn As Boolean
           '------------------------------
           Try
               blnRtn = UpdateDataSet(inDS)
           Catch ex As Exception
               SetErrorMsg(ex.Message)
               blnRtn = False
           End Try
           Return blnRtn
       End Function

       Protected Overrides Function RunModifyData(ByRef inDS As DataSet) As Boolean
           'declare local variables
           Dim blnRtn As Boolean
           '------------------------------
           Try
               blnRtn = UpdateDataSet(inDS)
           Catch ex As Exception
               SetErrorMsg(ex.Message)
               blnRtn = False
           End Try
           Return blnRtn
       End Function

       Protected Overrides Function UpdateDataSet(ByRef inDS As System.Data.DataSet) As Boolean
           ' A Nothing dataset returns the Boolean default False.
           If inDS Is Nothing Then Exit Function

           Dim strTableName As String = QBF220.MasterTableName
           Dim blnRtn As Boolean = False
           Try
               ' Update needs the commands that SetSqlCommand attaches, so CreateDataSet must
               ' already have run on this instance.
               If sdaQBF220 Is Nothing Then CreateDataSet()
               sdaQBF220.Update(inDS, strTableName)
               blnRtn = True
           Catch oExcept As SqlException
               SetErrorMsg(oExcept.Message, oExcept.Number)
           Catch ex As Exception
               SetErrorMsg(ex.Message)
           End Try
           Return blnRtn
       End Function

       ''' <summary>
       ''' Saves only table QBF220 of the dataset. Unlike UpdateDataSet, it reports success only
       ''' when rows were affected.
       ''' </summary>
       Public Function UpdateMaster(ByRef inDS As System.Data.DataSet) As Boolean
           Dim intRec As Integer
           Try
               Dim Dtb As DataTable = inDS.Tables(MasterTableName)
               If Not Dtb Is Nothing Then
                   intRec = sdaQBF220.Update(Dtb)
               End If
               ' When the table is missing or had no pending changes, intRec stays 0 and the
               ' result is False.
               Return intRec > 0
           Catch oExcept As SqlException
               SetErrorMsg(oExcept.Message, oExcept.Number)
               Return False
           Catch ex As Exception
               SetErrorMsg(ex.Message)
               Return False
           End Try
       End Function

       Public Overrides Function CheckDuplicate(ByVal xValue As String) As Boolean
           Dim qbf As New QBIDDAL.Utility
           ' The check is delegated to Utility.RunCheckDuplicate with this table's name.
           Return qbf.RunCheckDuplicate(QBF220.MasterTableName, xValue)
       End Function
   End Class
