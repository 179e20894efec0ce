' Runs the regression form as a small wizard with report tabs. The constructor prepares the form
' in one of two modes: blank data entry, or data loaded from sEZQFile(0). It also hides the tab
' headers and rebinds keys on the data grid. btnNext validates and reads the grid, runs the
' preliminary and correlation calculations, and advances along iTabOrder. Each report button
' recomputes when ProcFlags.RegressAgain is set, checks the shared error flags, fills spdShow or
' builds a graph, and pushes the current tab onto ReturnTab before switching tabs. btnBack returns
' to the top ReturnTab entry, or else to the previous iTabOrder entry, and closing asks to save
' and shuts down Excel.
Imports EZQuantR.EZQ_Common
Imports EZQuantR.EZQ_Common.EZQ_Color
Imports EZQuantR.EZQ_Common.EZQ_Font

Partial Public Class Regress_form
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdOptions As System.Windows.Forms.Button

#Region "Our Own Close Button"
    'close button bug in windows forms: https://support.microsoft.com/en-us/kb/816644

    Protected Overloads Overrides ReadOnly Property CreateParams() As _
                               CreateParams
        Get
            Dim tmpCP As CreateParams = MyBase.CreateParams
            ' OR-ing CP_NOCLOSE_BUTTON into the window class style disables the title-bar close
            ' box. The usual way out is then btnCancel, which sets CloseClicked so FormClosing
            ' asks for confirmation.
            tmpCP.ClassStyle = tmpCP.ClassStyle Or CP_NOCLOSE_BUTTON
            Return tmpCP
        End Get
    End Property
