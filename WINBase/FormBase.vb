''' <summary>
''' The program's plain form, and the root of the other form bases. It adds nothing to Form; the
''' forms that inherit it directly (frmActivate, frmSendMail, frmSetRemind, frmShowRemind) lay
''' themselves out.
''' </summary>
Public Class FormBase
    Inherits Form
End Class
