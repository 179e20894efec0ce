Partial Public Class Sampling_Attributes_form
    Inherits System.Windows.Forms.Form

#Region " Navigation, closing and report tools "

    ''' <summary>
    ''' Closes started any other way, such as the title-bar close box, skip the confirmation because
    ''' CloseClicked stays False for them.
    ''' </summary>
    Private Sub Sampling_Attributes_form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close started with btnCancel asks to confirm; an explicit No keeps the form open.
        If CloseClicked Then
            ' The flag is reset before the dialog, so if the user answers No, a later close from
            ' another source will not prompt again.
            CloseClicked = False
            Dim Msg As String = "Exit attribute sampling application?"
            Dim MsgBoxHead As String = "EZ-Quant Sampling"
            Dim MsgBuffs As String = "/Y/n"
            ' Only a No result cancels the close; every other dialog result lets the form close.
            e.Cancel = Display_Dialog(Msg, MsgBoxHead, MsgBuffs) = Windows.Forms.DialogResult.No
        End If
    End Sub

    Private Sub Sampling_Attributes_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Any exception from ExcelCleanUp is ignored, so a failed cleanup cannot stop the form
            ' from finishing its close.
            ExcelCleanUp()
        Catch
        Finally
            ' The Finally block clears the global reference to this form even when cleanup throws.
            EZQforms.Sampling_Attributes = Nothing
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting the flag before Close is what makes the FormClosing handler ask for
        ' confirmation.
        CloseClicked = True
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The input tab's computation runs first; the report tab is shown only when it succeeds.
        Try
            Dim bOK As Boolean = False
            ' Index 0 is the sizer, 1 the evaluation and 2 the random numbers tab. On the report
            ' tab (3) no case matches, so bOK stays False and the click does nothing.
            Select Case TabControl.SelectedIndex
                Case 0 : bOK = bSizeAttributeSample()
                Case 1 : bOK = bEvaluateAttributeSample()
                Case 2 : bOK = bGenerateRandomNumbers()
            End Select
            ' A computation that returns False leaves the user on the input tab.
            If bOK Then ShowReportTab()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnNext_Click")
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            ' ReturnTab(0).Indx acts as the depth of the return stack. A positive depth means an
            ' earlier jump, such as from btnRanumSizer, recorded where to come back to.
            Dim istk As Integer = ReturnTab(0).Indx
            If istk > 0 Then
                ' The target is the entry at the top of the stack, ReturnTab(istk), rather than
                ' the previous entry of iTabOrder.
                ShowTab(Me, TabControl, Me.btnBack, Me.btnNext, Me.btnCancel, iTabOrder, ReturnTab(istk).Indx)
            Else
                ' The loop starts at 1, so the first tab of the order has no predecessor and stays
                ' selected. For example, with iTabOrder {0,3} on tab 3, i=1 matches and tab 0 is
                ' shown.
                For i As Integer = 1 To iTabOrder.Length - 1
                    If iTabOrder(i) = TabControl.SelectedIndex Then
                        ShowTab(Me, TabControl, Me.btnBack, Me.btnNext, Me.btnCancel, iTabOrder, iTabOrder(i - 1))
                        Exit For
                    End If
                Next
            End If
            ' The first tab of each order keeps Back visible but disabled, and Next always leads on.
            btnNext.Enabled = TabControl.SelectedIndex <> 3
            ' After the tab change, printing to Excel is allowed only if the report tab is still
            ' selected.
            EnablePrintToXL = EnablePrint()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnBack_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the report tab (3) after a computation filled spdShow. The title comes from the report.
    ''' </summary>
    Private Sub ShowReportTab()
        ' Tab 3 is always the report, whichever computation filled it.
        ShowTab(Me, TabControl, Me.btnBack, Me.btnNext, Me.btnCancel, iTabOrder, 3)
        ' On the report, only Back stays usable; Next is off because there is no later tab.
        SetNavButtons(btnBack, True, btnNext, False)
        Me.Text = CStr(OGenrl.Tag)
        ' EnablePrint is True here because tab 3 was just selected.
        EnablePrintToXL = EnablePrint()
    End Sub

    Private Sub Tool_Show_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Close.Click
        ' Closing the report view reuses Back navigation instead of closing the form, so no exit
        ' prompt appears.
        btnBack_Click(sender, New System.EventArgs)
    End Sub

    Private Sub Tool_Show_PrtPvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_PrtPvw.Click
        ' Both print tools use the same routine; only the Boolean argument differs.
        Call_Prt_Spread(True)
    End Sub

    Private Sub Tool_Show_Prt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Prt.Click
        Call_Prt_Spread(False)
    End Sub

    Private Sub Tool_Show_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_ToXL.Click
        ' Export is handled by the main form's menu handler, which receives a fresh EventArgs.
        EZQforms.Main.mnuFilePrintXL_Click(sender, New System.EventArgs)
    End Sub

    Private Sub btnRanumSizer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRanumSizer.Click
        Try
            ' AppId 11 stays inside this form and uses its own sizer tab. Every other AppId opens
            ' a separate sizer form.
            If Samp_Inf.AppId = 11 Then
                ' Attribute random numbers: the attribute sizer tab, with a way back to this tab.
                ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname)
                ' The tab is selected directly, so this jump does not follow iTabOrder.
                TabControl.SelectTab(0)
                Me.Text = CStr(AttSize.Tag)
                ' Both buttons are turned on here, but the SetGoOn_Sizer call below overrides Next
                ' again.
                SetNavButtons(btnBack, True, btnNext, True)
                ' SetGoOn_Sizer copies the Go state into Next, so Next stays disabled until a
                ' sizer type is checked.
                SetGoOn_Sizer()
            Else
                ' Variables random numbers: the amounts sizer, with this form disabled meanwhile.
                EZQforms.SampleSizer_Amounts = New SampleSizer_Amounts_form
                ' FormLoadedOK is read right after the new form is built. If it is False, that
                ' instance is closed instead of shown.
                If EZQforms.FormLoadedOK Then
                    SetParent_Show_Center(EZQforms.SampleSizer_Amounts)
                    ' This form stays disabled while the amounts sizer is open.
                    DisablePredecessorForm(Me)
                Else
                    EZQforms.SampleSizer_Amounts.Close()
                End If
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnRanumSizer_Click")
        End Try
    End Sub

#End Region

#Region " Input layout "

    ''' <summary>
    ''' Sets the rows from startRow to endRow (-1: the last row) to zero height and hides their
    ''' controls; RowHeight() keeps the designed heights for ShowRows.
    ''' </summary>
    Private Sub ZeroRowHeights(ByVal Tbl As TableLayoutPanel, ByVal startRow As Integer, ByVal endRow As Integer)
        ' Passing -1 as endRow runs the loop through the last row of the table.
        If endRow = -1 Then endRow = Tbl.RowCount - 1
        For i As Integer = startRow To endRow
            Tbl.RowStyles(i).SizeType = SizeType.Absolute
            Tbl.RowStyles(i).Height = 0
            ' Only the control in column 0 of each row is hidden; other columns keep their
            ' visibility.
            If Tbl.GetControlFromPosition(0, i) IsNot Nothing Then Tbl.GetControlFromPosition(0, i).Visible = False
        Next
    End Sub

    Private Sub ShowRows(ByVal Tbl As TableLayoutPanel, ByVal ParamArray Rows() As Integer)
        ' Rows 0 and 1 are never zeroed, so they stay visible in every layout. All other rows are
        ' hidden first, then the listed rows are restored.
        ZeroRowHeights(Tbl, 2, -1)
        For Each i As Integer In Rows
            ' RowHeight holds the designed heights cached in New. The listed rows must be within
            ' that cache.
            Tbl.RowStyles(i).Height = RowHeight(i)
            ' Every row passed in must hold a control in column 0, or this line throws.
            Tbl.GetControlFromPosition(0, i).Visible = True
        Next
    End Sub

    Private Sub rbtSizer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtSizerDisc.CheckedChanged, rbtSizerOneStep.CheckedChanged, rbtSizerTwoStep.CheckedChanged, rbtSizerEst.CheckedChanged
        ' CheckedChanged fires both for the button turning off and for the one turning on. Leaving
        ' early for the one turning off makes the layout run once per choice.
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        If rbtSizerDisc.Checked Then
            ' Discovery shows rows 2 and 6. One-step adds row 3, two-step adds rows 3 and 7, and
            ' estimation uses rows 4, 5 and 6 instead.
            ShowRows(TableLayoutSizer, 2, 6)
        ElseIf rbtSizerOneStep.Checked Then
            ShowRows(TableLayoutSizer, 2, 3, 6)
        ElseIf rbtSizerTwoStep.Checked Then
            ShowRows(TableLayoutSizer, 2, 3, 6, 7)
        Else
            ShowRows(TableLayoutSizer, 4, 5, 6)
        End If
        lblStepOne.Visible = rbtSizerTwoStep.Checked
        ' Discovery uses a different risk wording from the other three sizer types.
        label_GovRisk.Text = If(rbtSizerDisc.Checked, "Risk of finding no error (%)", "Risk of false acceptance (%)")
        ' The second label pair for the first step's result is hidden for estimation only.
        label_SizerAcc1.Visible = Not rbtSizerEst.Checked
        lblSizerAcc1.Visible = label_SizerAcc1.Visible
        ' Any change of type makes the shown sample sizes stale.
        ClearSizerResults()
    End Sub

    Private Sub rbtEval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtEvalOneStep.CheckedChanged, rbtEvalTwoStep.CheckedChanged
        ' The same guard as in the sizer handler keeps the layout from running twice per switch.
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        If rbtEvalOneStep.Checked Then
            ' One-step shows row 2 and two-step shows row 3. Rows 4 to 8 are shared by both.
            ShowRows(TableLayoutEval, 2, 4, 5, 6, 7, 8)
        Else
            ShowRows(TableLayoutEval, 3, 4, 5, 6, 7, 8)
        End If
        SetLimitPanels()
    End Sub

    Private Sub rbtAchieved_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtAchievedConf.CheckedChanged, rbtAchievedLimits.CheckedChanged
        SetLimitPanels()
    End Sub

    Private Sub cmbLimits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLimits.SelectedIndexChanged
        SetLimitPanels()
    End Sub

    ''' <summary>
    ''' Limits at a confidence: the confidence is typed, the limits (per cmbLimits) are results. Confidence
    ''' for limits: the limits are typed, the achieved confidence is the result.
    ''' </summary>
    Private Sub SetLimitPanels()
        ' SelectedIndex 2 hides the upper limit and 1 hides the lower. Any other index, including
        ' -1 for no selection, shows both. For example, index 1 gives bUp True and bLo False, so
        ' only the upper-limit panels can appear.
        Dim bUp As Boolean = cmbLimits.SelectedIndex <> 2
        Dim bLo As Boolean = cmbLimits.SelectedIndex <> 1
        ' The typed confidence shows for limits mode, and the achieved confidence result shows for
        ' confidence mode. Each limit panel also needs its bUp or bLo flag.
        pnlSpeConf.Visible = rbtAchievedLimits.Checked
        pnlSpecLoLim.Visible = rbtAchievedConf.Checked And bLo
        pnlSpecUpLim.Visible = rbtAchievedConf.Checked And bUp
        pnlLoPrecLim.Visible = rbtAchievedLimits.Checked And bLo
        pnlUpPrecLim.Visible = rbtAchievedLimits.Checked And bUp
        pnlAchvdConf.Visible = rbtAchievedConf.Checked
        ' Changing what is typed versus computed invalidates any evaluation already shown.
        ClearEvalResults()
    End Sub

    ''' <summary>
    ''' Go is offered once a type is chosen; the inputs are checked when it is clicked.
    ''' </summary>
    Private Sub SetGoOn_Sizer()
        ' Go is enabled as soon as any one of the four sizer types is checked.
        btnSizerGo.Enabled = rbtSizerDisc.Checked Or rbtSizerOneStep.Checked Or rbtSizerTwoStep.Checked Or rbtSizerEst.Checked
        ' Next mirrors Go because Next runs the same computation before showing the report.
        btnNext.Enabled = btnSizerGo.Enabled
    End Sub

    Private Sub SetGoOn_Eval()
        btnEvalGo.Enabled = rbtEvalOneStep.Checked Or rbtEvalTwoStep.Checked
        ' As in the sizer, Next follows the Go state.
        btnNext.Enabled = btnEvalGo.Enabled
    End Sub

    Private Sub UpDown_NumPerSet_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDown_NumPerSet.ValueChanged
        ' One range per number in a set; ranges beyond the count are hidden.
        Dim n As Integer = CInt(UpDown_NumPerSet.Value)
        ' Each inner array holds one range's label, low box and high box, in range order.
        Dim Rng()() As Control = {New Control() {lbl_Rng_1, txtRng_1_Lo, txtRng_1_Hi}, New Control() {lbl_Rng_2, txtRng_2_Lo, txtRng_2_Hi},
                                 New Control() {lbl_Rng_3, txtRng_3_Lo, txtRng_3_Hi}, New Control() {lbl_Rng_4, txtRng_4_Lo, txtRng_4_Hi}}
        For i As Integer = 0 To 3
            For Each c As Control In Rng(i)
                ' With n = 2, ranges 1 and 2 are shown and ranges 3 and 4 are hidden.
                c.Visible = i < n
            Next
        Next
        ' A single range gets the label without a number.
        lbl_Rng_1.Text = If(n = 1, "Range", "Range 1")
    End Sub

    Private Sub btnSizerGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSizerGo.Click
        ' The result is not used here, so Go fills the results on the input tab without moving to
        ' the report, unlike Next.
        bSizeAttributeSample()
    End Sub

    Private Sub btnEvalGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEvalGo.Click
        ' As with the sizer Go, the evaluation stays on its input tab.
        bEvaluateAttributeSample()
    End Sub

    Private Sub btnGo_RanSets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo_RanSets.Click
        ' Unlike the other Go buttons, random-number generation goes straight to the report when
        ' it succeeds.
        If bGenerateRandomNumbers() Then ShowReportTab()
    End Sub

