' Event handlers for the regression form's controls: running a projection from the fitted
' equation, editing the input spreadsheet, its context menu, saving projected points and graphing
' them, and keeping the main form's print menus in step with the selected tab. Edits to the data
' grid raise the ProcFlags stale flags, and btnProj_Click reads RegressAgain to decide whether
' CalcRegCoeff must run again. The projection checkboxes write bPredictionInterval and bKtrProj,
' then re-read and rewrite the projection sheet. Saved points accumulate in dGrafProjSav, whose
' second-dimension upper bound decides whether the graph and view buttons are enabled. Tab
' switches record the current tab with ToTopOfTabStack before sNewWSname is changed.
Imports FarPoint.Win.Spread.CellType

Partial Public Class Regress_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the projection tab only when no error flag is set after the optional recompute.
    ''' Singular, general, precision and negative R-squared errors are tested in that order, so only
    ''' the first raised flag produces a message.
    ''' </summary>
    Private Sub btnProj_Click(sender As Object, e As EventArgs) Handles btnProj.Click
        Dim sCaption As String

        Try
            EZQforms.Main.Cursor = Cursors.WaitCursor

            ' CalcRegCoeff must run before the flag tests below, because it is what sets them;
            ' testing first would act on the previous run's flags.
            If ProcFlags.RegressAgain Then CalcRegCoeff()
            If bSingular Then 'singular matrix in precomputations
                SingularMessage()
            ElseIf bRegressErr Then 'other regression errors
                ' do nothing -- prior error messages called in computation
            ElseIf bCompPrecRegresErr Then
                ComputationPrecisionMessage()
            ElseIf bRegressErrRsq Then 'R-sqred error - occurs when ssresid is large relative to sstot
                NegativeRsqMessage()
            Else
                chkPredIntvl.Enabled = True 'leave enabled after first pass, if you don't the radio buttons don't hide - a windows bug
                chkKtrProj.Enabled = True
                btnGraph_Proj.Visible = True
                btnSaveForGraph.Visible = True
                btnViewSaves.Visible = True
                ' The buttons are enabled only when dGrafProjSav's second dimension has an upper
                ' bound above 0; an upper bound of 0 leaves both disabled.
                btnGraph_Proj.Enabled = UBound(dGrafProjSav, 2) > 0
                btnViewSaves.Enabled = UBound(dGrafProjSav, 2) > 0

                ' Setting CheckState here raises the CheckedChanged handlers, which return at once
                ' while the form is hidden and otherwise re-read and rewrite the projection sheet.
                If bPredictionInterval Then
                    chkPredIntvl.CheckState = CheckState.Checked
                Else
                    chkPredIntvl.CheckState = CheckState.Unchecked
                End If

                If bKtrProj Then
                    chkKtrProj.CheckState = CheckState.Checked
                Else
                    chkKtrProj.CheckState = CheckState.Unchecked
                End If
                ' The tab switch and caption changes happen only when the projection sheet was
                ' filled successfully; on False the current tab stays as it is.
                If bSetRegressProjText(spdShow_Proj, spdShow_Proj.Sheets(0)) Then
                    sNewWSname = "Projection"

                    sCaption = Text
                    ToTopOfTabStack(TabControl.SelectedIndex, sCaption, sNewWSname)
                    Text = sCaption
                    lblRptType.Text = "PROJ"
                    Text = "Using the Regression Equation"

                    lbl_spdShow_Proj.Text = "Projecting with the Regression Equation " +
                                            sEquation()
                    ' Index 3 is the projection tab, for which TabControl_SelectedIndexChanged
                    ' enables all three print menu items.
                    TabControl.SelectTab(3)

                End If
            End If
            ' Exit Sub inside Try still runs the Finally block, so the wait cursor is reset on
            ' this path as well.
            Exit Sub
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnProj_Click")
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' iVarNum is the independent-variable count plus one, and the last visible column is index
    ''' iVarNum - 1. For example, a count of 2 gives iVarNum 3 and visible columns 0 to 2, so Tab or
    ''' Enter in column 2 of the last row adds a new row.
    ''' </summary>
    Private Sub spdData_KeyDown(sender As Object, e As KeyEventArgs) Handles spdData.KeyDown
        Try
            iVarNum = Convert.ToInt32(UpDown_NumberIndepedentVars.Value) + 1

            With spdData.ActiveSheet
                If .ActiveColumnIndex = iVarNum - 1 And .ActiveRowIndex = .RowCount - 1 Then
                    If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Then
                        .RowCount += 1
                    End If
                End If
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "spdData_KeyDown")
        End Try
    End Sub

    ''' <summary>
    ''' The trimmed text saved here is compared in the LostFocus handler, so only a real change to
    ''' the value sets bSizeSpread.
    ''' </summary>
    Private Sub txtNumVar_GotFocus(sender As Object, e As EventArgs) Handles txtNumVar.GotFocus
        Try
            sOldVal = txtNumVar.Text.Trim
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtNumVar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumVar.KeyPress
        Try

            ' Digits and control characters such as Backspace are let through; any other keystroke
            ' is marked handled and never reaches the box.
            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only flags that the grid needs resizing; the resize itself is not done here.
    ''' </summary>
    Private Sub txtNumVar_LostFocus1(sender As Object, e As EventArgs) Handles txtNumVar.LostFocus
        Try

            If txtNumVar.Text.Trim <> sOldVal Then
                bSizeSpread = True
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The IsHandleCreated guard skips ChooseCrv while the control has no window handle yet, such
    ''' as when Checked is set during form construction. A RadioButton raises CheckedChanged both
    ''' when it is checked and when it is cleared, so switching options calls ChooseCrv for the old
    ''' index and for the new one.
    ''' </summary>
    Private Sub optCrvType_0_CheckedChanged(sender As Object, e As EventArgs) Handles optCrvType_0.CheckedChanged
        Try
            If optCrvType_0.IsHandleCreated Then ChooseCrv(0)
        Catch
        End Try
    End Sub

    Private Sub optCrvType_1_CheckedChanged(sender As Object, e As EventArgs) Handles optCrvType_1.CheckedChanged
        Try
            If optCrvType_1.IsHandleCreated Then ChooseCrv(1)
        Catch
        End Try
    End Sub

    Private Sub optCrvType_2_CheckedChanged(sender As Object, e As EventArgs) Handles optCrvType_2.CheckedChanged
        Try
            If optCrvType_2.IsHandleCreated Then ChooseCrv(2)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same guarded pattern as the curve options, passing the checkbox's suffix as the index; it
    ''' runs on both checking and clearing.
    ''' </summary>
    Private Sub chkIndVar_0_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndVar_0.CheckedChanged
        Try
            If chkIndVar_0.IsHandleCreated Then chkIndVar_Click(0)
        Catch
        End Try
    End Sub

    Private Sub chkIndVar_1_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndVar_1.CheckedChanged
        Try
            If chkIndVar_1.IsHandleCreated Then chkIndVar_Click(1)
        Catch
        End Try
    End Sub

    Private Sub chkIndVar_2_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndVar_2.CheckedChanged
        Try
            If chkIndVar_2.IsHandleCreated Then chkIndVar_Click(2)
        Catch
        End Try
    End Sub

    Private Sub chkIndVar_3_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndVar_3.CheckedChanged
        Try
            If chkIndVar_3.IsHandleCreated Then chkIndVar_Click(3)
        Catch
        End Try
    End Sub

    Private Sub chkIndVar_4_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndVar_4.CheckedChanged
        Try
            If chkIndVar_4.IsHandleCreated Then chkIndVar_Click(4)
        Catch
        End Try
    End Sub

    Private Sub chkIndVar_5_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndVar_5.CheckedChanged
        Try
            If chkIndVar_5.IsHandleCreated Then chkIndVar_Click(5)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Print preview settings for the data grid are delegated to the shared handler with this form.
    ''' </summary>
    Private Sub spdData_PrintPreviewShowing(sender As Object, e As FarPoint.Win.Spread.PrintPreviewShowingEventArgs) Handles spdData.PrintPreviewShowing
        Try
            PrintPreviewSettings_Handler(Me, e)
        Catch ex As Exception
        End Try
    End Sub


