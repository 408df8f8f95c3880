' Manages the image rows (QBFImage) of one item, keyed by ItemNo and SEQ. It keeps a dsQBFImage
' and an adapter as instance state. CreateDataset loads the rows for the ItemNo set through the
' property and attaches write commands. InsertImage and RemoveImage then save through that
' adapter, which means CreateDataset must have run first. UpdateImage bypasses the dataset and
' runs its own UPDATE command.
Imports System.Data.SqlClient
Imports System.Text
Public Class QBFImage
	Inherits DataObject
	Private Const MasterTableName As String = "QBFImage"
	''' <summary>
	''' The same dataset instance is reused across calls. CreateDataset clears it, and InsertImage
	''' adds rows to it.
	''' </summary>
	Private myDataset As New dsQBFImage
	Private sdaQBFImage As New SqlDataAdapter
	Private mStrItemNo As String = ""
	WriteOnly Property ItemNo() As String
		Set(ByVal Value As String)
			mStrItemNo = Value
		End Set

	End Property
	Public Function CreateDataset() As DataSet
		Dim sbSql As New StringBuilder
		' Clearing first keeps rows from a previously loaded item out of the refill.
		myDataset.Clear()
		With sbSql
			.Remove(0, sbSql.Length)
			.Append("SELECT ItemNo, SEQ, Image, ImagePath, Description, SaveImage,FileName FROM QBFImage ")
			.Append("Where ItemNo = @ItemNo ")
			sdaQBFImage = New SqlDataAdapter(.ToString, ConnectionString)
		End With
		sdaQBFImage.SelectCommand.Parameters.Add("@ItemNo", SqlDbType.VarChar, 20).Value = mStrItemNo
		sdaQBFImage.Fill(myDataset, QBFImage.MasterTableName)
		Call SetSqlCommand()
		Return myDataset
	End Function
	Protected Sub SetSqlCommand()
		Dim ConnectionCmd As New SqlConnection(ConnectionString)
		Dim sqlCmd As New SqlCommand
		Dim sbSql As New StringBuilder
		ConnectionCmd.Open()
		With sbSql
			.Remove(0, sbSql.Length)
			' SEQ is not written by the INSERT; only the item and image fields are sent.
			.Append("INSERT INTO QBFImage(ItemNo, Image, ImagePath, Description, SaveImage,FileName) ")
			.Append("VALUES (@ItemNo, @Image, @ImagePath, @Description, @SaveImage,@FileName) ")
			sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
		End With
		AddMasterParameters(sqlCmd)
		sdaQBFImage.InsertCommand = sqlCmd
		With sbSql
			.Remove(0, sbSql.Length)
			.Append("DELETE FROM QBFImage WHERE ItemNo = @ItemNo And SEQ = @SEQ")
			sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
		End With
		With sqlCmd.Parameters
			.Add("@ItemNo", SqlDbType.VarChar, 20, "ItemNo")
			.Add("@SEQ", SqlDbType.Int, 4, "SEQ")
		End With
		sdaQBFImage.DeleteCommand = sqlCmd
		With sbSql
			.Remove(0, sbSql.Length)
			.Append("UPDATE QBFImage SET ItemNo = @ItemNo, Image = @Image, ImagePath = @ImagePath, Description = @Description, SaveImage = @SaveImage,FileName= @FileName ")
			.Append("WHERE (ItemNo = @oldItemNo) AND (SEQ = @oldSEQ) ")
			sqlCmd = New SqlCommand(.ToString, ConnectionCmd)
		End With
		AddMasterParameters(sqlCmd)
		' The Original ItemNo and SEQ locate the stored row, so edited key values in the Current
		' version are written as new values.
		sqlCmd.Parameters.Add(New SqlParameter("@oldItemNo", SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ItemNo", DataRowVersion.Original, Nothing))
		sqlCmd.Parameters.Add(New SqlParameter("@oldSEQ", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SEQ", DataRowVersion.Original, Nothing))
		sdaQBFImage.UpdateCommand = sqlCmd
		ConnectionCmd.Close()
	End Sub
	Protected Sub AddMasterParameters(ByVal cmd As SqlClient.SqlCommand)
		With cmd
			.Parameters.Add(New SqlParameter("@ItemNo", SqlDbType.VarChar, 20, "ItemNo"))
			.Parameters.Add(New SqlParameter("@Image", SqlDbType.VarBinary, 2147483647, "Image"))
			.Parameters.Add(New SqlParameter("@ImagePath", SqlDbType.VarChar, 100, "ImagePath"))
			.Parameters.Add(New SqlParameter("@Description", SqlDbType.VarChar, 2147483647, "Description"))
			.Parameters.Add(New SqlParameter("@SaveImage", SqlDbType.Bit, 1, "SaveImage"))
			.Parameters.Add(New SqlParameter("@FileName", SqlDbType.VarChar, 5, "FileName"))
		End With
	End Sub
	Public Function InsertImage(ByVal MyItemNo As String, ByVal MyImgByte() As Byte, ByVal MyDescription As String, ByVal MyFileName As String) As Boolean
		Dim newRow As DataRow
		Dim Success As Boolean = False
		newRow = myDataset.QBFImage.NewRow()
		newRow("ItemNo") = MyItemNo
		newRow("Description") = MyDescription
		newRow("Image") = MyImgByte
		newRow("ImagePath") = ""
		' New images are flagged SaveImage = 1 with an empty ImagePath.
		newRow("SaveImage") = 1
		newRow("FileName") = MyFileName
		myDataset.Tables(MasterTableName).Rows.Add(newRow)
		Try
			' Update pushes every pending change in myDataset's QBFImage table, not just this row.
			' Any exception is swallowed and shows only as a False result.
			sdaQBFImage.Update(myDataset, MasterTableName)
			Success = True
		Catch ex As Exception

		End Try
		Return Success
	End Function

	''' <summary>
	''' Writes only Description, Image and FileName to the row matching ItemNo and SEQ, without
	''' touching myDataset.
	''' </summary>
	Public Function UpdateImage(ByVal MyItemNo As String, ByVal MySEQ As Integer, ByVal MyImgByte() As Byte, ByVal MyDescription As String, ByVal MyFileName As String) As Boolean
		Dim Success As Boolean = False
		Dim sqlCmd As SqlCommand
		Dim sqlCnn As SqlConnection
		Dim sbSql As New StringBuilder
		sqlCnn = New SqlConnection(ConnectionString)
		sqlCmd = New SqlCommand
		sqlCnn.Open()
		With sbSql
			.Remove(0, sbSql.Length)
			.Append("UPDATE QBFImage SET   Description = @Description ,Image = @Image , FileName = @FileName ")
			.Append("WHERE (ItemNo = @oldItemNo) AND (SEQ = @oldSEQ) ")
		End With
		sqlCmd = New SqlCommand(sbSql.ToString, sqlCnn)
		With sqlCmd.Parameters
			.Add("@Description", SqlDbType.VarChar, 2147483647).Value = MyDescription
			.Add("@Image", SqlDbType.VarBinary, 2147483647).Value = MyImgByte
			.Add("@FileName", SqlDbType.VarChar, 5).Value = MyFileName
			.Add("@oldItemNo", SqlDbType.VarChar, 20).Value = MyItemNo
			.Add("@oldSEQ", SqlDbType.Int, 4).Value = MySEQ
		End With
		Try
			' Success means only that the command ran. An update that matched zero rows still
			' returns True.
			sqlCmd.ExecuteNonQuery()
			Success = True
		Catch ex As Exception
		End Try

		sqlCnn.Close()
		Return Success
	End Function
	Public Function RemoveImage(ByVal iDS As DataSet) As Boolean
		Try
			' Uses this instance's adapter and commands on the caller's dataset. The rows to
			' remove must already be marked deleted in its QBFImage table, and any other pending
			' changes there are saved as well.
			sdaQBFImage.Update(iDS, MasterTableName)
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

End Class
