' Stand-in for the maker's activation helper (QbossHelper.Helper). The real helper registered a
' serial number with the maker's licence server and checked this machine against it; that server
' can't be had, so this one always refuses: every registration fails as if the network were down
' and the machine check always answers 0 (not activated). No key, file or setting makes it pass.

''' <summary>
''' The activation calls frmActivate makes. RegisterFirst and RegisterAgain answer
''' {"Fail", message, data}; CheckMachine answers 0 (未啟動), 1 (啟動，原機器) or 2 (啟動，非原機器).
''' </summary>
Public Class Helper

    Private mSerial As String = ""
    Private mMail As String = ""
    Private mKey As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal serial As String, ByVal mail As String)
        mSerial = serial
        mMail = mail
    End Sub

    Public Sub New(ByVal serial As String, ByVal mail As String, ByVal key As String)
        Me.New(serial, mail)
        mKey = key
    End Sub

    ''' <summary>Saves the data the server sent with its answer into folder; there is none here.</summary>
    Public Shared Sub SaveDLL(ByVal data As String, ByVal folder As String)
        If data Is Nothing OrElse data = "" Then Exit Sub
        System.IO.File.WriteAllText(System.IO.Path.Combine(folder, "QbossHelper.dat"), data)
    End Sub

    Public Function GetRegisterParam() As String
        Return mSerial & "|" & mMail & "|" & mKey & "|" & Environment.MachineName
    End Function

    Public Function RegisterFirst(ByVal param As String) As String()
        Return Refuse()
    End Function

    Public Function RegisterAgain(ByVal param As String) As String()
        Return Refuse()
    End Function

    Public Function GetCheckMachineParam() As String
        Return Environment.MachineName
    End Function

    ''' <summary>Always 0: no machine is activated without the licence server.</summary>
    Public Function CheckMachine(ByVal param As String) As Integer
        Return 0
    End Function

    ' The server can't be reached, so the answer is the form's own network-failure text, which
    ' leaves the first section open for another try.
    Private Function Refuse() As String()
        Return New String() {"Fail", "無法連上網路，請確認您的連線正常。", ""}
    End Function

End Class
