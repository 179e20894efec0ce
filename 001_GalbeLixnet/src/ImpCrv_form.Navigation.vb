Option Strict Off
Option Explicit On

Imports GalbeLix.EZQ_Common
Imports FarPoint.Win.Spread
Imports System.ComponentModel

Partial Public Class ImpCrv_form
    Inherits System.Windows.Forms.Form


#Region "EZ-Quant Improvement Curves Form"
    Friend Sub New()
        MyBase.New()

        Try
            '~~~I broke up the Initialize Function to avoid an error that occurs when there are too many lines of code
            '~~~ in the Initialize.
            InitializeComponent()
            'the following code shows the tabs without the tab headers (it also sets the height of the form accordingly
            Height -= (TabControl.ItemSize.Height - 1)
            ' This must come after the Height change above, which reads the old header height. A
            ' 1-pixel item height hides the tab headers, so tabs change only through code.
            TabControl.ItemSize = New System.Drawing.Size(20, 1)


            ' This is set first, and then cleared if the file read fails or any exception is
            ' caught.
            EZQforms.FormLoadedOK = True
            ' The tab return stack, the projection inputs and the proposal choice are shared; an analysis
            ' left away from its first tab, or from its projection page, leaves entries.
            ReturnTab(0).Indx = 0
            ReDim sProjInput(9)
            bKtrProj = False

            ' ReadAgain is True so the first Next from the data tab always checks and reads the
            ' grid.
            With ProcFlags
                .ReadAgain = True
                .NeedToSave = False
                .OKToSave = False
            End With

            ICStats_Reset.RegressAgain = True
            ICStats_Reset.DateTime = String.Empty

            ' Each AppId value checks at most one of these model options. AppId 1 and 2 check none
            ' of them.
            optCrvtype_CA.Checked = ImpCrv_Inf.AppId = 3
            optCrvtype_UT.Checked = ImpCrv_Inf.AppId = 4
            optCrvtype_RI.Checked = ImpCrv_Inf.AppId = 5
            optCrvtype_FLE.Checked = ImpCrv_Inf.AppId = 7
            optCrvtype_PB.Checked = ImpCrv_Inf.AppId = 6
            optCrvtype_DC.Checked = ImpCrv_Inf.AppId = 8

            'AppId gets set in ProcessForm.cls (before showing this form)
            If ImpCrv_Inf.AppId > 2 Then
                optCumAvgTheory.Visible = False
                optUnitTheory.Visible = False

                If Not String.IsNullOrEmpty(sEZQFile(0)) Then
                    'for Theory or eqn fit, we can share functions bRead_EZQ_ProcEqIncrxFile
                    If bRead_EZQImprovementCurveFile(sEZQFile(0), spdData_Sheet1) Then
                        'show decimal information on main screen
                        cmbxDec_Hours.Text = iDpY.ToString()
                        cmbxDec_Lots.Text = iDpX.ToString()

                        EZQforms.Main.ToolStripStatusLabel1.Text = sEZQFile(0)
                        AddFileToHistory()
                        ShowHistoryList()
                        ReDim PrjScrn(5)

                    Else
                        ' If the file read fails, this returns before the input maps, templates
                        ' and tab order below are set up.
                        EZQforms.FormLoadedOK = False
                        Exit Sub
                    End If
                Else
                    spdData_Sheet1.RowCount = 1
                    ReDim PrjScrn(5)
                    Integer.TryParse(cmbxDec_Lots.Text, iDpX)
                    Integer.TryParse(cmbxDec_Hours.Text, iDpY)
                End If
            Else
                'cumulative average or unit theory - going to next tab will use EZQ_Common function 
                'bRead_EZQImprovementCurveFile, so no reason to do the two step process of going from read
                'next tab to read the data universally, so to make it consistent with the other actions, we needed to 
                ReDim PrjScrn(9)
                optCumAvgTheory.Visible = True
                optUnitTheory.Visible = True
                optCumAvgTheory.Checked = ImpCrv_Inf.AppId = 1
                optUnitTheory.Checked = ImpCrv_Inf.AppId = 2

                ' Integer.TryParse leaves 0 in iDpX or iDpY when the combo text is not an integer.
                Integer.TryParse(cmbxDec_Lots.Text, iDpX)
                Integer.TryParse(cmbxDec_Hours.Text, iDpY)
            End If

            'this overrides the default behavior of delete, ctrl+c (copy), ctrl+x(cut,data only), ctrl+v (values) to
            'make the spreadsheet work the way it's designed to work.
            Dim fpIM As InputMap
            fpIM = spdData.GetInputMap(InputMapMode.WhenFocused)

            fpIM.Put(New Keystroke(Keys.Delete, Keys.None), SpreadActions.ClearSelectedCellsData)
            fpIM.Put(New Keystroke(Keys.C, Keys.Control), SpreadActions.ClipboardCopyAsString)
            fpIM.Put(New Keystroke(Keys.X, Keys.Control), SpreadActions.ClipboardCutDataOnly)
            fpIM.Put(New Keystroke(Keys.V, Keys.Control), SpreadActions.ClipboardPasteValues)
            'changes what enter key on the numeric keypad and the enter key on the normal keyboard do in the spreadsheet.
            fpIM.Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextColumnWrap)
            ' Enter is mapped here too. This covers the case where a cell editor inside the grid
            ' has focus rather than the grid itself.
            fpIM = spdData.GetInputMap(InputMapMode.WhenAncestorOfFocused)
            fpIM.Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextColumnWrap)


            ' Projection-only mode shows only tab 4 and hides Next and Back, so the user never
            ' steps through the data tabs.
            If ImpCrv_Inf.AppId = 1 Or ImpCrv_Inf.AppId = 2 Then
                ApplySpreadTemplate_General(spdShow_Proj, spdShow_Proj.Sheets(0))
                SetTabOrder()
                TabControl.SelectTab(iTabOrder(0))

                Text = "Improvement Curve Projection from a Reference Lot"

                If ImpCrv_Inf.AppId = 1 Then
                    lbl_spdShow_Proj.Text = "Cumulative Average "
                ElseIf ImpCrv_Inf.AppId = 2 Then
                    lbl_spdShow_Proj.Text = "Unit Theory "
                End If
                lbl_spdShow_Proj.Text &= "Improvement Curve, Y = a X^b, " & vbNewLine & "Projection From a Reference Lot"

                Call FormatOutputHeading(lbl_spdShow_Proj)
                sNewWSname = "Projection"
                lblRptType.Text = "PROJ ONLY"
                TabControl.SelectTab(4)
                btnNext.Visible = False
                btnBack.Visible = False
                Me.Enabled = True

                btnGraph_Proj.Enabled = False
                btnSaveForGraph.Enabled = False
                btnViewSaves.Enabled = False

                ClearProj_Graph(True, False)

            Else
                ApplySpreadTemplate_General(spdShow, spdShow_Sheet1)

                ApplySpreadTemplate_General(spdShow_Proj, spdShow_Proj_Sheet1)

                ApplySpreadTemplate_ImpCrvData(spdData, spdData_Sheet1)
                With spdData_Sheet1
                    .StartingRowNumber = 1

                    ' The last data column is used only by AppId 7. spdData_KeyDown skips this
                    ' hidden column when it looks for the end of a row.
                    If ImpCrv_Inf.AppId <> 7 Then
                        .Columns(.ColumnCount - 1).Visible = False
                    End If
                End With

                lblRptType.Text = "DATA"
                sNewWSname = "Data"

                Me.Enabled = True

                SetTabOrder()
                TabControl.SelectTab(iTabOrder(0))

                ' The handler is called directly so its setup runs even when SelectTab did not
                ' change the index and so raised no event.
                TabControl_SelectedIndexChanged(Me, New System.EventArgs())
                btnBack.Enabled = False

                Text = TabControl.SelectedTab.Tag
                ReDim ICStats(20)
                ClearImprovementModelStats(0)
            End If

        Catch ex As Exception

            EZQforms.FormLoadedOK = False
            Display_Error(ex.Message, Err.Number, "ImpCrv_form_Initialize")
        End Try

    End Sub

    Private Sub ImpCrv_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'this runs the code in module1 to identify all the unique curves and indicates which ByRef()
        'changes for each of the required parameters.
        'the code that confirms the integrity of this arrangement is also included in this function.
        Call SetDesignChangeModelIDMatrix()
        Call ImprovementModel_ID()
    End Sub

    ''' <summary>
    ''' The general data template is applied first so the settings below override it.
    ''' </summary>
    Private Sub ApplySpreadTemplate_ImpCrvData(ByRef FPSpd As FpSpread, ByRef FPSheet As SheetView)

        Call ApplySpreadTemplate_General_Data(FPSpd, FPSheet)

        With FPSheet

            .SheetCorner.DefaultStyle.BackColor = EZQ_Color.Hdr_Back

            .SheetCorner.Cells(0, 0).Text = "Lot"
            .SheetCorner.DefaultStyle.Font = EZQ_Font.HdrFontBold
            .SheetCorner.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom

            .Columns(2).BackColor = EZQ_Color.Input_Back_Inactive

            .ColumnHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom

        End With
    End Sub


    ''' <summary>
    ''' iTabOrder lists tab page indexes in the order Next and Back walk them. ReDim without
    ''' Preserve clears earlier entries, so AppId 6 and 8 replace the two-tab order with data, then
    ''' tab 2, then specs (0, 2, 1).
    ''' </summary>
    Private Sub SetTabOrder()
        If ImpCrv_Inf.AppId = 1 Or ImpCrv_Inf.AppId = 2 Then
            ReDim iTabOrder(0)
            iTabOrder(0) = 4

            TabControl.TabPages(iTabOrder(0)).Tag = "Improvement Curve Projection"
        Else
            ReDim iTabOrder(1)
            iTabOrder(0) = 0 'data
            iTabOrder(1) = 1 'specs

            If ImpCrv_Inf.AppId = 6 Then
                'production break
                ReDim iTabOrder(2)
                iTabOrder(0) = 0
                iTabOrder(1) = 2
                iTabOrder(2) = 1

                'I may want a tab for identifying the exact break-points that are appropriate for each lot.
                'It's not absolutely necessary because you can always move the production break until
                'only one lot is affected (or input a lot on the break point itsef), so I may not ever do
                'this, but for now leave it in case I do.
                TabControl.TabPages(iTabOrder(1)).Tag = "Production break specification"

                DataGridView_Lots.Visible = True
                pnl_DesignChangeSpecs.Visible = False
            ElseIf ImpCrv_Inf.AppId = 8 Then
                'design change
                ReDim iTabOrder(2)
                iTabOrder(0) = 0
                iTabOrder(1) = 2
                iTabOrder(2) = 1

                'I may want a tab for identifying the exact break-points that are appropriate for each lot.
                'It's not absolutely necessary because you can always move the production break until
                'only one lot is affected (or input a lot on the break point itsef), so I may not ever do
                'this, but for now leave it in case I do.
                TabControl.TabPages(iTabOrder(1)).Tag = "Design change specifications"

                DataGridView_Lots.Visible = True
                pnl_DesignChangeSpecs.Visible = True
            End If
        End If
    End Sub

