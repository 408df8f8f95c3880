''' <summary>
''' What a SingleFormBase form is doing. There are five modes; the other names are the words the
''' forms use for them, each set equal to the mode its form uses it for.
''' </summary>
Public Enum FormActionMode
    ''' <summary>Records shown, nothing in hand: the mode every action starts from and ends in.</summary>
    Browse = 0
    ''' <summary>Data being loaded: the first load, and the query dialog with its reload.</summary>
    Query = 1
    ''' <summary>A new record is being entered.</summary>
    Add = 2
    ''' <summary>The current record (and its detail lines) is being edited.</summary>
    Modify = 3
    ''' <summary>The current record is being deleted.</summary>
    Delete = 4

    ' Browse: the modes each form leaves out of its checks beside its query and delete names.
    None = Browse           ' frmQBF560
    Undefined = Browse      ' frmQBF110
    [ReadOnly] = Browse     ' frmQBF100
    Display = Browse        ' frmQBF200
    BrowseMode = Browse     ' frmQBF260
    UnAction = Browse       ' frmQBF220
    eView = Browse          ' frmQBF210
    eSingleFunc = Browse    ' frmQBF130 ("已開啟")
    eReadOnly = Browse      ' frmQBF240
    eReadRecExist = Browse  ' frmQBF240: an existing record shown

    ' Query
    Init = Query            ' frmQBF120, frmQBF220: the load the form starts with
    InquireInit = Query     ' frmQBF120
    Inquiry = Query         ' frmQBF560
    QueryData = Query       ' frmQBF200
    QueryMode = Query       ' frmQBF260
    SearchMode = Query      ' frmQBF260
    eInquiry = Query        ' frmQBF130
    eSearchMode = Query     ' frmQBF210
    eFindMode = Query       ' frmQBF240
    Lookup = Query          ' frmQBF350: no transfer while the query runs
    Print = Query           ' frmQBF240: with Browse and GiveUp, the modes with no pickers

    ' Add: the mode in which a code is not compared with the row's stored code.
    AddNew = Add            ' frmQBF110
    AddMode = Add           ' frmQBF140, frmQBF260
    Insert = Add            ' frmQBF200
    eAdd = Add              ' frmQBF130
    eAppendMode = Add       ' frmQBF210
    eAfterAdd = Add         ' frmQBF240
    Audit = Add             ' frmQBF240 (txBillNo_Validating)
    FinishUp = Add          ' frmQBF240: with Edit, the modes the stage buttons work in

    ' Modify
    Edit = Modify           ' frmQBF120, frmQBF240

    ' Delete
    Remove = Delete         ' frmQBF100, frmQBF220
    eCheckMode = Delete     ' frmQBF210
    eGridEdit = Delete      ' frmQBF130: in its list of modes with no code check
    GiveUp = Delete         ' frmQBF240
End Enum

''' <summary>
''' The toolbar buttons a form can hide with InitButtonHide, in toolbar order. XLS, BtnExcel and
''' cmdViewExcel are the one Excel button. 6 (frmQBF240) is Add and Modify.
''' </summary>
<Flags()> _
Public Enum ButtonType
    Query = 1
    Add = 2
    Modify = 4
    Remove = 8
    Save = 16
    XLS = 32
    BtnExcel = XLS
    cmdViewExcel = XLS
    EMAIL = 64
    Queue = 128
    cmdNext = 256
End Enum

''' <summary>The action-mode names frmQBF340 uses.</summary>
Public Module SharedFunction
    Public Const glbEnuActionModeBrowse As FormActionMode = FormActionMode.Browse
    Public Const glbEnuActionModeSearch As FormActionMode = FormActionMode.Query
    Public Const glbEnuActionModeAdd As FormActionMode = FormActionMode.Add
    Public Const glbEnuActionModeUpdate As FormActionMode = FormActionMode.Modify
    Public Const glbEnuActionModeDelete As FormActionMode = FormActionMode.Delete
End Module