#End Region

#Region " Text boxes "

    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCER.Enter, txtConfGoal.Enter, txtEvalErrors.Enter, txtEvalErrors1.Enter, txtEvalErrors2.Enter,
            txtEvalSamSize.Enter, txtEvalSamSize1.Enter, txtEvalSamSize2.Enter, txtEvalUnvItems.Enter, txtFAR.Enter, txtFARisk.Enter, txtGovRisk.Enter, txtNumber.Enter,
            txtPrecRangeGoal.Enter, txtRanStart.Enter, txtRng_1_Lo.Enter, txtRng_1_Hi.Enter, txtRng_2_Lo.Enter, txtRng_2_Hi.Enter, txtRng_3_Lo.Enter, txtRng_3_Hi.Enter,
            txtRng_4_Lo.Enter, txtRng_4_Hi.Enter, txtSizerUnvItems.Enter, txtSpecConf.Enter, txtSpecLoLim.Enter, txtSpecUpLim.Enter, txtUnvRate.Enter
        ' Selecting the whole text on entry lets a typed value replace the old one.
        SelectTBoxText(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' Counts: whole numbers (up to 9 digits, the random start included).
    ''' </summary>
    Private Sub txtCount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEvalErrors.KeyPress, txtEvalErrors1.KeyPress,
            txtEvalErrors2.KeyPress, txtEvalSamSize.KeyPress, txtEvalSamSize1.KeyPress, txtEvalSamSize2.KeyPress, txtEvalUnvItems.KeyPress, txtNumber.KeyPress, txtRanStart.KeyPress,
            txtRng_1_Lo.KeyPress, txtRng_1_Hi.KeyPress, txtRng_2_Lo.KeyPress, txtRng_2_Hi.KeyPress, txtRng_3_Lo.KeyPress, txtRng_3_Hi.KeyPress, txtRng_4_Lo.KeyPress,
            txtRng_4_Hi.KeyPress, txtSizerUnvItems.KeyPress
        NumericOnlyTBox(CType(sender, TextBox), e, 9, 0, False, False)
        ' Enter moves focus on to the next control.
        SendTabOnEnter(e)
    End Sub

    Private Sub txtCount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEvalSamSize.KeyUp, txtEvalSamSize1.KeyUp, txtEvalSamSize2.KeyUp,
            txtEvalUnvItems.KeyUp, txtNumber.KeyUp, txtSizerUnvItems.KeyUp
        ' Only sample sizes, universe counts and the count of numbers are reformatted while
        ' typing. Error counts, ranges and the random start are not.
        FormatNumTextDuringInput(CType(sender, TextBox), 0)
    End Sub

    ''' <summary>
    ''' Percentages: up to 3 digits before and 4 after the point.
    ''' </summary>
    Private Sub txtPct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCER.KeyPress, txtConfGoal.KeyPress, txtFAR.KeyPress,
            txtFARisk.KeyPress, txtGovRisk.KeyPress, txtPrecRangeGoal.KeyPress, txtSpecConf.KeyPress, txtSpecLoLim.KeyPress, txtSpecUpLim.KeyPress, txtUnvRate.KeyPress
        ' The 7 and 4 here are the same length and decimal limits as the 9 and 0 used for counts.
        NumericOnlyTBox(CType(sender, TextBox), e, 7, 4, False, True)
        SendTabOnEnter(e)
    End Sub

    Private Sub txtSizer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCER.TextChanged, txtConfGoal.TextChanged, txtFAR.TextChanged,
            txtFARisk.TextChanged, txtGovRisk.TextChanged, txtPrecRangeGoal.TextChanged, txtSizerUnvItems.TextChanged, txtUnvRate.TextChanged
        ' Any edit to a sizer input clears the shown sample sizes. Through ClearSizerResults it
        ' also refreshes Go and Next.
        ClearSizerResults()
    End Sub

    Private Sub txtEval_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEvalErrors.TextChanged, txtEvalErrors1.TextChanged, txtEvalErrors2.TextChanged,
            txtEvalSamSize.TextChanged, txtEvalSamSize1.TextChanged, txtEvalSamSize2.TextChanged, txtEvalUnvItems.TextChanged, txtSpecConf.TextChanged, txtSpecLoLim.TextChanged,
            txtSpecUpLim.TextChanged
        ' Edits to evaluation inputs clear the computed rate, limits and confidence.
        ClearEvalResults()
    End Sub

    Private Sub txtRanum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, txtRng_1_Lo.TextChanged, txtRng_1_Hi.TextChanged,
            txtRng_2_Lo.TextChanged, txtRng_2_Hi.TextChanged, txtRng_3_Lo.TextChanged, txtRng_3_Hi.TextChanged, txtRng_4_Lo.TextChanged, txtRng_4_Hi.TextChanged
        ' Only the count box decides whether Go is enabled. Range edits re-run this check but
        ' never change its outcome.
        btnGo_RanSets.Enabled = txtNumber.Text.Length > 0
    End Sub

    Private Sub ClearSizerResults()
        lblSizerSamSize1.Text = String.Empty : lblSizerAcc1.Text = String.Empty
        lblSizerSamSize2.Text = String.Empty : lblSizerAcc2.Text = String.Empty
        ' Every caller that clears the results also gets the Go and Next state refreshed.
        SetGoOn_Sizer()
    End Sub

    Private Sub ClearEvalResults()
        lblSmpRate.Text = String.Empty : lblLoPrecLim.Text = String.Empty
        lblUpPrecLim.Text = String.Empty : lblAchvdConf.Text = String.Empty
        ' Every caller that clears the results also gets the Go and Next state refreshed.
        SetGoOn_Eval()
    End Sub

#End Region

End Class
