' Handles the improvement-curve form's control events: the data grid's context menu, curve-type
' and reference-lot choices, break-point and design-change inputs, work-hour percentages, the
' projection sheet, graphs and toolstrip buttons. The shared value ImpCrv_Inf.AppID ties them
' together: each curve-type or reference-lot option writes it, and later handlers branch on it,
' with 1 and 2 taking the reference-lot path and larger values the regression path. Input handlers
' mostly run a chain: keystroke filter, then TextChanged, then a recompute routine that updates
' derived labels, then label TextChanged clearing fitted statistics. Most handlers check
' IsHandleCreated or Visible first so that events raised while the form is being built do no work.
Imports FarPoint.Win.Spread

Partial Public Class ImpCrv_form
    Inherits System.Windows.Forms.Form

    ' SPREADSHEET EVENTS ========================================================================
    Private Sub spdData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdData.GotFocus
        'set context menu variables
        ContextMenuDataSpread.MenuStrip = ContextMenuSpread
        ' The menu helper is bound to this sheet and its undo manager only while the grid has
        ' focus; LostFocus sets the helper to Nothing, so each GotFocus must rebuild every
        ' property here.
        With ContextMenuDataSpread
            .Sheet = spdData_Sheet1
            .UnDoMgr = spdData.UndoManager
            .AllowAddDeleteRows = True 'enables "add row" and "delete row" options/menu items
            .InsertAfterFirstRow = False
        End With

        ' Runs on focus and again on every selection change, so the menu items always match the
        ' current selection.
        Call ChooseDataEditItems()    'set menu items to help guide user's input
    End Sub

    ''' <summary>
    ''' Anything that reads ContextMenuDataSpread while the grid lacks focus finds Nothing until the
    ''' next GotFocus.
    ''' </summary>
    Private Sub spdData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdData.LostFocus
        'clear Edit menu of item specifically for that spreadsheet
        ContextMenuDataSpread = Nothing
    End Sub

    Private Sub spdData_SelectionChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles spdData.SelectionChanged
        Call ChooseDataEditItems()
    End Sub


    ' CURVE TYPE & DESIGN CHANGE EVENTS =======================================================================================
    Private Sub optCrvtype_CA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCrvtype_CA.CheckedChanged
        ' Checked can change while the form is still being built; waiting for the handle keeps
        ' model setup from running during load.
        If optCrvtype_CA.IsHandleCreated Then
            If optCrvtype_CA.Checked Then
                ' AppID codes set by these options are 3 to 8, one per curve type; 1 and 2 come
                ' only from the reference-lot options further down.
                ImpCrv_Inf.AppID = 3
                SetTabOrder()
                ImprovementModel_ID()
            End If
        End If
    End Sub

    Private Sub optCrvtype_UT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCrvtype_UT.CheckedChanged
        If optCrvtype_UT.IsHandleCreated Then
            If optCrvtype_UT.Checked Then
                ImpCrv_Inf.AppID = 4
                SetTabOrder()
                ImprovementModel_ID()
            End If
        End If
    End Sub

    Private Sub optCrvtype_RI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCrvtype_RI.CheckedChanged
        If optCrvtype_RI.IsHandleCreated Then
            If optCrvtype_RI.Checked Then
                ImpCrv_Inf.AppID = 5
                SetTabOrder()
                ImprovementModel_ID()
            End If
        End If
    End Sub

    Private Sub optCrvtype_PB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCrvtype_PB.CheckedChanged
        If optCrvtype_PB.IsHandleCreated Then
            If optCrvtype_PB.Checked Then
                ImpCrv_Inf.AppID = 6
                ' PB and DC are the only curve types that also reconfigure the break-point and
                ' design-change page, and they do it before the tab order is reset.
                SetSpecsPage_BrkPnt_DesignChange()
                SetTabOrder()
                ImprovementModel_ID()
                ' Like FLE and DC, this branch passes through the Back handler; CA, UT and RI do
                ' not.
                btnBack_Click(sender, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub optCrvtype_FLE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCrvtype_FLE.CheckedChanged
        If optCrvtype_FLE.IsHandleCreated Then
            If optCrvtype_FLE.Checked Then
                ImpCrv_Inf.AppID = 7                          'assign identifier for general linear model
                Call SetTabOrder()
                Call ImprovementModel_ID()

                'new column containing Kth(?) item.
                'make that column visible and keep focus on current cell
                spdData_Sheet1.Columns(spdData_Sheet1.ColumnCount - 1).Visible = True
                ' The extra column is assumed to be the sheet's last column, so a column appended
                ' after it would be the one shown and focused instead.
                spdData_Sheet1.SetActiveCell(0, spdData_Sheet1.ColumnCount - 1)

                btnBack_Click(sender, New System.EventArgs())   'must redo the analysis

                ' FLE is the only branch that sets ReadAgain.
                ProcFlags.ReadAgain = True

            Else
                ' Runs when FLE loses its check because another type was picked, so the last
                ' column is shown only while FLE is selected.
                spdData_Sheet1.Columns(spdData_Sheet1.ColumnCount - 1).Visible = False
            End If
        End If
    End Sub

    Private Sub optCrvtype_DC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCrvtype_DC.CheckedChanged
        If optCrvtype_DC.IsHandleCreated Then
            If optCrvtype_DC.Checked Then
                ImpCrv_Inf.AppID = 8

                SetSpecsPage_BrkPnt_DesignChange()
                SetTabOrder()
                ImprovementModel_ID()

                btnBack_Click(sender, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub DataGridView_Lots_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView_Lots.CellMouseClick
        Try
            ' Row -1, the header, and the final grid row fall to Else. With 5 rows, clicks on rows
            ' 0 to 3 copy column 1 into the break point, and a click on row 4 only selects and
            ' then deselects that cell.
            If e.RowIndex >= 0 And e.RowIndex < DataGridView_Lots.RowCount - 1 Then
                ' Setting the text raises txtBrkPnt.TextChanged, which recomputes the break-point
                ' labels. An empty cell leaves Value as Nothing, and the resulting exception goes
                ' to the Catch below.
                txtBrkPnt.Text = Me.DataGridView_Lots.Rows(e.RowIndex).Cells(1).Value.ToString
            Else
                DataGridView_Lots.Rows(DataGridView_Lots.RowCount - 1).Cells(1).Selected = True
                DataGridView_Lots.Rows(DataGridView_Lots.RowCount - 1).Cells(1).Selected = False
            End If
        Catch ex As Exception
            Call Display_Error(ex.Message, Err.Number, "DataGridView_Lots_CellMouseClick")
        End Try
    End Sub

    Private Sub txtBrkPnt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBrkPnt.KeyPress
        ' Keystrokes are screened against the box's current text before they reach it, so
        ' TextChanged mostly sees numeric text.
        With txtBrkPnt : Call NumericTextInputOnly(.Text, e, True, False) : End With
    End Sub

    Private Sub txtBrkPnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBrkPnt.TextChanged
        Call BreakPoint_DesignChange_Spec_Handler()
    End Sub

    ''' <summary>
    ''' Turns the break-point text into two counts from bBrkPntOK and shows them; unparsable text or
    ''' a rejected break point blanks both labels. Every break-point and work-option control calls
    ''' this, so any change to the specification refreshes the labels.
    ''' </summary>
    Friend Sub BreakPoint_DesignChange_Spec_Handler()
        'add/delete work option
        Dim dLot As Double
        Dim int_alldata As Integer, int_incrdata As Integer
        If Double.TryParse(txtBrkPnt.Text, dLot) Then
            If bBrkPntOK(dLot, int_alldata, int_incrdata) Then
                Me.lblBrkPnt_3.Text = int_alldata.ToString
                Me.lblBrkPnt_4.Text = int_incrdata.ToString
                ' With 3 incremental points the own-slope option is enabled; with 1 it is
                ' unchecked and disabled. Unchecking raises its CheckedChanged, which calls this
                ' routine once more; that pass sets Checked to False again, which does not change
                ' it, so no further event fires.
                If int_incrdata > 1 Then
                    chkOwnSlope_AddedWork.Enabled = True
                Else
                    chkOwnSlope_AddedWork.Checked = False
                    chkOwnSlope_AddedWork.Enabled = False
                End If
            Else
                Me.lblBrkPnt_3.Text = String.Empty
                Me.lblBrkPnt_4.Text = String.Empty
            End If
        Else
            Me.lblBrkPnt_3.Text = String.Empty
            Me.lblBrkPnt_4.Text = String.Empty
        End If

        ' For AppID 8 the design-change query text is refreshed even when the break point failed
        ' to parse.
        If ImpCrv_Inf.AppID = 8 Then
            SetDesChgQueryText()
        End If
    End Sub

    ''' <summary>
    ''' Each work-option toggle below takes the same route, so label values always reflect the
    ''' current combination of options.
    ''' </summary>
    Private Sub chkDeletedWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDeletedWork.CheckedChanged
        If chkDeletedWork.IsHandleCreated Then 'avoid updating lblBrkPoint_3.text when program is loading
            BreakPoint_DesignChange_Spec_Handler()
        End If
    End Sub

    Private Sub chkAddedWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddedWork.CheckedChanged
        If chkAddedWork.IsHandleCreated Then 'avoid updating lblBrkPoint_3.text when program is loading
            BreakPoint_DesignChange_Spec_Handler()
        End If
    End Sub

    Private Sub chkOwnSlope_AddedWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOwnSlope_AddedWork.CheckedChanged
        If chkOwnSlope_AddedWork.IsHandleCreated Then 'avoid updating lblBrkPoint_3.text when program is loading
            BreakPoint_DesignChange_Spec_Handler()
        End If
    End Sub

    Private Sub btnComputeUnChgdWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComputeUnChgdWork.CheckedChanged
        If btnComputeUnChgdWork.IsHandleCreated Then 'avoid updating lblBrkPoint_3.text when program is loading
            BreakPoint_DesignChange_Spec_Handler()
        End If
    End Sub

    Private Sub btnSpecifyUnChgdWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpecifyUnChgdWork.CheckedChanged
        If btnSpecifyUnChgdWork.IsHandleCreated Then 'avoid updating lblBrkPoint_3.text when program is loading
            BreakPoint_DesignChange_Spec_Handler()
        End If
    End Sub

    Private Sub btnComputeAddedWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComputeAddedWork.CheckedChanged
        If btnComputeAddedWork.IsHandleCreated Then 'avoid updating lblBrkPoint_3.text when program is loading
            BreakPoint_DesignChange_Spec_Handler()
        End If
    End Sub

    Private Sub btnSpecifyAddedWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpecifyAddedWork.CheckedChanged
        If btnSpecifyAddedWork.IsHandleCreated Then 'avoid updating lblBrkPoint_3.text when program is loading
            BreakPoint_DesignChange_Spec_Handler()
        End If
    End Sub

    ''' <summary>
    ''' Shows unchanged and added work as percentages of the original work. A missing, zero or
    ''' negative original blanks both labels and also avoids dividing by zero. A bad value in one
    ''' box blanks only its own label.
    ''' </summary>
    Private Sub ShowPctOfOriginalHours()
        Dim sngOrigWork As Single, sngChgdWork As Single
        If Single.TryParse(txtWork_orig.Text, sngOrigWork) And sngOrigWork > 0.0! Then
            If Single.TryParse(txtWork_unchg.Text, sngChgdWork) And sngChgdWork > 0.0! Then
                ' Original 50 and unchanged 20 give 20 / 50 * 100 = 40, shown as "40.00"; 0.25
                ' percent shows as "0.25" because of the 0 before the decimal point.
                lblWorkPct_unchg.Text = (sngChgdWork / sngOrigWork * 100.0!).ToString("##0.00")
            Else
                lblWorkPct_unchg.Text = String.Empty
            End If
            If Single.TryParse(txtWork_added.Text, sngChgdWork) And sngChgdWork > 0.0! Then
                lblWorkPct_added.Text = (sngChgdWork / sngOrigWork * 100.0!).ToString("##0.00")
            Else
                lblWorkPct_added.Text = String.Empty
            End If
        Else
            lblWorkPct_unchg.Text = String.Empty
            lblWorkPct_added.Text = String.Empty
        End If
    End Sub

    Private Sub txtWork_orig_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWork_orig.KeyPress
        ' All three work boxes use the same numeric filter as the break-point box.
        With txtWork_orig : Call NumericTextInputOnly(.Text, e, True, False) : End With
    End Sub

    Private Sub txtWork_unchg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWork_unchg.KeyPress
        With txtWork_unchg : Call NumericTextInputOnly(.Text, e, True, False) : End With
    End Sub

    Private Sub txtWork_added_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWork_added.KeyPress
        With txtWork_added : Call NumericTextInputOnly(.Text, e, True, False) : End With
    End Sub

    Private Sub txtWork_orig_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWork_orig.TextChanged
        ' Any of the three boxes changing recomputes both percentages, since the original value is
        ' the denominator of both.
        Call ShowPctOfOriginalHours()
    End Sub

    Private Sub txtWork_unchg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWork_unchg.TextChanged
        Call ShowPctOfOriginalHours()
    End Sub

    Private Sub txtWork_added_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWork_added.TextChanged
        Call ShowPctOfOriginalHours()
    End Sub

    Private Sub lblWorkPct_unchg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWorkPct_unchg.TextChanged
        ' When a percentage label changes, the improvement-model statistics are cleared, so typing
        ' in any work box invalidates previous fit results through this chain.
        If lblWorkPct_unchg.IsHandleCreated Then ClearImprovementModelStats(-2)
    End Sub

    Private Sub lblWorkPct_added_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWorkPct_added.TextChanged
        If lblWorkPct_added.IsHandleCreated Then ClearImprovementModelStats(-2)
    End Sub


    ' CONTRACTOR PROJECTION & GRAPH EVENTS ================================================================================
    Private Sub chkKtrProj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKtrProj.CheckedChanged
        ' Uses Visible rather than IsHandleCreated, so changes made while the form is hidden are
        ' not acted on.
        If Me.Visible Then
            GetProjText(spdShow_Proj_Sheet1)

            ' bKtrProj is later copied into bShowProp when the projection graph is built.
            bKtrProj = (chkKtrProj.CheckState = CheckState.Checked)
            Call ClearProj_Graph(False, True) 'clear projections

            ' AppID 1 and 2 rebuild the reference-lot projection text; every other AppID rebuilds
            ' the regression projection text.
            Select Case ImpCrv_Inf.AppID
                Case 1, 2 : SetRefLotProjText(spdShow_Proj, spdShow_Proj_Sheet1)
                Case Else : SetRegressProjText(spdShow_Proj, spdShow_Proj_Sheet1)
            End Select

        End If
    End Sub

    Private Sub btnGraphData_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraphData_0.Click
        Call GraphDataOnly()
    End Sub

    Private Sub btnGraphData_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraphData_1.Click
        Call GraphDataOnly()
    End Sub

    ''' <summary>
    ''' Graphs only the raw data and lots. The bShow flags tell Graph_Build which layers to draw, so
    ''' they must be set before it runs.
    ''' </summary>
    Private Sub GraphDataOnly()
        Dim sGphTitle As String
        Try
            bShowDat = True : bShowLots = True : bShowCrv = False : bShowProj = False : bShowProp = False
            sGphTitle = "Lot Data"
            'turn off all else
            If Graph_Build(sGphTitle) Then 'graphing module
                If CreateGraph() Then     'display graph
                    ' Records the current tab, caption and worksheet name before the next two
                    ' lines overwrite them.
                    Call ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname) 'send this form to 
                    sNewWSname = "XLGraph" 'where the "To XL Worksheet" menu option will send the spreadsheet to
                    Me.Text = "Graph of lot data" 'form's caption
                    ' Tab 5 is the graph page; TabControl_SelectedIndexChanged leaves only the XL
                    ' export enabled there.
                    TabControl.SelectTab(5)
                    Me.btnNext.Enabled = False : Me.btnBack.Enabled = True
                End If
            End If

        Catch ex As Exception
            Call Display_Error(ex.Message, Err.Number, "GraphDataOnly")
        Finally
            ' The main form's cursor is reset even if graph building throws.
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGraph_Proj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraph_Proj.Click
        Dim sGphTitle As String

        bShowDat = True
        bShowLots = True  'only happens if too many lots were compressed
        ' The extra-cost projection layer is drawn only when the contractor projection box is
        ' checked.
        bShowCrv = True : bShowProj = True : bShowProp = bKtrProj

        ' Regression models can graph from the fitted data they already have. Reference-lot models
        ' (AppID 1 or 2) first need a one-lot array built from the projection sheet.
        If ImpCrv_Inf.AppID > 2 Then
            sGphTitle = ModelDesc()
            If Graph_Build(sGphTitle) Then 'graphing module
                If CreateGraph() Then     'display graph
                    Call ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname) 'send this form to 
                    sNewWSname = "XLGraph" 'where the "To XL Worksheet" menu option will send the spreadsheet to
                    Me.Text = "Graph of fitted curve, data, and projection(s)" 'form's caption
                    TabControl.SelectTab(5)
                End If
            End If
        Else
            ' ReDim discards any earlier lot data; the single entry is read from fixed cells (rows
            ' 3, 4 and 6 of column 1), so it depends on where SetRefLotProjText places those
            ' values.
            ReDim ICLotData(0)
            With spdShow_Proj_Sheet1
                ICLotData(0).Bgn = CDbl(.Cells(3, 1).Value)
                ICLotData(0).Ennd = CDbl(.Cells(4, 1).Value)
                ICLotData(0).AvgHrs = CDbl(.Cells(6, 1).Value)
            End With

            sGphTitle = ModelDesc()
            If Graph_Build(sGphTitle) Then 'graphing module
                If CreateGraph() Then     'display graph
                    Call ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname) 'send this form to 
                    sNewWSname = "XLGraph" 'where the "To XL Worksheet" menu option will send the spreadsheet to
                    Me.Text = "Graph of reference lot, curve, and projection(s)" 'form's caption
                    TabControl.SelectTab(5)
                    Me.btnNext.Enabled = False : Me.btnBack.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub spdShow_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdShow.CellDoubleClick
        ' Sorting is allowed only while the caption contains "best fit", in any letter case. A
        ' double-click sorts all rows of the sheet in ascending order on the clicked column.
        If Me.Text.ToLower.IndexOf("best fit") >= 0 Then
            Dim SortInf(0) As SortInfo
            SortInf(0) = New SortInfo(e.Column, True)

            With spdShow_Sheet1
                .SortRange(0, 0, .RowCount, .ColumnCount, True, SortInf)
            End With
        End If
    End Sub

    Private Sub Tool_Show_Close_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Close.Click
        ' The Close buttons on the show, projection and graph toolstrips all share the Back
        ' button's logic.
        Call btnBack_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Proj_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Proj_Close.Click
        Call btnBack_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Graph_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Graph_Close.Click
        Call btnBack_Click(sender, New System.EventArgs())
    End Sub

    Private Sub btnSaveForGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveForGraph.Click
        Try
            SaveProjForGraph(spdShow_Proj_Sheet1)
            ' GetLength(1) is the length of the array's second dimension; any nonzero count
            ' converts to True, so both buttons turn on once at least one projection is saved.
            btnViewSaves.Enabled = CBool(dGrafProjSav.GetLength(1))
            btnGraph_Proj.Enabled = CBool(dGrafProjSav.GetLength(1))
        Catch ex As Exception
            Call Display_Error(ex.Message, Err.Number, "btnSaveForGraph_Click")
        End Try
    End Sub

    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        With EZQforms.Main
            ' Tabs 0, 3 and 4 turn all three print items on, and other tabs except 5 turn them all
            ' off. Tab 5 enables only XL and leaves print and preview as the previous tab left
            ' them: coming from tab 0 they stay on, coming from tab 1 they stay off.
            Select Case TabControl.SelectedIndex
                Case 0, 3, 4 'Specifications page
                    .mnuFilePrint.Enabled = True : .mnuFilePrintPreview.Enabled = True : .mnuFilePrintXL.Enabled = True
                Case 5 'Graph page
                    .mnuFilePrintXL.Enabled = True
                Case Else
                    .mnuFilePrint.Enabled = False : .mnuFilePrintPreview.Enabled = False : .mnuFilePrintXL.Enabled = False
            End Select
        End With
    End Sub

    Private Sub cmdOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        Try
            ' Any exception from the options dialog is discarded without a message.
            ShowGraphOptions(Me)
        Catch
        End Try
    End Sub

    Private Sub btnViewSaves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewSaves.Click
        Call ViewClearSavedPoints(Me)
    End Sub

    Private Sub spdShow_Proj_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles spdShow_Proj.Change
        ' Only reference-lot projections check whether the edited cell is one of the four screen
        ' positions in PrjScrn 6 to 9.
        If ImpCrv_Inf.AppID <= 2 Then
            Dim bCellFound As Boolean = False
            If btnSaveForGraph.Visible And btnSaveForGraph.Enabled Then
                For i As Integer = 6 To 9
                    ' The cell matches only when both its column and its row equal the stored
                    ' position; the loop stops at the first match.
                    bCellFound = PrjScrn(i).Col = e.Column And PrjScrn(i).Row = e.Row
                    If bCellFound Then Exit For
                Next
                If bCellFound Then
                    'user has changed an item that can be changed in each of references and curves.
                    'Therefore invalidate any projections that have been saved and temporarily set to
                    'Nothing the .selected property of previously saved rows which has certain influence
                    ' on projections - in particular, the considerations for these changes are (very roughly speaking):
                    ' a.  ( final lot vs. desired average ) in first row that disbands the equivalent unit plot system
                    ' b.  ( per reference values ) at reference break point
                    ' c.  ( per reference values ) by which to determine the expertence slope of anticipated work in added work projections
                    ' d.  ( per reference values) by which to determine the expertence slope of added work in deleted work projections
                    ClearProj_Graph(True, False)
                    ' These buttons are disabled here, but the LeaveCell call below can enable
                    ' Save again at once if bAllowSaveProj_Ref accepts the sheet.
                    With btnSaveForGraph : .Enabled = False : End With : With btnViewSaves : .Enabled = False : End With
                    If btnGraph_Proj.Visible Then btnGraph_Proj.Enabled = False
                End If
            End If
        End If
        ' Called after every edit, matched or not, so the Save button's state tracks the current
        ' cell values; the LeaveCell handler never reads its event argument, so Nothing is
        ' accepted.
        Call spdShow_Proj_LeaveCell(sender, Nothing)
    End Sub

    Private Sub spdShow_Proj_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdShow_Proj.LeaveCell
        With spdShow_Proj
            If .ActiveSheet Is spdShow_Proj_Sheet1 Then
                If btnSaveForGraph.Visible Then
                    If ImpCrv_Inf.AppID <= 2 Then
                        ' Reference-lot and regression projections use different checks to decide
                        ' whether the sheet can be saved.
                        btnSaveForGraph.Enabled = bAllowSaveProj_Ref(spdShow_Proj_Sheet1)
                    Else
                        btnSaveForGraph.Enabled = bAllowSaveProj_Crv(spdShow_Proj_Sheet1)
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub optUnitTheory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUnitTheory.CheckedChanged
        If optUnitTheory.IsHandleCreated Then
            If optUnitTheory.Checked Then
                ' Selecting a reference-lot theory sets AppID and Model to the same code: 2 here,
                ' 1 for cumulative average.
                ImpCrv_Inf.AppID = 2
                ImpCrv_Inf.Model = 2
                lbl_spdShow_Proj.Text = "Unit Theory Improvement Curve, Y = a X^b, " & vbNewLine & "Projection From a Reference Lot"

                ' Saved projections belong to the previous theory, so they are cleared and View
                ' and Graph are disabled below, until something new is saved.
                Call ClearProj_Graph(True, False)
                GetProjText(spdShow_Proj_Sheet1)
                SetRefLotProjText(EZQforms.ImpCrvForm.spdShow_Proj, EZQforms.ImpCrvForm.spdShow_Proj.Sheets(0))

                btnSaveForGraph.Enabled = bAllowSaveProj_Ref(spdShow_Proj_Sheet1)
                btnViewSaves.Enabled = False
                btnGraph_Proj.Enabled = False
            End If
        End If
    End Sub

    Private Sub optCumAvgTheory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCumAvgTheory.CheckedChanged
        If optCumAvgTheory.IsHandleCreated Then
            If optCumAvgTheory.Checked Then
                ImpCrv_Inf.AppID = 1
                ImpCrv_Inf.Model = 1
                lbl_spdShow_Proj.Text = "Cumulative Average Improvement Curve, Y = a X^b, " & vbNewLine & "Projection From a Reference Lot"

                Call ClearProj_Graph(True, False)
                GetProjText(spdShow_Proj_Sheet1)
                SetRefLotProjText(EZQforms.ImpCrvForm.spdShow_Proj, EZQforms.ImpCrvForm.spdShow_Proj.Sheets(0))

                btnSaveForGraph.Enabled = bAllowSaveProj_Ref(spdShow_Proj_Sheet1)
                btnViewSaves.Enabled = False
                btnGraph_Proj.Enabled = False
            End If
        End If
    End Sub

    Private Sub spdShow_Proj_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles spdShow_Proj.SubEditorOpening
        ' Every sub-editor in the projection sheet is cancelled, so its cells can be edited only
        ' in place.
        e.Cancel = True
    End Sub

    Private Sub cmbxDec_Lots_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbxDec_Hours.KeyPress, cmbxDec_Lots.KeyPress
        ' Any key that is not a numeric character, Backspace included, is rejected for both
        ' decimal-place boxes.
        If Not Char.IsNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub cmbxDec_Hours_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxDec_Hours.TextChanged
        If cmbxDec_Hours.IsHandleCreated And cmbxDec_Hours.Visible Then
            ' TryParse writes straight into iDpY; a failed parse sets it to 0 without refreshing
            ' the projection text.
            If Integer.TryParse(cmbxDec_Hours.Text, iDpY) Then Call MakeDecimalPlaceChange()
        End If
    End Sub

    Private Sub cmbxDec_Lots_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxDec_Lots.TextChanged
        If cmbxDec_Lots.IsHandleCreated And cmbxDec_Lots.Visible Then
            ' Same as for hours, using iDpX for the lot values.
            If Integer.TryParse(cmbxDec_Lots.Text, iDpX) Then Call MakeDecimalPlaceChange()
        End If
    End Sub

    Private Sub MakeDecimalPlaceChange()
        ' Both reference-lot options being visible is the test for the reference-lot page;
        ' otherwise the regression projection text is rebuilt.
        If optUnitTheory.Visible And optCumAvgTheory.Visible Then
            GetProjText(spdShow_Proj_Sheet1)
            SetRefLotProjText(EZQforms.ImpCrvForm.spdShow_Proj, EZQforms.ImpCrvForm.spdShow_Proj.Sheets(0))
        Else
            GetProjText(spdShow_Proj_Sheet1)
            SetRegressProjText(spdShow_Proj, spdShow_Proj.Sheets(0))
        End If
    End Sub


    ' TOOLSTRIP EVENTS ==============================================================================================================
    Private Sub Tool_Show_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_ToXL.Click
        ' The toolstrip export, preview and print buttons all reuse the main form's menu handlers,
        ' so both routes share one code path.
        Call EZQforms.Main.mnuFilePrintXL_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Proj_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Proj_ToXL.Click
        Call EZQforms.Main.mnuFilePrintXL_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Graph_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Graph_ToXL.Click
        Call EZQforms.Main.mnuFilePrintXL_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Show_PrtPvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_PrtPvw.Click
        Call EZQforms.Main.mnuFilePrintPreview_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Proj_PrtPvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Proj_PrtPvw.Click
        Call EZQforms.Main.mnuFilePrintPreview_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Show_Prt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Prt.Click
        Call EZQforms.Main.mnuFilePrint_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Proj_Prt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Proj_Prt.Click
        Call EZQforms.Main.mnuFilePrint_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Graph_ToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Graph_ToClipboard.Click
        Try
            ' Clipboard errors are discarded without a message.
            CopyGraphToClipBoard()
        Catch
        End Try
    End Sub

    Private Sub cmdReset_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset_0.Click
        Try
            ' The argument tells the shared reset routine which of the two reset buttons was
            ' pressed.
            Call cmdReset_Click(0)
        Catch
        End Try
    End Sub

    Private Sub cmdReset_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset_1.Click
        Try
            Call cmdReset_Click(1)
        Catch
        End Try
    End Sub

    Private Sub Image1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseDown
        Try
            ' Mouse down and mouse move both go to one routine, which gets the button state and
            ' position from the event arguments; its errors are discarded.
            Graph_MouseDownMove(e)
        Catch
        End Try
    End Sub

    Private Sub Image1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseMove
        Try
            Graph_MouseDownMove(e)
        Catch
        End Try
    End Sub

End Class
