Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Drives the program's real forms as a user would, on one UI thread for the whole run. Modal
''' windows opened meanwhile (message boxes, query dialogs, pickers) go to the Answer handler the
''' test sets; a message box it leaves alone is answered with its default (OK/Yes) and its text is
''' kept in Messages.
''' </summary>
Public Module FormDriver
    Private ReadOnly mWork As New BlockingCollection(Of Action)
    Private mThread As Thread
    ''' <summary>Texts of the message boxes shown since the last Run began.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Gets each modal form once; returns True when it has handled (closed) it.</summary>
    Public Answer As Func(Of Form, Boolean)
    ''' <summary>What a message box left to the default is answered with.</summary>
    Public MessageAnswer As DialogResult = DialogResult.Yes

    ''' <summary>Runs body on the UI thread and waits for it; its exception is thrown here.</summary>
    Public Sub Run(ByVal body As Action)
        SyncLock mWork
            If mThread Is Nothing Then
                mThread = New Thread(AddressOf Loop_) With {.IsBackground = True}
                mThread.SetApartmentState(ApartmentState.STA)
                mThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        Messages.Clear()
        mWork.Add(Sub()
                      Try
                          body()
                      Catch ex As Exception
                          failure = ex
                      Finally
                          Answer = Nothing
                          MessageAnswer = DialogResult.Yes
                          done.Set()
                      End Try
                  End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The form did not finish.")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Loop_()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf AnswerModal
        timer.Start()
        For Each a As Action In mWork.GetConsumingEnumerable()
            a()
        Next
    End Sub

    Private Sub AnswerModal(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse f.Tag Is "answered" Then Continue For
            f.Tag = "answered"
            If Answer IsNot Nothing AndAlso Answer(f) Then Continue For
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(f)))
                f.DialogResult = If(HasButton(f, MessageAnswer), MessageAnswer, DialogResult.OK)
            End If
        Next
    End Sub

    Private Function HasButton(ByVal box As Form, ByVal result As DialogResult) As Boolean
        ' Mono's message box leaves DialogResult unset on its Yes button: it is known by its text.
        Return box.Controls.OfType(Of Button)().Any(Function(b) b.DialogResult = result OrElse b.Text = result.ToString())
    End Function

    ''' <summary>Keeps the form's events going for a moment (focus, validation, bindings).</summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>Presses a toolbar button of a maintenance form by its name, e.g. "tbSave".</summary>
    Public Sub Press(ByVal frm As Form, ByVal buttonName As String)
        Dim bar As ToolStrip = CType(frm.Controls.Find("tbMain", True)(0), ToolStrip)
        bar.Items(buttonName).PerformClick()
        Pump()
    End Sub

    ''' <summary>Clicks a button of the form (or of an open dialog) by its name.</summary>
    Public Sub Click(ByVal frm As Form, ByVal name As String)
        Ctl(Of Button)(frm, name).PerformClick()
        Pump()
    End Sub

    ''' <summary>A control of the form (or of an open dialog) by its name.</summary>
    Public Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Types into a box as a user would: focus, text, then leaving it (Validating).</summary>
    Public Sub Type(ByVal frm As Form, ByVal name As String, ByVal text As String)
        Dim c As Control = Ctl(Of Control)(frm, name)
        c.Focus()
        c.Text = text
        frm.ValidateChildren()
        Pump()
    End Sub

    ''' <summary>Shows a screen the way the main window does and lets it load.</summary>
    Public Function Open(Of T As {Form, New})() As T
        Dim frm As New T
        frm.Show()
        Pump()
        Return frm
    End Function

    ''' <summary>Answers the query dialog: fills the named boxes, then OK.</summary>
    Public Function Query(ByVal ParamArray boxes() As String) As Func(Of Form, Boolean)
        Return Function(d As Form)
                   If Not TypeOf d Is WINBase.QueryFormBase Then Return False
                   For i As Integer = 0 To boxes.Length - 1 Step 2
                       Ctl(Of TextBox)(d, boxes(i)).Text = boxes(i + 1)
                   Next
                   d.DialogResult = DialogResult.OK
                   Return True
               End Function
    End Function
End Module