#Region "Button Controls"
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Dim bProceed As Boolean = False
        Try
            With EZQforms.ImpCrvForm
                Select Case .TabControl.SelectedIndex
                    Case 0 'Data to specs
                        ' ReadAgain is set by the constructor and by every grid edit. When it is
                        ' False, the grid is not checked or read again.
                        If ProcFlags.ReadAgain Then
                            bProceed = CheckData(EZQforms.ImpCrvForm.spdData_Sheet1) 'also identifies lots w/lowest % with 1 pt
                            If bProceed Then
                                bProceed = ReadDataFromSpread(EZQforms.ImpCrvForm.spdData_Sheet1)

                                ' Each step runs only if the previous one passed. A False result
                                ' leaves the user on the current tab.
                                If bProceed Then bProceed = PrelimCalc()

                                If ImpCrv_Inf.AppId = 6 Or ImpCrv_Inf.AppId = 8 Then
                                    SetSpecsPage_BrkPnt_DesignChange()
                                End If
                            End If
                        Else
                            'nothing changed from previous to next
                            bProceed = True
                        End If

                    ' With bProceed False, Next never leaves tab 1.
                    Case 1 'specs no longer does anything
                        bProceed = False

                    Case 2 'production break or design change
                        bProceed = AdvanceTo_Break_DesignChange(True)

                    Case Else  'shouldn't happen
                        bProceed = False
                End Select

                If bProceed Then
                    ' This finds where the current tab sits in iTabOrder and moves to the entry
                    ' after it.
                    For Indx As Integer = 0 To iTabOrder.Length - 1
                        If iTabOrder(Indx) = .TabControl.SelectedIndex Then
                            ShowTab(Me, TabControl, .btnBack, .btnNext, .btnCancel, iTabOrder, iTabOrder(Indx + 1))
                            Exit For
                        End If
                    Next
                End If

            End With

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ImpCrvForm_BtnNext_Clicked")
        End Try
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Try
            ' The projection sheet text is captured before leaving either projection screen.
            If CurrentAction_ID() = "imp.projection" Or CurrentAction_ID() = "imp.projection_only" Then
                GetProjText(spdShow_Proj_Sheet1)
            End If

            ' ReturnTab(0).Indx holds the stack depth. When it is above 0, Back returns to the tab
            ' recorded on top of the stack instead of the previous entry in iTabOrder.
            Dim iAdvanceTo As Integer = ReturnTab(0).Indx
            If iAdvanceTo > 0 Then
                ShowTab(Me, TabControl, btnBack, btnNext, btnCancel, iTabOrder, ReturnTab(iAdvanceTo).Indx)
            Else
                ' The loop starts at 1 because the first tab in the order has no previous tab.
                For Indx As Integer = 1 To iTabOrder.Length - 1
                    If iTabOrder(Indx) = TabControl.SelectedIndex Then
                        ShowTab(Me, TabControl, btnBack, btnNext, btnCancel, iTabOrder, iTabOrder(Indx - 1))
                        Exit For
                    End If
                Next
            End If

            If CurrentAction_ID() = "imp.data" Then
                lblRptType.Text = "DATA"
                sNewWSname = "Data"
            End If

        Catch ex As Exception
            Call Display_Error(ex.Message, Err.Number, "btnBack_Click")
        End Try

    End Sub

    '    SWITCHING FORM DISPLAYS
    Friend Sub ToTopOfTabStack(CurrentTab As Integer, ByRef TabTitle As String, WSDefaultName As String)
        Dim Indx As Integer
        ReturnTab(0).Indx += 1
        Indx = ReturnTab(0).Indx

        ReturnTab(Indx).Indx = CurrentTab
        ReturnTab(Indx).Title = TabTitle
        ReturnTab(Indx).DefaultWSname = WSDefaultName

    End Sub
    
