' Loads one product by item number through sp_GetItemData and copies the first row into fields
' exposed as read/write properties. BillDetail constructs one of these for each order line, so
' this query runs once for every line of a loaded bill. Nothing is written back, and the setters
' change only the in-memory object.
Imports System.Data.SqlClient
Public Class Products
    Inherits baseClass

    Private _ItemNo As String = ""
    Private _ItemName As String = ""
    Private _ItemSize As String = ""
    Private _Unit As String = ""
    Private _CategoryNo As String = ""
    Private _BrandNo As String = ""
    Private _SalePrice As Integer = 0
    Private _SupplierID As String = ""
    ''' <summary>
    ''' Defaults to True, so a product whose item number is not found reports True here.
    ''' </summary>
    Private _IsShowImage As Boolean = True
    Private _Description As String = ""
    Private _Notes As String = ""

    ''' <summary>
    ''' With no matching row all fields keep their defaults. CategoryNo, BrandNo and SupplierID go
    ''' through Convert.ToString and may be null; the other columns are converted implicitly and
    ''' must be non-null, or an InvalidCastException is thrown.
    ''' </summary>
    Public Sub New(ByVal ItemNo As String)
        Dim dt As DataTable = Selectqbf220(ItemNo)
        If dt.Rows.Count > 0 Then
            Me._ItemNo = dt.Rows(0).Item("ItemNo")
            Me._ItemName = dt.Rows(0).Item("ItemName")
            Me._ItemSize = dt.Rows(0).Item("ItemSize")
            Me._Unit = dt.Rows(0).Item("Unit")
            Me._CategoryNo = Convert.ToString(dt.Rows(0).Item("CategoryNo"))
            Me._BrandNo = Convert.ToString(dt.Rows(0).Item("BrandNo"))
            ' SalePrice is converted to Integer, so a fractional price is rounded to the nearest
            ' even integer; 99.5 becomes 100.
            Me._SalePrice = dt.Rows(0).Item("SalePrice")
            Me._SupplierID = Convert.ToString(dt.Rows(0).Item("SupplierID"))
            Me._IsShowImage = dt.Rows(0).Item("IsShowImage")
            Me._Description = dt.Rows(0).Item("Description")
            Me._Notes = dt.Rows(0).Item("Notes")
        End If
    End Sub

#Region "財產"
    Property ItemNo() As String
        Get
            Return Me._ItemNo
        End Get
        Set(ByVal Value As String)
            Me._ItemNo = Value
        End Set
    End Property
    Property ItemName() As String
        Get
            Return Me._ItemName
        End Get
        Set(ByVal Value As String)
            Me._ItemName = Value
        End Set
    End Property
    Property ItemSize() As String
        Get
            Return Me._ItemSize
        End Get
        Set(ByVal Value As String)
            Me._ItemSize = Value
        End Set
    End Property
    Property Unit() As String
        Get
            Return Me._Unit
        End Get
        Set(ByVal Value As String)
            Me._Unit = Value
        End Set
    End Property
    Property CategoryNo() As String
        Get
            Return Me._CategoryNo
        End Get
        Set(ByVal Value As String)
            Me._CategoryNo = Value
        End Set
    End Property
    Property BrandNo() As String
        Get
            Return Me._BrandNo
        End Get
        Set(ByVal Value As String)
            Me._BrandNo = Value
        End Set
    End Property
    Property SalePrice() As Integer
        Get
            Return Me._SalePrice
        End Get
        Set(ByVal Value As Integer)
            Me._SalePrice = Value
        End Set
    End Property
    Property SupplierID() As String
        Get
            Return Me._SupplierID
        End Get
        Set(ByVal Value As String)
            Me._SupplierID = Value
        End Set
    End Property

    Property IsShowImage() As Boolean
        Get
            Return Me._IsShowImage
        End Get
        Set(ByVal Value As Boolean)
            Me._IsShowImage = Value
        End Set
    End Property
    Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)
            Me._Description = Value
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
#End Region

#Region "SQL方法"
    Public Shared Function Selectqbf220(ByVal id As String) As DataTable
        Dim sqlcmd As New SqlCommand
        sqlcmd.Parameters.Add("@ItemNo", id)
        Return SQLHelper.DataHelper.getDatatable(connstring, "sp_GetItemData", sqlcmd)
    End Function
#End Region

End Class
