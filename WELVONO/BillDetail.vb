' Represents one order line built from a DataRow the caller already holds, normally a row of the
' table returned by SelectQBF250. The constructor copies the row's columns into fields and then
' loads the matching Products by item number, so every line costs one extra product query. Bill
' uses the two together: it calls SelectQBF250 with its bill number and wraps each returned row in
' a BillDetail.
Imports System.Data.SqlClient
Public Class BillDetail
    Inherits baseClass
#Region "財產"
    Private _BillNo As String = ""
    Private _SEQ As Integer = 0
    Private _ItemNo As String = ""
    Private _Price As Double
    Private _QTY As Integer = 0
    Private _SaleAMT As Integer = 0
    Private _Freight As Integer = 0
    Private _ADExpense As Integer = 0
    Private _OtherExpense As Integer = 0
    Private _StockCost As Integer = 0
    Private _CostAMT As Integer = 0
    Private _ProfitAMT As Integer = 0
    Private _LotNo As String = ""
    Private _Notes As String = ""
    ''' <summary>
    ''' Filled by the constructor from ItemNo and exposed read-only through Product.
    ''' </summary>
    Private _Product As Products

    Property BillNo() As String
        Get
            Return Me._BillNo
        End Get
        Set(ByVal Value As String)
            Me._BillNo = Value
        End Set
    End Property
    Property SEQ() As Integer
        Get
            Return Me._SEQ
        End Get
        Set(ByVal Value As Integer)
            Me._SEQ = Value
        End Set
    End Property

    Property ItemNo() As String
        Get
            Return Me._ItemNo
        End Get
        Set(ByVal Value As String)
            Me._ItemNo = Value
        End Set
    End Property

    Property Price() As Double
        Get
            Return Me._Price
        End Get
        Set(ByVal Value As Double)
            Me._Price = Value
        End Set
    End Property
    Property QTY() As Integer
        Get
            Return Me._QTY
        End Get
        Set(ByVal Value As Integer)
            Me._QTY = Value
        End Set
    End Property


    Property SaleAMT() As Integer
        Get
            Return Me._SaleAMT
        End Get
        Set(ByVal Value As Integer)
            Me._SaleAMT = Value
        End Set
    End Property

    Property Freight() As Integer
        Get
            Return Me._Freight
        End Get
        Set(ByVal Value As Integer)
            Me._Freight = Value
        End Set
    End Property

    Property ADExpense() As Integer
        Get
            Return Me._ADExpense
        End Get
        Set(ByVal Value As Integer)
            Me._ADExpense = Value
        End Set
    End Property

    Property OtherExpense() As Integer
        Get
            Return Me._OtherExpense
        End Get
        Set(ByVal Value As Integer)
            Me._OtherExpense = Value
        End Set
    End Property

    Property StockCost() As Integer
        Get
            Return Me._StockCost
        End Get
        Set(ByVal Value As Integer)
            Me._StockCost = Value
        End Set
    End Property
    Property CostAMT() As Integer
        Get
            Return Me._CostAMT
        End Get
        Set(ByVal Value As Integer)
            Me._CostAMT = Value
        End Set
    End Property
    Property ProfitAMT() As Integer
        Get
            Return Me._ProfitAMT
        End Get
        Set(ByVal Value As Integer)
            Me._ProfitAMT = Value
        End Set
    End Property

    Property LotNo() As String
        Get
            Return Me._LotNo
        End Get
        Set(ByVal Value As String)
            Me._LotNo = Value
        End Set
    End Property
    Property Notes() As String
        Get
            Return Me._Notes
        End Get
        Set(ByVal Value As String)
            Me._Notes = Value
        End Set
    End Property

    ReadOnly Property Product() As Products
        Get
            Return Me._Product
        End Get
    End Property

#End Region

#Region "建構式"
    ''' <summary>
    ''' Every column read here must be present in the row and non-null, since an implicit conversion
    ''' of DBNull to a String or a number throws InvalidCastException.
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)
        Me._BillNo = dr("BillNo")
        Me._SEQ = dr("SEQ")
        Me._ItemNo = dr("ItemNo")
        ' Price keeps fractions as a Double. The amounts below are converted to Integer, which
        ' rounds a fractional value to the nearest even integer; 2.5 becomes 2.
        Me._Price = dr("Price")
        Me._QTY = dr("QTY")
        Me._SaleAMT = dr("SaleAMT")
        Me._Freight = dr("Freight")
        Me._ADExpense = dr("ADExpense")
        Me._OtherExpense = dr("OtherExpense")
        Me._StockCost = dr("StockCost")
        Me._CostAMT = dr("CostAMT")
        Me._ProfitAMT = dr("ProfitAMT")
        Me._LotNo = dr("LotNo")
        Me._Notes = dr("Notes")

        ' Runs last because it reads _ItemNo, which must already hold this row's item number; each
        ' call issues one sp_GetItemData query.
        Me._Product = GetProduct(_ItemNo)
    End Sub
    ''' <summary>
    ''' Declared without a return type, so it returns Object, and the assignment to _Product
    ''' converts it back to Products at run time.
    ''' </summary>
    Private Function GetProduct(ByVal ItemNo As String)
        Return New Products(ItemNo)
    End Function

#End Region

#Region "SQL方法"
    ''' <summary>
    ''' Returns every detail row for the bill number through sp_GetOrderDetail; Bill.GetDetail feeds
    ''' these rows to the constructor above, one BillDetail per row.
    ''' </summary>
    Public Shared Function SelectQBF250(ByVal BillNo As String) As DataTable
        Dim sqlcmd As New SqlCommand
        sqlcmd.Parameters.Add("@BillNo", BillNo)
        Return SQLHelper.DataHelper.getDatatable(connstring, "sp_GetOrderDetail", sqlcmd)
    End Function
#End Region
End Class