#End Region

#Region "FORM CLOSING LOGIC"
    Private Sub ImpCrv_form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim msg As String
        Dim title As String
        Dim msgStyle As String

        ' The prompt needs both flags. Any grid edit clears OKToSave, so after an edit the save
        ' prompt shows only once OKToSave is set True again.
        If ProcFlags.NeedToSave And ProcFlags.OKToSave Then
            msg = "Save Data Changes?"
            title = "EZ-Quant Improvement Curves"
            msgStyle = "/Y/n"

            ' The save happens before the exit question, so it stands even if the user then
            ' chooses not to exit.
            If Display_Dialog(msg, title, msgStyle) = DialogResult.Yes Then
                Save_EZQ_ImprovementCurve_File(False)
            End If
        End If

        ' Only the Cancel button asks for exit confirmation. The flag is reset first so a later
        ' close by other means does not ask again. Answering No cancels the close.
        If CloseClicked Then
            CloseClicked = False
            msg = "Exit improvement curve application?"
            title = "EZ-Quant Improvement Curves"
            msgStyle = "/Y/n"

            e.Cancel = Display_Dialog(msg, title, msgStyle) = DialogResult.No
        End If
    End Sub
    Friend CloseClicked As Boolean = False  '~~~I declared this here so that I can convert the "End"
    '~~~ commands in the code into Me.Close() commands.  Me.Close() command would not
    '~~~ allow me to exit from the same sub that contained it. If it were the only
    '~~~ command in the sub, then the Me.Close() would call the Form_Terminate event,
    '~~~ which contains the End command.
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CloseClicked = True
        Me.Close()
    End Sub
