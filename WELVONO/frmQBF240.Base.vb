Partial Public Class frmQBF240
    Inherits WINBase.SingleFormBase
#Region " Windows 窗体设计器生成的代码 "
#End Region
End Class
