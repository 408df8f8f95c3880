''' <summary>
''' The data-access contract a maintenance form holds: it loads the form's DataSet and writes the
''' form's added, changed and deleted rows back. QBIDDAL.DALBase implements it.
''' </summary>
Public Interface IDAL
    Function CreateDataSet() As DataSet
    Function CheckDuplicate(ByVal xValue As String) As Boolean
    Function AddData(ByRef inDS As DataSet) As Boolean
    Function ModifyData(ByRef inDS As DataSet) As Boolean
    Function DeleteData(ByRef inDS As DataSet) As Boolean
    ReadOnly Property ErrorMessage() As String
End Interface