#End Region

#Region "OTHER SCREEN"
    'CHECKS TO SEE IF CURVE TYPE WAS SELECTED
    Private Function CurveSelected() As Boolean
        ' Only the six fit-model options count. The two theory options never satisfy this check.
        If optCrvtype_UT.Checked Or optCrvtype_CA.Checked Or optCrvtype_RI.Checked Or optCrvtype_PB.Checked Or optCrvtype_FLE.Checked Or optCrvtype_DC.Checked Then
            CurveSelected = True
        Else
            Call Display_Dialog("A curve or model must be selected.", " ", "/O")
            CurveSelected = False
        End If
    End Function

#End Region





#End Region

#Region "TABLE OF CONTENT TAB"

    Private Sub btnShowRegrResults_Click(sender As Object, e As EventArgs) Handles btnShowRegrResults.Click
        Try
            If CurveSelected() Then
                If CalcCrv() Then
                    If SetRegressResultsText(spdShow, spdShow.Sheets(0)) Then
                        sNewWSname = "Curve Stats"

                        ' The stack push happens before Text changes, so Back can restore the
                        ' earlier title and worksheet name.
                        ToTopOfTabStack(TabControl.SelectedIndex, Text, sNewWSname)

                        lbl_spdShow.Text = ModelDesc()
                        TableLayoutPanel_TabOGen.RowStyles(0).SizeType = SizeType.AutoSize
                        lblRptType.Text = "REG RESULTS"
                        lblNote_OGenrl.Visible = False
                        Text = "Curve Fit Results"
                        ' Tab 3 is shared by the regression results and the actual-vs-calculated
                        ' table.
                        TabControl.SelectTab(3)
                    End If
                End If
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnShowRegrResults_Click")
        End Try

    End Sub

    Private Sub btnShowGraph_Click(sender As Object, e As EventArgs) Handles btnShowGraph.Click
        Dim ModelHdr As String

        Try
            If CurveSelected() Then
                If CalcCrv() Then
                    ' The graph shows data, lots and the curve, and leaves the projection and
                    ' bShowProp layers off.
                    bShowDat = True
                    bShowLots = True
                    bShowCrv = True
                    bShowProj = False
                    bShowProp = False

                    ModelHdr = ModelDesc()

                    If Graph_Build(ModelHdr) Then
                        If CreateGraph() Then
                            sNewWSname = "XLGraph"

                            ToTopOfTabStack(TabControl.SelectedIndex, Text, sNewWSname)
                            lblRptType.Text = "GRAPH"
                            Text = "Graph of Curve and Lot Data"

                            TabControl.SelectTab(5)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnShowGraph_Click")
        End Try

    End Sub

    Private Sub btnShowPctDiff_Click(sender As Object, e As EventArgs) Handles btnShowPctDiff.Click
        Try
            If CurveSelected() Then
                ' The wait cursor is set before the calculation. Finally restores it even when an
                ' exception is raised.
                EZQforms.Main.Cursor = Cursors.WaitCursor
                If CalcCrv() Then
                    If SetPctDiffText(spdShow, spdShow.Sheets(0)) Then
                        sNewWSname = "Actual vs Calc"
                        ToTopOfTabStack(TabControl.SelectedIndex, Text, sNewWSname)

                        If ImpCrv_Inf.Model = 1 Then
                            lbl_spdShow.Text = "Actual vs. Derived Calculated Dependent Variables, " & ModelDesc()
                        Else
                            lbl_spdShow.Text = "Actual vs. Calculated Dependent Variables, " & ModelDesc()
                        End If
                        TableLayoutPanel_TabOGen.RowStyles(0).SizeType = SizeType.AutoSize
                        lblRptType.Text = "PCT DIFF"
                        lblNote_OGenrl.Text = "Double-click on a column to sort by that column's values"
                        lblNote_OGenrl.Visible = True
                        Text = "Improvement Curve's Best Fit to Production Data"
                        TabControl.SelectTab(3)
                    End If
                End If
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnShowPctDiff_Click")
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnProj_Click(sender As Object, e As EventArgs) Handles btnProj.Click

        Try
            If CurveSelected() Then
                If CalcCrv() Then
                    chkKtrProj.Enabled = True
                    btnGraph_Proj.Visible = True
                    btnSaveForGraph.Visible = True
                    btnViewSaves.Visible = True

                    ' Graphing and viewing saved projections are enabled only when dGrafProjSav
                    ' holds at least one saved column.
                    btnGraph_Proj.Enabled = UBound(dGrafProjSav, 2) >= 0
                    btnViewSaves.Enabled = UBound(dGrafProjSav, 2) >= 0

                    If bKtrProj Then
                        chkKtrProj.CheckState = CheckState.Checked
                    Else
                        chkKtrProj.CheckState = CheckState.Unchecked
                    End If

                    If SetRegressProjText(spdShow_Proj, spdShow_Proj.Sheets(0)) Then
                        sNewWSname = "Projection"
                        ToTopOfTabStack(TabControl.SelectedIndex, Text, sNewWSname)
                        lblRptType.Text = "PROJ"

                        ' Model numbers up to 6 are curves. Higher numbers are design change
                        ' models, and the headings follow that split.
                        If ImpCrv_Inf.Model <= 6 Then
                            Text = "Improvement Curve Projection"
                            lbl_spdShow_Proj.Text = "Projection From an Estimated Curve, " & ModelDesc()
                        Else
                            Text = "Improvement Model Projection"
                            lbl_spdShow_Proj.Text = "Projection From an Estimated Design Change Model, " & ModelDesc()
                        End If

                        FormatOutputHeading(lbl_spdShow_Proj)

                        TabControl.SelectTab(4)

                        ' Whether the shown projection can be saved for graphing depends on the
                        ' projection sheet just filled.
                        btnSaveForGraph.Enabled = bAllowSaveProj_Crv(spdShow_Proj.Sheets(0))
                    End If
                End If
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnProj_Click")
        End Try
    End Sub

