''' <summary>
''' Gives the Chinese field name of a column for the forms' messages; an unknown column keeps
''' its own name.
''' </summary>
Public Class ErrorCatch
    Public Function GetCHFieldName(ByVal ColumnID As String) As String
        Select Case UCase(ColumnID)
            Case "RANKNO" : Return "等級編號"
            Case "RANKNAME" : Return "等級名稱"
            Case "CUSTOMERID" : Return "客戶帳號"
            Case "SUPPLIERID" : Return "廠商代號"
            Case "SITENO" : Return "網站編號"
            Case "EXPENSENAME" : Return "費用項目"
            Case "EXPENSEDATE" : Return "日期"
            Case "CATEGORYNO" : Return "類別編號"
            Case "BRANDNO" : Return "品牌編號"
            Case "ITEMNO" : Return "商品代號"
            Case "BILLNO" : Return "訂單編號"
            Case "BILLDATE" : Return "訂單日期"
            Case "PURCHASENO" : Return "進貨單號"
            Case "PURCHASEDATE" : Return "進貨日期"
            Case "BIDNO" : Return "上架編號"
            Case "BACKNO" : Return "退貨單號"
            Case "BACKDATE" : Return "退貨日期"
            Case "SEQ" : Return "序號"
            Case Else : Return ColumnID
        End Select
    End Function
End Class