#End Region

    'close button ON change: https://www.youtube.com/watch?v=E285qaL0D7E
    Private CloseClicked As Boolean = False    'used while closing the form

    Friend Sub New()
        Try
            InitializeComponent()            '--> This line holds the key to all form elements
            ' PicBox_Graph is pointed at Image1 so that graph code using PicBox_Graph draws into
            ' this form's picture box.
            PicBox_Graph = Image1
            'hide the tab headers.
            'Tab control shifted by a couple of pixels
            Me.Height = Me.Height - (TabControl.ItemSize.Height - 1)
            ' An item height of 1 collapses the tab headers so the wizard moves only through the
            ' buttons. The line above shrinks the form by the header height less one, so no gap is
            ' left.
            TabControl.ItemSize = New Size(20, 1)
            ' Set to True early; every failure path below sets it back to False so the caller can
            ' tell whether the form is usable.
            EZQforms.FormLoadedOK = True
            ' ReDim to -1 leaves Vbl as an empty array, dropping any variables from a previous
            ' session before data is read.
            ReDim Vbl(-1)
            ' The tab return stack is shared; a form closed away from its first tabs leaves entries.
            ReturnTab(0).Indx = 0
            ' All three "Again" flags start True, so the first Next or report click recomputes
            ' everything. Both save flags start False, so closing an untouched form never prompts.
            With ProcFlags
                .ReadAgain = True
                .CorrAgain = True
                .RegressAgain = True
                .NeedToSave = False
                .OKToSave = False
            End With
            Me.Enabled = True
            ' With no file name the user types data from scratch: one independent variable
            ' (adjustable) and two grid rows.
            If String.IsNullOrEmpty(sEZQFile(0)) Then
                UpDown_NumberIndepedentVars.Value = 1
                UpDown_NumberIndepedentVars.Enabled = True
                spdData_Sheet1.RowCount = 2
            Else
                ' A successful read fills the grid and sets iVarNum, which includes the dependent
                ' variable. For example, iVarNum 3 shows 2 independent variables, locked because
                ' the file fixes the columns.
                If bRead_EZQRegressionFile(sEZQFile(0), spdData_Sheet1) Then
                    UpDown_NumberIndepedentVars.Value = iVarNum - 1
                    UpDown_NumberIndepedentVars.Enabled = False
                    ' Hides the first layout row and edits the labels to drop the "(1 to 5)" range
                    ' and the "Second" step, since that choice is not offered for loaded files.
                    TableLayoutPanel_Tab0.RowStyles(0).Height = 0
                    With lblNumOfIndepVars
                        .Text = .Text.Replace("(1 to 5)", "")
                    End With
                    With lblEdit_1
                        .Text = .Text.Replace("Second, e", "E")
                    End With
                    EZQforms.Main.ToolStripStatusLabel1.Text = sEZQFile(0)
                Else
                    ' A failed read marks the load as failed and leaves before the grid, templates
                    ' and tabs are set up.
                    EZQforms.FormLoadedOK = False
                    Exit Sub
                End If
            End If
            ' Rebinds keys for the focused grid: Delete clears cells, and Ctrl+C/X/V copy, cut and
            ' paste values only.
            Dim myInputMap As FarPoint.Win.Spread.InputMap = spdData.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
            myInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Delete, Keys.None), FarPoint.Win.Spread.SpreadActions.ClearSelectedCellsData)
            myInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.C, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsString)
            myInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.X, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCutDataOnly)     'cut cell data and row or col headers.
            'need these two statements to over-ride
            myInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.V, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteValues)     'overrides drag to fill down
            myInputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Return, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)   'overrides move down after enter key is pressed
            ' Enter is bound again at ancestor level so it also moves right, with wrapping, while
            ' a cell editor inside the grid has focus.
            spdData.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused).Put(New FarPoint.Win.Spread.Keystroke(Keys.Return, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)   'overrides move down after enter key is pressed


            Call EZQ_Common.ApplySpreadTemplate_General(spdShow, spdShow_Sheet1)           'applies to All sheets (Export to EXCEL)
            Call EZQ_Common.ApplySpreadTemplate_General(spdShow_Proj, spdShow_Proj_Sheet1)           'applies to All sheets (Export to EXCEL)
            Call ApplySpreadTemplate_RegressionData(spdData, spdData_Sheet1)
            ' Row headers count from 0 instead of 1.
            spdData_Sheet1.StartingRowNumber = 0
            Call EZQ_Common.SizeRowsAndCols(spdData_Sheet1, True, 1.2, 1.2)
            bPredictionInterval = False
            lblRptType.Text = "DATA"
            sNewWSname = "Data"
            ' Recomputed from the control so both branches above agree. The +1 adds the dependent
            ' variable, so 1 independent variable gives iVarNum 2.
            iVarNum = Convert.ToInt32(UpDown_NumberIndepedentVars.Value) + 1
            giCrvNdx = 0

            'set tab order!
            ReDim iTabOrder(1)
            ' Only tabs 0 and 1 are in the Next/Back sequence; tabs 2 and 4 are reached through
            ' the report buttons.
            iTabOrder(0) = 0
            iTabOrder(1) = 1
            TabControl.SelectTab(iTabOrder(0))
            ' The handler is called directly so its setup runs even when tab 0 is already selected
            ' and no change event fires.
            Call TabControl_SelectedIndexChanged(Me, New System.EventArgs)
            'display the string stored in the Tag property for the form's Text property (which appears in the tool bar)
            Me.Text = CStr(TabControl.SelectedTab.Tag)
            ' Back starts disabled because tab 0 has no predecessor in iTabOrder.
            btnBack.Enabled = False
        Catch ex As Exception
            ' Any exception during construction marks the form as not loaded.
            EZQforms.FormLoadedOK = False
            Call EZQ_Common.Display_Error(ex.Message, Err.Number, "Regress_form_New")           '--> Handle the Error
        End Try
    End Sub

    ''' <summary>
    ''' Applies the shared data-grid template, then adds the header styling used here: an "Item"
    ''' corner cell in the header colour and bold font, with corner and column headers aligned to
    ''' the bottom.
    ''' </summary>
    Private Sub ApplySpreadTemplate_RegressionData(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPSheet As FarPoint.Win.Spread.SheetView)
        Call EZQ_Common.ApplySpreadTemplate_General_Data(FPSpd, FPSheet)
        With FPSheet
            .SheetCorner.DefaultStyle.BackColor = Hdr_Back
            .SheetCorner.Cells(0, 0).Text = "Item"
            .SheetCorner.DefaultStyle.Font = HdrFontBold
            .SheetCorner.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
            .ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        End With
    End Sub

    ''' <summary>
    ''' Acts only on tab 0. Advancing needs the grid to pass ChkSpread1 and ReadDataFromSpread,
    ''' unless ProcFlags.ReadAgain is False, in which case it advances without rereading.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim bOKToAdvance As Boolean = False
        Try
            With EZQforms.RegressForm
                Select Case .TabControl.SelectedIndex
                    Case 0                          'Data value
                        If ProcFlags.ReadAgain Then 'no errors on reading spreadsheet
                            iVarNum = Convert.ToInt32(UpDown_NumberIndepedentVars.Value) + 1
                            ' RegStats keeps its own copy of the variable count, so it is
                            ' refreshed before the data are read.
                            RegStats.iVarNum = iVarNum
                            'expected statistics defined in Class Module CollectSumm 
                            If ChkSpread1(.spdData_Sheet1) Then
                                If ReadDataFromSpread(.spdData_Sheet1) Then
                                    bOKToAdvance = True
                                    ' PrelimCalc runs before CalcCorrCoeffMat; the correlation
                                    ' matrix is only rebuilt while CorrAgain is set.
                                    Call PrelimCalc()
                                    If ProcFlags.CorrAgain Then
                                        Call CalcCorrCoeffMat(True)
                                    End If
                                    ' The curve-choice frame is shown only with one independent
                                    ' variable (iVarNum 2).
                                    If iVarNum <= 2 Then
                                        .fmeChooseCrv.Visible = True
                                    Else
                                        .fmeChooseCrv.Visible = False
                                    End If
                                    'reset the correlation regression coefficient plotting
                                    Dim g As Integer = 1
                                    ' Hides and unchecks checkboxes 1 to 5, matching the
                                    ' five-variable maximum, before the loop below shows those in
                                    ' use.
                                    Do
                                        chkVar(g).Visible = False
                                        chkVar(g).Checked = False
                                        g += 1
                                    Loop Until g > 5
                                    chkVar(0).Text = "Intercept"
                                    chkVar(0).Visible = False               'intercept not avaiable to plot.
                                    ' The intercept stays checked but hidden, so it is always
                                    ' included but cannot be plotted.
                                    chkVar(0).Checked = True
                                    Dim maxcount As Integer = iVarNum - 1
                                    ' One checkbox per independent variable, labelled from Vbl
                                    ' offset by one. For example, iVarNum 3 gives chkVar(1) and
                                    ' chkVar(2) the descriptions of Vbl(2) and Vbl(3).
                                    For g = 1 To maxcount
                                        chkVar(g).Text = Vbl(g + 1).sDesc
                                        chkVar(g).Visible = True
                                        chkVar(g).Checked = True
                                    Next
                                End If
                            End If
                        Else
                            bOKToAdvance = True
                        End If
                    Case Else
                        ' Next does nothing on any tab other than 0.
                        bOKToAdvance = False
                End Select
                If bOKToAdvance Then
                    ' Finds the current tab in iTabOrder and shows the entry after it; from tab 0
                    ' with order {0,1} this shows tab 1.
                    For i As Integer = 0 To iTabOrder.Length - 1
                        If iTabOrder(i) = .TabControl.SelectedIndex Then
                            Call ShowTab(Me, TabControl, btnBack, btnNext, btnCancel, iTabOrder, iTabOrder(i + 1))
                            Exit For
                        End If
                    Next
                End If
            End With
        Catch ex As Exception
            Call EZQ_Common.Display_Error(ex.Message, Err.Number, "RegressForm_BtnNext_Clicked")           '--> Handle the Error
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            ' Slot 0 of ReturnTab holds the number of stacked entries; a positive count means a
            ' report tab was opened through ToTopOfTabStack.
            Dim i As Integer = ReturnTab(0).Indx
            If i > 0 Then
                Call ShowTab(Me, TabControl, btnBack, btnNext, btnCancel, iTabOrder, ReturnTab(i).Indx)
            Else
                ' Without stacked entries, Back steps to the previous iTabOrder entry. The search
                ' starts at 1 because the first tab has no predecessor.
                For i = 1 To iTabOrder.Length - 1
                    If iTabOrder(i) = TabControl.SelectedIndex Then
                        Call ShowTab(Me, TabControl, btnBack, btnNext, btnCancel, iTabOrder, iTabOrder(i - 1))
                        Exit For
                    End If
                Next
            End If
            ' Back on the data step, the report label and default worksheet name are reset to the
            ' data values.
            If CurrentAction_ID() = "reg.data" Then
                lblRptType.Text = "DATA"
                sNewWSname = "Data"
            End If
        Catch ex As Exception
            Call EZQ_Common.Display_Error(ex.Message, Err.Number, "btnBack_Click")           '--> Handle the Error
        End Try
    End Sub

    ''' <summary>
    ''' Pushes a return point: the counter in slot 0 is incremented, then the tab, its title and
    ''' worksheet name are stored at that new slot. From an empty stack (0), the entry goes into
    ''' slot 1.
    ''' </summary>
    Friend Sub ToTopOfTabStack(ByVal CurrentTab As Integer, ByRef TabTitle As String, ByVal WSDefaultName As String)
        Dim TabNdx As Integer
        ReturnTab(0).Indx += 1
        TabNdx = ReturnTab(0).Indx
        ReturnTab(TabNdx).Indx = CurrentTab
        ReturnTab(TabNdx).Title = TabTitle
        ReturnTab(TabNdx).DefaultWSname = WSDefaultName
    End Sub

    Private Sub Regress_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Clears the loaded file name and the status bar so the next form starts in blank
            ' entry mode.
            sEZQFile(0) = String.Empty
            EZQforms.Main.ToolStripStatusLabel1.Text = sEZQFile(0)
            If Not IsNothing(MyExcel) Then          'dim MyExcel as Microsoft.Office.Interop.Excel.Application --> if it doesn't exist this line will produce an error!
                ' With Excel visible, the graph workbook's autorecover copy is removed. Excel is
                ' quit only if no workbooks remain open; otherwise ExcelCleanUp runs and the open
                ' workbooks are left in place.
                If MyExcel.Visible Then
                    Call KillWB_inAutoRecoverPath(MyExcel, GrfHost.sWkBk)
                    If MyExcel.Workbooks.Count = 0 Then
                        MyExcel.DisplayAlerts = False
                        MyExcel.Quit()
                        ReleaseObject(MyExcel.Workbooks)
                        MyExcel = Nothing
                        GC.Collect()
                    Else
                        ExcelCleanUp()
                    End If
                Else
                    ' A hidden Excel instance is only shut down when the graph workbook exists in
                    ' it.
                    If bWorkBookExists(GrfHost.sWkBk, MyExcel) Then
                        Call KillWB_inAutoRecoverPath(MyExcel, GrfHost.sWkBk)
                        MyExcel.DisplayAlerts = False
                        MyExcel.Quit()
                        MyExcel = Nothing
                    End If
                End If
            End If
        Catch
            'no error message, don't complain.
        End Try
    End Sub

    Private Sub Regress_form_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Both flags must be set before saving is offered.
        If ProcFlags.NeedToSave And ProcFlags.OKToSave Then
            If Display_Dialog("Save Data Changes?", "EZ-Quant Regression Analysis", "/Y/n") = Windows.Forms.DialogResult.Yes Then
                Save_EZQ_Regression_File(False)
            End If
        End If
        ' Exit confirmation applies only to closes started by btnCancel. The flag is reset first
        ' so a later close is not treated as one, and answering No cancels the close.
        If CloseClicked Then
            CloseClicked = False
            e.Cancel = (Display_Dialog("Exit regression application?", "EZ-Quant Regression Analysis", "/Y/n") = Windows.Forms.DialogResult.No)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CloseClicked = True
        Me.Close()
    End Sub

    Private Sub btnShowCorrCoeff_Click(sender As Object, e As EventArgs) Handles btnShowCorrCoeff.Click
        Try
            EZQforms.Main.Cursor = Cursors.WaitCursor
            ' The report fills the first sheet of spdShow. Only on success is the return point
            ' pushed and tab 2 shown.
            If bSetCorrCoeffText(spdShow, spdShow.Sheets(0)) Then
                sNewWSname = "Correlation Coefficients"
                ' Text is still the previous tab's title here, so Back can restore it before Text
                ' is overwritten below.
                Call ToTopOfTabStack(TabControl.SelectedIndex, Text, sNewWSname)
                lbl_spdShow.Text = "Data Summary and Correlation Coefficients"
                ' An absolute row height of 0 hides the layout's first row for this report; the
                ' other reports set it to AutoSize.
                TableLayoutPanel_TabOGen.RowStyles(0).SizeType = Windows.Forms.SizeType.Absolute
                TableLayoutPanel_TabOGen.RowStyles(0).Height = 0
                lblRptType.Text = "CORR COEF"
                lblNote_OGenrl.Visible = False
                Text = "Data Summary and Correlation Coefficients"

                TabControl.SelectTab(2)
            End If
        Catch ex As Exception
            Call EZQ_Common.Display_Error(ex.Message, Err.Number, "btnShowCorrCoeff")           '--> Handle the Error
        Finally
            ' Restores the cursor whether or not the report succeeded.
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnShowRegrResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowRegrResults.Click
        Try
            EZQforms.Main.Cursor = Cursors.WaitCursor
            ' Coefficients are recomputed only when flagged. The error checks then run in a fixed
            ' order: singular matrix, general regression error (shows nothing here), precision
            ' loss, then negative R squared.
            If ProcFlags.RegressAgain Then
                Call CalcRegCoeff() 'make standardized coefficent vector
            End If
            If bSingular Then
                Call SingularMessage()
            ElseIf Not bRegressErr Then
                If bCompPrecRegresErr Then
                    Call ComputationPrecisionMessage()
                ElseIf bRegressErrRsq Then
                    Call NegativeRsqMessage()
                Else
                    If bSetRegressResultsText(spdShow, spdShow.Sheets(0)) Then
                        sNewWSname = "Regression Results"
                        Call ToTopOfTabStack(TabControl.SelectedIndex, Text, sNewWSname)
                        ' sEquation supplies the fitted equation text for the heading.
                        lbl_spdShow.Text = "The Equation Fitted by Regression Equation " + sEquation()
                        TableLayoutPanel_TabOGen.RowStyles(0).SizeType = Windows.Forms.SizeType.AutoSize
                        lblNote_OGenrl.Visible = False
                        lblRptType.Text = "REG RESULTS"
                        Text = "Regression Results"
                        TabControl.SelectTab(2)
                    End If
                End If
            End If
        Catch ex As Exception
            Call EZQ_Common.Display_Error(ex.Message, Err.Number, "btnShowRegressResults")           '--> Handle the Error
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnShowGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowGraph.Click
        Try
            Dim sWhichXVar As String = String.Empty
            If ProcFlags.RegressAgain Then
                ' The graph path recomputes and checks errors the same way as the other reports,
                ' but without a wait cursor.
                Call CalcRegCoeff()
            End If

            If bSingular Then
                SingularMessage()
            ElseIf Not bRegressErr Then
                If bCompPrecRegresErr Then
                    Call ComputationPrecisionMessage()
                ElseIf bRegressErrRsq Then
                    Call NegativeRsqMessage()
                ElseIf ChooseGraph(iGraphVar, sWhichXVar) Then  '1) Choose graph independent variable; 2) choose Graph type
                    ' Only the fitted curve is drawn; projection and the other display are
                    ' switched off.
                    bShowCrv = True
                    bShowProj = False
                    bShowProp = False
                    If Graph_Build(sWhichXVar) Then                                '3) build graph
                        ' The graph is built first, then created. The return point is pushed only
                        ' when both succeed.
                        If bCreateGraph() Then
                            sNewWSname = "XLGraph"
                            Call ToTopOfTabStack(TabControl.SelectedIndex, Text, sNewWSname)
                            lblRptType.Text = "GRAPH"
                            ' Tab 4 holds the graph, and Activate brings this form back to the
                            ' front afterwards.
                            TabControl.SelectTab(4)
                            Text = "Graph of fitted equation and data"
                            Activate()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Call EZQ_Common.Display_Error(ex.Message, Err.Number, "btnShowGraph_Click")           '--> Handle the Error
        End Try
    End Sub

    Private Sub btnShowPctDiff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowPctDiff.Click
        Try
            EZQforms.Main.Cursor = Cursors.WaitCursor
            If ProcFlags.RegressAgain Then
                Call CalcRegCoeff()
            End If
            If bSingular Then
                Call SingularMessage()
            ElseIf Not bRegressErr Then
                If bCompPrecRegresErr Then
                    Call ComputationPrecisionMessage()
                ElseIf bRegressErrRsq Then
                    Call NegativeRsqMessage()
                Else
                    ' Fills spdShow with actual against calculated values of the dependent
                    ' variable. On success the note about sorting by double-clicking a column is
                    ' shown.
                    If bSetPctDiffText(spdShow, spdShow.Sheets(0)) Then
                        sNewWSname = "Actual vs Calc"
                        Call ToTopOfTabStack(TabControl.SelectedIndex, Text, sNewWSname)
                        lbl_spdShow.Text = "Actual vs. Calculated Dependent Variables for " + sEquation()
                        TableLayoutPanel_TabOGen.RowStyles(0).SizeType = Windows.Forms.SizeType.AutoSize
                        lblRptType.Text = "PCT DIFF"
                        lblNote_OGenrl.Text = "Double-click on a column to sort by that column's values"
                        lblNote_OGenrl.Visible = True
                        Text = "The Regression Equation's Best Fit to the Data"
                        TabControl.SelectTab(2)
                    End If
                End If
            End If
        Catch ex As Exception
            Call EZQ_Common.Display_Error(ex.Message, Err.Number, "btnShowPctDiff_Click")           '--> Handle the Error
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub

End Class