#End Region

#Region "spdDATA"

    ''' <summary>
    ''' Tab or Enter in the last visible cell of the last row adds a row, so data entry can go on
    ''' without the context menu.
    ''' </summary>
    Private Sub spdData_KeyDown(sender As Object, e As KeyEventArgs) Handles spdData.KeyDown

        Try
            With spdData.ActiveSheet
                Dim LastCol As Integer = .ColumnCount - 1

                ' The hidden last column, used only outside AppId 7, must not count as the end of
                ' a row.
                If Not .Columns(LastCol).Visible Then LastCol -= 1

                If .ActiveColumnIndex = LastCol And .ActiveRowIndex = .RowCount - 1 Then
                    If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Then .RowCount += 1
                End If
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "spdData_KeyDown")
        End Try
    End Sub

    Private Sub spdData_PrintPreviewShowing(sender As Object, e As PrintPreviewShowingEventArgs) Handles spdData.PrintPreviewShowing
        Try
            Call PrintPreviewSettings_Handler(Me, e)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Any cell change marks the data unsaved, blocks the close-time save prompt and forces the
    ''' next Next to check and read the grid again.
    ''' </summary>
    Private Sub spdData_Change(sender As Object, e As ChangeEventArgs) Handles spdData.Change
        Try
            ProcFlags_SetOnDataChange()
        Catch
        End Try
    End Sub
    Private Sub ProcFlags_SetOnDataChange()
        With ProcFlags
            .NeedToSave = True
            .OKToSave = False
            .ReadAgain = True
        End With
    End Sub
