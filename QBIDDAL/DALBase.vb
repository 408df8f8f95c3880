Imports System.Data.SqlClient

''' <summary>
''' Base of the maintenance data classes (QBF100 … QBF560). A form reaches it through IDAL:
''' CreateDataSet loads, AddData/ModifyData/DeleteData write the pending changes back, and a
''' failure leaves its text in ErrorMessage.
''' </summary>
Public MustInherit Class DALBase
    Inherits DataObject
    Implements QBOSSIDAL.IDAL

    Private mStrErrorMsg As String = ""

    Public MustOverride Function CreateDataSet() As DataSet Implements QBOSSIDAL.IDAL.CreateDataSet
    Public MustOverride Function CheckDuplicate(ByVal xValue As String) As Boolean Implements QBOSSIDAL.IDAL.CheckDuplicate
    Protected MustOverride Sub SetSqlCommand()
    Protected MustOverride Sub AddMasterParameters(ByVal cmd As SqlCommand)
    Protected MustOverride Sub AddDetailParameters(ByVal cmd As SqlCommand)
    Protected MustOverride Function UpdateDataSet(ByRef inDS As DataSet) As Boolean
    Protected MustOverride Function RunAddData(ByRef inDS As DataSet) As Boolean
    Protected MustOverride Function RunModifyData(ByRef inDS As DataSet) As Boolean
    Protected MustOverride Function RunDeleteData(ByRef inDS As DataSet) As Boolean

    Public Function AddData(ByRef inDS As DataSet) As Boolean Implements QBOSSIDAL.IDAL.AddData
        SetErrorMsg("")
        Return RunAddData(inDS)
    End Function

    Public Function ModifyData(ByRef inDS As DataSet) As Boolean Implements QBOSSIDAL.IDAL.ModifyData
        SetErrorMsg("")
        Return RunModifyData(inDS)
    End Function

    Public Function DeleteData(ByRef inDS As DataSet) As Boolean Implements QBOSSIDAL.IDAL.DeleteData
        SetErrorMsg("")
        Return RunDeleteData(inDS)
    End Function

    Public ReadOnly Property ErrorMessage() As String Implements QBOSSIDAL.IDAL.ErrorMessage
        Get
            Return mStrErrorMsg
        End Get
    End Property

    ' The data classes pass the error's number too; the forms show only its text.
    Protected Sub SetErrorMsg(ByVal strMessage As String, Optional ByVal intNumber As Integer = 0)
        mStrErrorMsg = strMessage
    End Sub

    ''' <summary>
    ''' Relates master and detail on their shared key column; relationName also names the child
    ''' rows' path, e.g. "QBF240.BillOrder".
    ''' </summary>
    Protected Function CreateDataRelation(ByVal parent As DataTable, ByVal child As DataTable, ByVal keyColumn As String, ByVal relationName As String) As DataRelation
        Return New DataRelation(relationName, parent.Columns(keyColumn), child.Columns(keyColumn))
    End Function
End Class
