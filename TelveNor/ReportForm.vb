''' <summary>
''' Shows a Crystal report preview for whichever criteria dialog created this form. The constructor
''' keeps that dialog, and the Load handler reduces its type name to a short class name and maps it
''' to a report name. It then fills a DataSet through ReportBA or ReportMR, which copy the dialog's
''' criteria into a QBIDDAL.BAReport and ask it for data by report name. Some branches also set
''' formula fields, so they must load the .rpt first; the shared load later skips any report already
''' loaded. The data is bound last, and the report is handed to the CRV viewer.
''' </summary>
Public Class ReportForm

    ''' <summary>
    ''' The dialog whose runtime type selects the report and whose properties supply the criteria;
    ''' read by the Load handler, ReportBA and ReportMR.
    ''' </summary>
    Dim dialogForm As Form

    ''' <summary>
    ''' Only stores the reference; the dialog is read later in the Load handler, so its criteria
    ''' must still be set when the form loads.
    ''' </summary>
    Public Sub New(ByRef currForm As Form)
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定
        dialogForm = currForm

    End Sub

    ''' <summary>
    ''' Leaves dialogForm as Nothing, so the Load handler fails inside its Try and shows the error
    ''' box instead of a report.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定

    End Sub

    Private Sub ReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' 從子視窗名稱取得報表名稱
        Dim MyReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' Everything sits inside this Try, so a failed cast, a missing .rpt file or an unknown
        ' formula field name ends in the message box below instead of escaping the Load event.
        Try

            ' ToString gives the namespace-qualified name, for example "TelveNor.frmQBF110Dlg".
            Dim MyClassName As String = dialogForm.GetType.ToString
            ' Example: for "TelveNor.frmQBF110Dlg" the last dot is at index 8, so Substring(9)
            ' gives "frmQBF110Dlg"; a name with no dot gives -1 and Substring(0) keeps the whole
            ' name.
            Dim myPos As Integer = MyClassName.LastIndexOf(".")
            MyClassName = MyClassName.Substring(myPos + 1)
            ' A dialog type that matches no Case leaves both variables unset, so the shared load
            ' below builds its path from GetReportPath and ".rpt" alone and binds no data.
            Dim strReportName As String
            Dim data As DataSet


            ' Most report names are the class name without "frm" and "Dlg". The exceptions are
            ' frmQBR111Dlg (chosen by PageType), frmQBR403Dlg (QBR403 or QBR404) and
            ' PurchaseStatisticsDialog (QBR100). QBR402, QBR100 and QBR200 get their data from
            ' ReportMR; every other branch uses ReportBA.
            Select Case MyClassName
                Case "frmQBF110Dlg"
                    strReportName = "QBF110"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF120Dlg"
                    strReportName = "QBF120"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF140Dlg"
                    strReportName = "QBF140"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF200Dlg"
                    strReportName = "QBF200"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF210Dlg"
                    strReportName = "QBF210"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF220Dlg"
                    strReportName = "QBF220"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF340Dlg"
                    strReportName = "QBF340"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF350Dlg"
                    strReportName = "QBF350"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF260Dlg"
                    strReportName = "QBF260"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF240Dlg"
                    strReportName = "QBF240"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBF560Dlg"
                    strReportName = "QBF560"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBR110Dlg"
                    strReportName = "QBR110"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBR111Dlg"
                    ' PageType 0 loads QBR111 early so its company header formulas can be filled
                    ' in; 1 and 2 pick QBR112 and QBR113 with no formula changes. Any other value
                    ' leaves strReportName unset. All three layouts get the same criteria from
                    ' ReportBA.
                    Select Case CType(dialogForm, frmQBR111Dlg).PageType
                        Case 0
                            strReportName = "QBR111"
                            MyReport.Load(GetReportPath + strReportName + ".rpt")

                            ' GetParValue reads a stored company setting by its key; each value
                            ' goes into the header only after the quotes are doubled.
                            Dim strParID As QBIDDAL.QBFPar = New QBIDDAL.QBFPar

                            ' Each value is wrapped in single quotes to form a Crystal string
                            ' literal, and any single quote in a stored value is doubled inside
                            ' the literal.
                            MyReport.DataDefinition.FormulaFields("CompanyName").Text = "'" & Replace(strParID.GetParValue("comCompanyName"), "'", "''") & "'"
                            ' The "TEL：" prefix, with its full-width colon, sits inside the quoted
                            ' literal, while the two trailing spaces fall outside the closing
                            ' quote.
                            MyReport.DataDefinition.FormulaFields("Tel").Text = "'" & "TEL：" & Replace(strParID.GetParValue("comTEL"), "'", "''") & "'  "
                            ' Example: a stored address O'Neil Rd becomes the formula text
                            ' 'O''Neil Rd', which Crystal reads as the single string O'Neil Rd.
                            MyReport.DataDefinition.FormulaFields("Address").Text = "'" & Replace(strParID.GetParValue("comAddress"), "'", "''") & "'"

                        Case 1
                            strReportName = "QBR112"
                        Case 2
                            strReportName = "QBR113"
                    End Select
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBR201Dlg"
                    strReportName = "QBR201"
                    data = ReportBA(MyClassName, strReportName)
                Case "frmQBR400Dlg"
                    strReportName = "QBR400"
                    ' The data is fetched before the layout loads; this order is harmless because
                    ' the data is only bound after the Select ends.
                    data = ReportBA(MyClassName, strReportName)
                    With MyReport
                        .Load(GetReportPath + strReportName + ".rpt")
                        ' Sets OrderName to the chosen label as a string literal, and OrderField
                        ' to the column {QBR400.ItemNo} for the item-code option or to the formula
                        ' {@Rate} for the gross-margin option. Any other value leaves both
                        ' formulas as saved in the layout.
                        Select Case CType(dialogForm, frmQBR400Dlg).OrderName
                            Case "品名代號"
                                .DataDefinition.FormulaFields("OrderName").Text = "'品名代號'"
                                .DataDefinition.FormulaFields("OrderField").Text = "{QBR400.ItemNo}"
                            Case "毛利率"
                                .DataDefinition.FormulaFields("OrderName").Text = "'毛利率'"
                                .DataDefinition.FormulaFields("OrderField").Text = "{@Rate}"
                        End Select
                    End With
                Case "frmQBR401Dlg"
                    strReportName = "QBR401"
                    data = ReportBA(MyClassName, strReportName)
                    MyReport.Load(GetReportPath + strReportName + ".rpt")
                    ' When ZeroPrint is True, the formula becomes a Boolean test that is true for
                    ' an item whose quantities sum to zero within its ItemNo group, e.g. rows of 3
                    ' and -3. When it is False, the formula text is emptied.
                    If CType(dialogForm, frmQBR401Dlg).ZeroPrint = True Then
                        MyReport.DataDefinition.FormulaFields("ZeroPrint").Text = "Sum ({QBR401.QTY}, {QBR401.ItemNo}) = 0  "
                    Else
                        MyReport.DataDefinition.FormulaFields("ZeroPrint").Text = ""
                    End If
                Case "frmQBR402Dlg"
                    strReportName = "QBR402"
                    data = ReportMR(MyClassName, strReportName)
                Case "frmQBR403Dlg"
                    ' ReportType 1 selects the QBR404 layout and any other value selects QBR403;
                    ' both get the same criteria from the frmQBR403Dlg case in ReportBA.
                    Dim kind As Integer = CType(dialogForm, frmQBR403Dlg).ReportType
                    If kind = 1 Then
                        strReportName = "QBR404"
                    Else
                        strReportName = "QBR403"
                    End If
                    data = ReportBA(MyClassName, strReportName)
                Case "PurchaseStatisticsDialog"
                    strReportName = "QBR100"
                    data = ReportMR(MyClassName, strReportName)
                    MyReport.Load(GetReportPath + strReportName + ".rpt")

                    Dim str_Condition As String = ""
                    ' ReportType 1 to 3 pick the grouping field name, and anything else, including
                    ' 0, falls back to ItemNo. The name is passed as a quoted string literal, e.g.
                    ' 'BrandNo' for 2, and ReportMR also passes ReportType to the data layer.
                    Select Case CType(dialogForm, PurchaseStatisticsDialog).ReportType
                        Case 1
                            str_Condition = "CategoryNo"
                        Case 2
                            str_Condition = "BrandNo"
                        Case 3
                            str_Condition = "SupplierID"
                        Case Else
                            str_Condition = "ItemNo"
                    End Select
                    MyReport.DataDefinition.FormulaFields("MyGroupString").Text = "'" + str_Condition + "'"
                Case "frmQBR200Dlg"
                    strReportName = "QBR200"
                    data = ReportMR(MyClassName, strReportName)
                    MyReport.Load(GetReportPath + strReportName + ".rpt")

                    Dim str_Condition As String = ""
                    ' Same mapping as the purchase branch except that 3 selects CustomerID instead
                    ' of SupplierID.
                    Select Case CType(dialogForm, frmQBR200Dlg).ReportType
                        Case 1
                            str_Condition = "CategoryNo"
                        Case 2
                            str_Condition = "BrandNo"
                        Case 3
                            str_Condition = "CustomerID"
                        Case Else
                            str_Condition = "ItemNo"
                    End Select
                    MyReport.DataDefinition.FormulaFields("MyGroupString").Text = "'" + str_Condition + "'"

            End Select

            ' Loads the layout only for branches that did not already load it above.
            If Not MyReport.IsLoaded Then MyReport.Load(GetReportPath + strReportName + ".rpt")
            ' Binds the DataSet from ReportBA or ReportMR after the load, so the data attaches to
            ' whichever layout the branch chose.
            MyReport.SetDataSource(data)

            ' The caption is the report preview prefix followed by the calling dialog's own title.
            Me.Text = "報表預覽 - " + dialogForm.Text
            Me.CRV.ReportSource = MyReport
            CRV.Zoom(1)

        Catch ex As Exception
            ' Shows the error text under a report preparation error title; if the failure came
            ' before ReportSource was assigned, the viewer stays empty.
            MessageBox.Show(Err.ToString + vbCrLf + ex.Message, "報表準備錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a BAReport, copies the calling dialog's criteria into it according to className, and
    ''' returns CreateDataSet for strReportName. A className with no Case sends a BAReport with no
    ''' criteria set. Name carries whichever name filter the dialog has, such as customer, supplier,
    ''' category, brand, item, site or expense.
    ''' </summary>
    Private Function ReportBA(ByVal className As String, ByVal strReportName As String) As DataSet

        Dim myReportNo As New QBIDDAL.BAReport

        Select Case className
            Case "frmQBF110Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF110Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF110Dlg).EndID
                    .Name = CType(dialogForm, frmQBF110Dlg).CustomerName
                    .TEL = CType(dialogForm, frmQBF110Dlg).TEL
                    .Mobile = CType(dialogForm, frmQBF110Dlg).Mobile
                    .Email = CType(dialogForm, frmQBF110Dlg).Email
                    .Address = CType(dialogForm, frmQBF110Dlg).Address
                    .RankNo = CType(dialogForm, frmQBF110Dlg).RankNo
                End With
            Case "frmQBF120Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF120Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF120Dlg).EndID
                    .Name = CType(dialogForm, frmQBF120Dlg).SupplierName
                    .TEL = CType(dialogForm, frmQBF120Dlg).TEL
                    .Mobile = CType(dialogForm, frmQBF120Dlg).Mobile
                    .Email = CType(dialogForm, frmQBF120Dlg).Email
                    .Address = CType(dialogForm, frmQBF120Dlg).Address
                End With
            Case "frmQBF140Dlg"
                With myReportNo
                    ' This dialog filters by date range, expense type and amount instead of an ID
                    ' range.
                    .BegDate = CType(dialogForm, frmQBF140Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBF140Dlg).EndDate
                    .Name = CType(dialogForm, frmQBF140Dlg).ExpenseName
                    .ExpenseType = CType(dialogForm, frmQBF140Dlg).ExpenseType
                    .ExpenseAMT = CType(dialogForm, frmQBF140Dlg).ExpenseAMT
                End With
            Case "frmQBF200Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF200Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF200Dlg).EndID
                    .Name = CType(dialogForm, frmQBF200Dlg).CategoryName
                End With
            Case "frmQBF210Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF210Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF210Dlg).EndID
                    .Name = CType(dialogForm, frmQBF210Dlg).BrandName
                End With
            Case "frmQBF220Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF220Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF220Dlg).EndID
                    .Name = CType(dialogForm, frmQBF220Dlg).ItemName
                    .CategoryName = CType(dialogForm, frmQBF220Dlg).CategoryName
                    .BrandName = CType(dialogForm, frmQBF220Dlg).BrandName
                End With
            Case "frmQBF340Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF340Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF340Dlg).EndID
                    .Name = CType(dialogForm, frmQBF340Dlg).SiteName
                    ' The site ID range goes into BegID and EndID, while a separate item-number
                    ' range goes into BegItemNo and EndItemNo.
                    .BegItemNo = CType(dialogForm, frmQBF340Dlg).BegItemNo
                    .EndItemNo = CType(dialogForm, frmQBF340Dlg).EndItemNo
                    .BidQTY = CType(dialogForm, frmQBF340Dlg).BidQTY
                    .NonEnd = CType(dialogForm, frmQBF340Dlg).NonEnd
                End With
            Case "frmQBF350Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF350Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF350Dlg).EndID
                    .Name = CType(dialogForm, frmQBF350Dlg).SiteName
                    .BegItemNo = CType(dialogForm, frmQBF350Dlg).BegItemNo
                    .EndItemNo = CType(dialogForm, frmQBF350Dlg).EndItemNo
                End With
            Case "frmQBF260Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF260Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF260Dlg).EndID
                    .Name = CType(dialogForm, frmQBF260Dlg).SupplierName
                    .BegDate = CType(dialogForm, frmQBF260Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBF260Dlg).EndDate
                    ' ShowStillAP is stored in the shared ChkValue field; the frmQBF240Dlg and
                    ' frmQBR111Dlg cases put ShowHasAR in the same field.
                    .ChkValue = CType(dialogForm, frmQBF260Dlg).ShowStillAP
                End With
            Case "frmQBF560Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF560Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF560Dlg).EndID
                    .Name = CType(dialogForm, frmQBF560Dlg).CustomerName
                    .BegDate = CType(dialogForm, frmQBF560Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBF560Dlg).EndDate
                End With
            Case "frmQBF240Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBF240Dlg).BegID
                    .EndID = CType(dialogForm, frmQBF240Dlg).EndID
                    .Name = CType(dialogForm, frmQBF240Dlg).CustomerName
                    .BegDate = CType(dialogForm, frmQBF240Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBF240Dlg).EndDate
                    .BillState = CType(dialogForm, frmQBF240Dlg).BillState
                    .SiteNo = CType(dialogForm, frmQBF240Dlg).SiteNo
                    .rName = CType(dialogForm, frmQBF240Dlg).rName
                    ' The dialog's rTEL goes into the same TEL field that the customer and
                    ' supplier cases fill.
                    .TEL = CType(dialogForm, frmQBF240Dlg).rTEL
                    .ChkValue = CType(dialogForm, frmQBF240Dlg).ShowHasAR
                    .TranState = CType(dialogForm, frmQBF240Dlg).TranState
                End With
            Case "frmQBR110Dlg"
                With myReportNo
                    .Name = CType(dialogForm, frmQBR110Dlg).CustomerName
                    .BegDate = CType(dialogForm, frmQBR110Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBR110Dlg).EndDate
                    .SiteNo = CType(dialogForm, frmQBR110Dlg).SiteNo
                    .RankNo = CType(dialogForm, frmQBR110Dlg).RankNo
                End With
            Case "frmQBR201Dlg"
                With myReportNo
                    ' For this dialog and the QBR400, QBR401 and QBR403 dialogs, BegID and EndID
                    ' are item numbers, so they go into BegItemNo and EndItemNo instead of BegID
                    ' and EndID.
                    .BegItemNo = CType(dialogForm, frmQBR201Dlg).BegID
                    .EndItemNo = CType(dialogForm, frmQBR201Dlg).EndID
                    .Name = CType(dialogForm, frmQBR201Dlg).CustomerName
                    .BegDate = CType(dialogForm, frmQBR201Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBR201Dlg).EndDate
                    .ItemName = CType(dialogForm, frmQBR201Dlg).ItemName
                End With
            Case "frmQBR400Dlg"
                With myReportNo
                    .BegItemNo = CType(dialogForm, frmQBR400Dlg).BegID
                    .EndItemNo = CType(dialogForm, frmQBR400Dlg).EndID
                    .ItemName = CType(dialogForm, frmQBR400Dlg).ItemName
                    .BegDate = CType(dialogForm, frmQBR400Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBR400Dlg).EndDate
                End With
            Case "frmQBR403Dlg"
                With myReportNo
                    .BegItemNo = CType(dialogForm, frmQBR403Dlg).BegID
                    .EndItemNo = CType(dialogForm, frmQBR403Dlg).EndID
                    .ItemName = CType(dialogForm, frmQBR403Dlg).ItemName
                    .BegDate = CType(dialogForm, frmQBR403Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBR403Dlg).EndDate
                End With
            Case "frmQBR111Dlg"
                With myReportNo
                    ' Here the dialog's ID range is a customer range and goes into BegCustomerID
                    ' and EndCustomerID; these criteria serve QBR111, QBR112 and QBR113 alike.
                    .BegCustomerID = CType(dialogForm, frmQBR111Dlg).BegID
                    .EndCustomerID = CType(dialogForm, frmQBR111Dlg).EndID
                    .Name = CType(dialogForm, frmQBR111Dlg).CustomerName
                    .BegDate = CType(dialogForm, frmQBR111Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBR111Dlg).EndDate
                    .rName = CType(dialogForm, frmQBR111Dlg).rName
                    .TEL = CType(dialogForm, frmQBR111Dlg).rTEL
                    .ChkValue = CType(dialogForm, frmQBR111Dlg).ShowHasAR
                End With
            Case "frmQBR401Dlg"
                With myReportNo
                    .BegItemNo = CType(dialogForm, frmQBR401Dlg).BegID
                    .EndItemNo = CType(dialogForm, frmQBR401Dlg).EndID
                    .ItemName = CType(dialogForm, frmQBR401Dlg).ItemName
                    ' Only an end date is copied; BegDate is never set for this dialog.
                    .EndDate = CType(dialogForm, frmQBR401Dlg).EndDate
                End With
        End Select

        ' The report name, not the dialog, tells the data layer which data set to build, so one
        ' set of criteria can feed either QBR403 or QBR404.
        Dim objReportNoDs As DataSet = myReportNo.CreateDataSet(strReportName)

        Return objReportNoDs
    End Function

    ''' <summary>
    ''' Follows the same pattern as ReportBA for the three dialogs that use it, but builds the data
    ''' through CreateDataSet_MR. ReportType is copied only for the two statistics dialogs.
    ''' </summary>
    Private Function ReportMR(ByVal className As String, ByVal strReportName As String) As DataSet


        Dim myReportNo As New QBIDDAL.BAReport

        Select Case className
            Case "PurchaseStatisticsDialog"
                With myReportNo
                    .BegID = CType(dialogForm, PurchaseStatisticsDialog).BegID
                    .EndID = CType(dialogForm, PurchaseStatisticsDialog).EndID
                    .Name = CType(dialogForm, PurchaseStatisticsDialog).ItemName
                    .CategoryName = CType(dialogForm, PurchaseStatisticsDialog).CategoryName
                    .BrandName = CType(dialogForm, PurchaseStatisticsDialog).BrandName
                    .BegDate = CType(dialogForm, PurchaseStatisticsDialog).BegDate
                    .EndDate = CType(dialogForm, PurchaseStatisticsDialog).EndDate
                    .ReportType = CType(dialogForm, PurchaseStatisticsDialog).ReportType
                End With
            Case "frmQBR200Dlg"
                With myReportNo
                    .BegID = CType(dialogForm, frmQBR200Dlg).BegID
                    .EndID = CType(dialogForm, frmQBR200Dlg).EndID
                    .Name = CType(dialogForm, frmQBR200Dlg).ItemName
                    .CategoryName = CType(dialogForm, frmQBR200Dlg).CategoryName
                    .BrandName = CType(dialogForm, frmQBR200Dlg).BrandName
                    .BegDate = CType(dialogForm, frmQBR200Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBR200Dlg).EndDate
                    .ReportType = CType(dialogForm, frmQBR200Dlg).ReportType
                End With
            Case "frmQBR402Dlg"
                With myReportNo
                    ' QBR402's ID range is an item-number range, as in the other QBR40x dialogs.
                    .BegItemNo = CType(dialogForm, frmQBR402Dlg).BegID
                    .EndItemNo = CType(dialogForm, frmQBR402Dlg).EndID
                    .ItemName = CType(dialogForm, frmQBR402Dlg).ItemName
                    .BegDate = CType(dialogForm, frmQBR402Dlg).BegDate
                    .EndDate = CType(dialogForm, frmQBR402Dlg).EndDate
                End With
        End Select

        ' A className with no Case here sends a BAReport with no criteria set to CreateDataSet_MR.
        Dim objReportNoDs As DataSet = myReportNo.CreateDataSet_MR(strReportName)

        Return objReportNoDs
    End Function

End Class