#End Region


#Region "CONTEXT MENU CONTROL"

    ''' <summary>
    ''' The shared context menu helper is rebound to the data grid on every opening. The menu is
    ''' cancelled when there is no selection and nothing to undo or redo.
    ''' </summary>
    Private Sub ContextMenuSpread_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuSpread.Opening
        'ties the context menu to the spread that triggered it.  It's called when the right mouse button is clicked over a spread.
        With ContextMenuDataSpread
            .MenuStrip = ContextMenuSpread
            .Sheet = spdData_Sheet1
            .UnDoMgr = spdData.UndoManager

            .AllowAddDeleteRows = True
            .InsertAfterFirstRow = False

            If .Sheet.SelectionCount > 0 Or .UnDoMgr.CanUndo Or .UnDoMgr.CanRedo Then
                PrepareContextMenu()
            Else
                e.Cancel = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each menu item routes through ContextMenuActionHandler by action name. These strings must
    ''' match the names it recognizes.
    ''' </summary>
    Private Sub DeleteRows_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteRows_ToolStripMenuItem.Click
        ContextMenuActionHandler("deleterows")
    End Sub


    Private Sub InsertRows_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertRows_ToolStripMenuItem.Click
        ContextMenuActionHandler("insertrows")
    End Sub

    Private Sub Delete_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Delete_ToolStripMenuItem.Click
        ContextMenuActionHandler("delete")
    End Sub

    Private Sub Cut_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Cut_ToolStripMenuItem.Click
        ContextMenuActionHandler("cut")
    End Sub

    Private Sub Copy_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Copy_ToolStripMenuItem.Click
        ContextMenuActionHandler("copy")
    End Sub
    Private Sub Paste_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Paste_ToolStripMenuItem.Click
        ContextMenuActionHandler("paste")
    End Sub

    Private Sub Undo_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Undo_ToolStripMenuItem.Click
        ContextMenuActionHandler("undo")
    End Sub

    Private Sub Redo_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Redo_ToolStripMenuItem.Click
        ContextMenuActionHandler("redo")
    End Sub
#End Region

End Class