#Region " Context Menu Code "

    ''' <summary>
    ''' Any cell edit marks every derived result as stale, so the next projection, read or
    ''' correlation run starts again from the data.
    ''' </summary>
    Private Sub spdData_Change(sender As Object, e As FarPoint.Win.Spread.ChangeEventArgs) Handles spdData.Change
        Try
            ProcFlags_SetOnDataChange()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' NeedToSave is raised and OKToSave cleared together. RegressAgain is what makes btnProj_Click
    ''' call CalcRegCoeff before projecting.
    ''' </summary>
    Private Sub ProcFlags_SetOnDataChange()
        With ProcFlags
            .NeedToSave = True
            .OKToSave = False
            .RegressAgain = True
            .ReadAgain = True
            .CorrAgain = True
        End With
    End Sub


    ''' <summary>
    ''' Column i stays visible when i is no greater than the spinner value, so a value of n shows n
    ''' + 1 columns. For example, 3 shows columns 0 to 3. Once the spinner has a handle, the
    ''' RegressForm sheet is sized through a local copy and assigned back.
    ''' </summary>
    Private Sub UpDown_NumberIndepedentVars_ValueChanged(sender As Object, e As EventArgs) Handles UpDown_NumberIndepedentVars.ValueChanged
        Dim i As Integer
        Dim spdData_Local As FarPoint.Win.Spread.SheetView

        Try
            For i = 0 To spdData_Sheet1.ColumnCount - 1
                spdData_Sheet1.Columns(i).Visible = (i <= Convert.ToInt32(UpDown_NumberIndepedentVars.Value))
                If UpDown_NumberIndepedentVars.IsHandleCreated Then
                    With EZQforms.RegressForm
                        spdData_Local = .spdData_Sheet1
                        SizeRowsAndCols(spdData_Local, True, 1.2F, 1.1F)
                        .spdData_Sheet1 = spdData_Local
                    End With
                End If
            Next

            ' The group box is enabled only when there is more than one independent variable.
            GroupBox1.Enabled = Convert.ToInt32(UpDown_NumberIndepedentVars.Value) > 1
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "UpDown_NumberIndepedentVars_ValueChanged")
        End Try
    End Sub

    ''' <summary>
    ''' The OK button is hidden on Enter or Tab. It is shown only when the key value maps to a
    ''' character '0' to '9', which holds for the top-row digit keys.
    ''' </summary>
    Private Sub UpDown_NumberIndepedentVars_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles UpDown_NumberIndepedentVars.KeyDown

        'only show ok button if a digit is pressed

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            btnNumVarsOK.Visible = False
        ElseIf Char.IsDigit(ChrW(e.KeyValue)) Then
            btnNumVarsOK.Visible = True
        End If
    End Sub

    Private Sub UpDown_NumberIndepedentVars_LostFocus(sender As Object, e As System.EventArgs) Handles UpDown_NumberIndepedentVars.LostFocus
        btnNumVarsOK.Visible = False
    End Sub

    ''' <summary>
    ''' The menu is cancelled when there is no selection and nothing to undo or redo, so it never
    ''' opens with no usable item.
    ''' </summary>
    Private Sub ContextMenuSpread_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) _
     Handles ContextMenuSpread.Opening

        ' The binding from spdData_GotFocus is set again here because spdData_LostFocus clears
        ' ContextMenuDataSpread.
        With ContextMenuDataSpread
            .MenuStrip = ContextMenuSpread
            .Sheet = spdData_Sheet1
            .UnDoMgr = spdData.UndoManager
            .AllowAddDeleteRows = True
            .InsertAfterFirstRow = True
            If .Sheet.SelectionCount = 0 And
               Not .UnDoMgr.CanUndo And
               Not .UnDoMgr.CanRedo Then
                e.Cancel = True
                Exit Sub
            End If
        End With

        PrepareContextMenu()

    End Sub


    ''' <summary>
    ''' Each menu item passes a fixed lowercase action key to ContextMenuActionHandler; these
    ''' strings must match the keys that handler accepts.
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

    ''' <summary>
    ''' Binds the shared context-menu state to this grid while it has focus, then refreshes which
    ''' edit items are available.
    ''' </summary>
    Private Sub spdData_GotFocus(sender As Object, e As System.EventArgs) Handles spdData.GotFocus
        With ContextMenuDataSpread 'assign context menu variable 
            .MenuStrip = ContextMenuSpread
            .Sheet = spdData_Sheet1
            .UnDoMgr = spdData.UndoManager
            .AllowAddDeleteRows = True 'spreadsheet specific
            .InsertAfterFirstRow = True 'spreadsheet specific
        End With
        ChooseDataEditItems()
    End Sub

    Private Sub spdData_LostFocus(sender As Object, e As System.EventArgs) Handles spdData.LostFocus

        ' Clearing the binding stops the shared context-menu state from pointing at this grid once
        ' focus leaves it.
        ContextMenuDataSpread = Nothing
    End Sub

    ''' <summary>
    ''' Edit item availability depends on the selection, so it is refreshed each time the selection
    ''' changes.
    ''' </summary>
    Private Sub spdData_SelectionChanged(sender As Object, e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles spdData.SelectionChanged
        ChooseDataEditItems()
    End Sub

    Private Sub cmdOptions_Click(sender As Object, e As EventArgs) Handles cmdOptions.Click
        Try
            ShowGraphOptions(Me)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each reset button forwards its index to the shared cmdReset_Click; any exception is
    ''' discarded.
    ''' </summary>
    Private Sub cmdReset_0_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles cmdReset_0.Click

        Try
            cmdReset_Click(0)
        Catch
        End Try
    End Sub

    Private Sub cmdReset_1_Click(ByVal sender As System.Object,
    ByVal e As System.EventArgs) Handles cmdReset_1.Click

        Try
            cmdReset_Click(1)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mouse down and mouse move both go to Graph_MouseDownMove with the same event arguments, so
    ''' that routine handles both the press and the drag.
    ''' </summary>
    Private Sub Image1_MouseDown(ByVal eventSender As System.Object,
    ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseDown

        Try
            Graph_MouseDownMove(eventArgs)
        Catch
        End Try
    End Sub

    Private Sub Image1_MouseMove(ByVal eventSender As System.Object,
    ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseMove

        Try
            Graph_MouseDownMove(eventArgs)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns while the form is hidden, so CheckState changes made before display do not rebuild
    ''' the sheet. Otherwise it stores the flag and rebuilds the projection text only if the current
    ''' sheet values could be read back.
    ''' </summary>
    Private Sub chkPredIntvl_CheckedChanged(sender As Object, e As EventArgs) Handles chkPredIntvl.CheckedChanged
        Dim bHaveInit As Boolean

        If Not Me.Visible Then Exit Sub

        bPredictionInterval = (chkPredIntvl.CheckState = CheckState.Checked)
        bHaveInit = bGetRegressProjText(spdShow_Proj_Sheet1)
        If bHaveInit = True Then
            bSetRegressProjText(spdShow_Proj, spdShow_Proj_Sheet1)
        End If
    End Sub

    ''' <summary>
    ''' Same read-then-rewrite sequence as chkPredIntvl_CheckedChanged, but for bKtrProj.
    ''' </summary>
    Private Sub chkKtrProj_CheckedChanged(sender As Object, e As EventArgs) Handles chkKtrProj.CheckedChanged
        Dim bHaveInit As Boolean
        If Not Me.Visible Then Exit Sub

        bKtrProj = (chkKtrProj.CheckState = CheckState.Checked)
        bHaveInit = bGetRegressProjText(spdShow_Proj_Sheet1)
        If bHaveInit = True Then
            bSetRegressProjText(spdShow_Proj, spdShow_Proj_Sheet1)
        End If
    End Sub

    Private Sub btnSaveForGraph_Click(sender As Object, e As EventArgs) Handles btnSaveForGraph.Click
        Try

            ' Saving happens only when the projection sheet can be read; on failure nothing is
            ' saved and no message is shown.
            If bGetRegressProjText(spdShow_Proj_Sheet1) Then
                SaveProjForGraph(spdShow_Proj_Sheet1)
                ' The buttons are enabled again from the array bound after the save, using the
                ' same rule as btnProj_Click.
                btnViewSaves.Enabled = dGrafProjSav.GetUpperBound(1) > 0
                btnGraph_Proj.Enabled = dGrafProjSav.GetUpperBound(1) > 0
                Exit Sub
            End If

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnSaveForGraph_Click")
        End Try
    End Sub

    Private Sub btnViewSaves_Click(sender As Object, e As EventArgs) Handles btnViewSaves.Click
        ViewClearSavedPoints(Me)
    End Sub

    ''' <summary>
    ''' All three display flags are set before Graph_Build, and the tab moves only when both the
    ''' build and the graph creation succeed.
    ''' </summary>
    Private Sub btnGraph_Proj_Click(sender As Object, e As EventArgs) Handles btnGraph_Proj.Click
        Dim sGrafVar As String
        Try
            sGrafVar = String.Empty

            If ChooseGraph(iGraphVar, sGrafVar) Then
                bShowCrv = True
                bShowProj = True
                bShowProp = True
                If Graph_Build(sGrafVar) Then
                    If bCreateGraph() Then
                        ' The current tab is pushed with its existing caption and sNewWSname
                        ' before sNewWSname is changed to "XLGraph", so Back can return to the
                        ' right view.
                        ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname)

                        sNewWSname = "XLGraph"
                        Text = "Graph of fitted equation, data, and projection(s)"
                        TabControl.SelectTab(4)
                        btnNext.Enabled = False
                        btnBack.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnGraph_Proj_Click")
        End Try
    End Sub

    Private Sub spdShow_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdShow.CellDoubleClick
        ' The caption decides the view: "correlation" passes False and "best fit" passes True; a
        ' double-click under any other caption is ignored.
        If Text.ToLower.IndexOf("correlation") >= 0 Then
            Handle_spdShow_DblClick(spdShow_Sheet1, e.Row, e.Column, False)
        ElseIf Text.ToLower.IndexOf("best fit") >= 0 Then
            Handle_spdShow_DblClick(spdShow_Sheet1, e.Row, e.Column, True)
        End If
    End Sub

    ''' <summary>
    ''' Each Close toolbar button behaves like Back.
    ''' </summary>
    Private Sub Tool_Show_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Close.Click
        btnBack_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Proj_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Proj_Close.Click
        btnBack_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Graph_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Graph_Close.Click
        btnBack_Click(sender, New EventArgs())
    End Sub


    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        With EZQforms.Main
            Select Case TabControl.SelectedIndex
                ' Tabs 0, 2 and 3 enable all three print items; tab 4 enables only the export item
                ' and leaves print and preview as they were; every other tab disables all three.
                Case 0, 2, 3
                    .mnuFilePrint.Enabled = True
                    .mnuFilePrintPreview.Enabled = True
                    .mnuFilePrintXL.Enabled = True
                Case 4
                    .mnuFilePrintXL.Enabled = True
                Case Else
                    .mnuFilePrint.Enabled = False
                    .mnuFilePrintPreview.Enabled = False
                    .mnuFilePrintXL.Enabled = False
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The toolbar export, preview and print buttons forward to the main form's menu handlers, with
    ''' the toolbar button as the sender.
    ''' </summary>
    Private Sub Tool_Show_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_ToXL.Click
        EZQforms.Main.mnuFilePrintXL_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Proj_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Proj_ToXL.Click
        EZQforms.Main.mnuFilePrintXL_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Graph_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Graph_ToXL.Click
        EZQforms.Main.mnuFilePrintXL_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Show_PrtPvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_PrtPvw.Click
        EZQforms.Main.mnuFilePrintPreview_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Proj_PrtPvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Proj_PrtPvw.Click
        EZQforms.Main.mnuFilePrintPreview_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Show_Prt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Prt.Click
        EZQforms.Main.mnuFilePrint_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Proj_Prt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Proj_Prt.Click
        EZQforms.Main.mnuFilePrint_Click(sender, New EventArgs())
    End Sub

    Private Sub Tool_Graph_ToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Graph_ToClipboard.Click
        Try
            ' A failure while copying the graph to the clipboard is discarded with no message.
            CopyGraphToClipBoard()
        Catch
        End Try
    End Sub

#End Region

End Class
