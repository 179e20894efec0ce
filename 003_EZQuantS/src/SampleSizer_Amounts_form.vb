Imports FarPoint.Win.Spread

''' <summary>
''' Sample sizes for an amounts (variables) sample: physical unit sampling from the standard error of
''' the difference projection, dollar unit sampling from DusEval's confidence limits. Tab 0 holds the
''' input ("var.sizer"), tab 1 the report ("var.sizer.output").
''' </summary>
Partial Public Class SampleSizer_Amounts_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pages in wizard order. The constructor opens the page at its first entry, and Back and Next
    ''' pass this array to ShowTab together with the step to show.
    ''' </summary>
    Private iTabOrder() As Integer = {0, 1}
    ''' <summary>
    ''' Set only by btnCancel_Click. FormClosing asks for confirmation only while it is set and
    ''' clears it straight away, so a close started any other way is not questioned.
    ''' </summary>
    Private CloseClicked As Boolean = False
    ''' <summary>
    ''' Sizes from the last run of bComputeSampleSizes, kept separate for the report. VarSSz.SmpSize
    ''' holds whichever of the two the plan uses.
    ''' </summary>
    Private SmpSize_PUS As Integer
    Private SmpSize_DUS As Integer

    Friend Sub New()
        Try
            InitializeComponent()

            ' The form first loses the height of the tab headers, then the headers shrink to 1 by
            ' 1, so pages can only be reached through Back and Next. The order matters because the
            ' height is read from the old ItemSize.
            Me.Height -= TabControl.ItemSize.Height - 1
            TabControl.ItemSize = New Size(1, 1)
            ' Set before the rest of the setup so the Catch can turn it back to False when any
            ' later step throws.
            EZQforms.FormLoadedOK = True
            EnablePrintToXL = False

            TabControl.SelectTab(iTabOrder(0))
            ' The form title comes from the Tag of the page shown.
            Me.Text = CStr(TabControl.SelectedTab.Tag)
            SetNavButtons(Me.btnBack, False, Me.btnNext, True)
            sNewWSname = "Sample Size"

            ' Opened from the selector, the imported universe and its high dollar stratum are the
            ' starting values; otherwise the settings of an earlier sizing in this session.
            With VarSSz
                ' In this case the universe boxes are locked because their values come from the
                ' imported universe. Otherwise they stay editable and show whatever VarSSz kept.
                If (Samp_Inf.AppId = 2 Or Samp_Inf.AppId = 3) AndAlso Universe.Items_Number > 0 Then
                    .UnvItems = CInt(Universe.Items_Number)
                    .UnvAmt = Universe.AbsoluteAmounts_Total
                    .DP_Amt = Universe.DP_Amt
                    .HiDlrNum = CInt(Samp_Inf.HiDollarStratumItems)
                    .HiDlrAmt = Samp_Inf.HiDollarStratumAmt
                    ' A stratum that has items turns on the high dollar option, which in turn
                    ' checks rbtHiItems below.
                    .HiOpt = If(.HiDlrNum > 0, 1, 0)
                    txtUnvItems.ReadOnly = True
                    txtUnvAmt.ReadOnly = True
                End If
                ' A zero value leaves its box untouched.
                If .UnvItems > 0 Then txtUnvItems.Text = FormatNumText(.UnvItems.ToString, 0, True)
                If .UnvAmt > 0 Then txtUnvAmt.Text = FormatNumText(.UnvAmt.ToString, .DP_Amt, True)
                ' When this changes the check, rbtHi_CheckedChanged enables or disables the two
                ' high dollar boxes to match.
                rbtHiItems.Checked = .HiOpt = 1
                If .HiOpt = 1 Then
                    txtHiDlrNum.Text = FormatNumText(.HiDlrNum.ToString, 0, True)
                    txtHiDlrAmt.Text = FormatNumText(.HiDlrAmt.ToString, .DP_Amt, True)
                End If
                If .PrecThresh > 0 Then txtPrec.Text = FormatNumText(.PrecThresh.ToString, .DP_Amt, True)
                If .Conf > 0 Then txtConf.Text = .Conf.ToString
                ' In the same way, chkGuessErr_CheckedChanged enables txtErrRate only when an
                ' error rate is expected.
                chkGuessErr.Checked = .GuessErr
                If .GuessErr Then txtErrRate.Text = .UnvErrRateGuess.ToString
            End With

            ' Runs on every opening, so the sample plan is marked as a variables test before any
            ' sizing is done.
            UpdateSamplePlan_SamplingType()
        Catch ex As Exception
            EZQforms.FormLoadedOK = False
            Display_Error(ex.Message, Err.Number, "SampleSizer_Amounts_form_New")
        End Try
    End Sub

    Private Sub UpdateSamplePlan_SamplingType()
        With SPlan
            ' SPlan is updated whether or not the sample plan form is open. Its controls and tab
            ' checks are refreshed only when FormExists finds the form.
            .iSamplTest = 1
            .iApp2 = 1
        End With
        If FormExists(EZQforms.SamplePlan) Then
            With EZQforms.SamplePlan
                .rbtnTestingVar.Checked = True
                .rbtnSampling_Var.Checked = True
                .SPlan_ChkTab(1)
                .SPlan_ChkTab(4)
            End With
        End If
    End Sub

    Private Sub UpdateSamplePlan_SampleSize()
        With SPlan
            ' Called only after a successful sizing, so the plan receives values that were just
            ' validated and computed.
            .dQty = VarSSz.UnvItems
            .dAmt = VarSSz.UnvAmt
            .dPrec = VarSSz.PrecThresh
            .dConf = VarSSz.Conf
            .lSmpSize = VarSSz.SmpSize
        End With
        If FormExists(EZQforms.SamplePlan) Then
            With EZQforms.SamplePlan
                .txtUniverseItems.Text = SPlan.dQty.ToString()
                .txtUniverseAmt.Text = SPlan.dAmt.ToString()
                .txtDesiredPrecision.Text = SPlan.dPrec.ToString()
                .txtDesiredConfidence.Text = SPlan.dConf.ToString()
                .txtSampleSize.Text = SPlan.lSmpSize.ToString()
                .SPlan_ChkTab(2)
                .SPlan_ChkTab(7)
            End With
        End If
    End Sub

#Region " Sizing "

    ''' <summary>
    ''' Reads tab 0 into VarSSz; the first problem found is reported and stops the sizing.
    ''' </summary>
    Private Function bReadInputs() As Boolean
        Dim sMsg As String = String.Empty
        Dim d As Double
        With VarSSz
            ' Commas are removed because FormatNumText writes group separators into these boxes,
            ' both at load and while typing through txtCount_KeyUp.
            .UnvItems = StringToInt(txtUnvItems.Text.Replace(",", ""))
            .UnvAmt = StringToDouble(txtUnvAmt.Text.Replace(",", ""))
            .PrecThresh = StringToDouble(txtPrec.Text.Replace(",", ""))
            .HiOpt = If(rbtHiItems.Checked, 1, 0)
            ' With the option off the stratum counts as zero, so the checks and the sizing below
            ' use the whole universe.
            .HiDlrNum = If(.HiOpt = 1, StringToInt(txtHiDlrNum.Text.Replace(",", "")), 0)
            .HiDlrAmt = If(.HiOpt = 1, StringToDouble(txtHiDlrAmt.Text.Replace(",", "")), 0)
            .GuessErr = chkGuessErr.Checked
            ' Checks run in this order and only the first failure is reported. Conf is stored only
            ' after every earlier check passes, so a failed read leaves the previous Conf in
            ' VarSSz.
            If .UnvItems <= 0 Then
                sMsg = "The number of universe items must be a whole number more than zero."
            ElseIf .UnvAmt <= 0 Then
                sMsg = "The universe amount must be more than zero."
            ' The stratum must be a proper part of the universe. With 1,000 items worth 500,000, a
            ' stratum of 1,000 items, or one worth 500,000, is refused.
            ElseIf .HiOpt = 1 And (.HiDlrNum <= 0 Or .HiDlrNum >= .UnvItems Or .HiDlrAmt <= 0 Or .HiDlrAmt >= .UnvAmt) Then
                sMsg = "The high dollar stratum must have more than zero items and amount, and less than the universe."
            ' Precision is measured against the sampling universe. With a universe amount of
            ' 500,000 and a stratum of 100,000, it must lie below 400,000.
            ElseIf .PrecThresh <= 0 Or .PrecThresh >= .UnvAmt - .HiDlrAmt Then
                sMsg = "The precision must be more than zero and less than the amount of the sampling universe."
            ElseIf Not Double.TryParse(txtConf.Text, d) OrElse d <= 0 OrElse d >= 100 Then
                sMsg = "The confidence must be more than 0 and less than 100 percent."
            Else
                .Conf = CSng(d)
                ' The rate is read only when one is expected. When the box is unchecked,
                ' UnvErrRateGuess keeps its old value and the sizing ignores it.
                If .GuessErr AndAlso (Not Double.TryParse(txtErrRate.Text, d) OrElse d <= 0 OrElse d >= 100) Then
                    sMsg = "The expected error rate must be more than 0 and less than 100 percent."
                ElseIf .GuessErr Then
                    .UnvErrRateGuess = CSng(d)
                End If
            End If
        End With
        If sMsg <> String.Empty Then
            Display_Dialog(sMsg, "", "/O")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Physical unit: with a share p of items wholly in error, the difference projection has the
    ''' standard error A*Sqrt(p(1-p)/n) times the finite population correction, so the sample is
    ''' n0 = (t*A/Prec)^2 * p(1-p), n = n0/(1 + n0/N), with t = StudentT(n - 1, Conf) repeated until n
    ''' settles (p = 50% when no rate is expected). Dollar unit: the smallest n whose upper limit from
    ''' GetConfidenceLimits_DUS, for the expected share of dollars in error, times A stays within Prec.
    ''' A and N are the sampling universe (the high dollar stratum taken out).
    ''' </summary>
    Private Function bComputeSampleSizes() As Boolean
        With VarSSz
            Dim Ns As Integer = .UnvItems - .HiDlrNum
            Dim As_ As Double = .UnvAmt - .HiDlrAmt
            ' Without an expected rate, p is 0.5, where p(1-p) peaks at 0.25; this gives the
            ' largest physical unit sample.
            Dim p As Double = If(.GuessErr, .UnvErrRateGuess / 100, 0.5)
            ' The first pass uses 1000 degrees of freedom. Each later pass uses n - 1, taken from
            ' the size just found.
            Dim t As Double = StudentT(1000, .Conf)
            Dim n As Integer = 0, nPrev As Integer = -1
            For iter As Integer = 1 To 20
                ' Example: t = 2, a sampling amount of 400,000, precision of 20,000 and p = 0.5
                ' give n0 = 40^2 * 0.25 = 400. With 9,000 sampling items, n = Ceiling(400 /
                ' 1.0444) = 383.
                Dim n0 As Double = (t * As_ / .PrecThresh) ^ 2 * p * (1 - p)
                ' The size is raised to at least 2 and otherwise capped at the sampling universe
                ' items.
                n = CInt(Math.Max(2, Math.Min(Ns, Math.Ceiling(n0 / (1 + n0 / Ns)))))
                ' Stops as soon as a pass repeats the previous size, or after 20 passes, keeping
                ' the last size.
                If n = nPrev Then Exit For
                nPrev = n
                t = StudentT(n - 1, .Conf)
            Next
            SmpSize_PUS = n

            ' Unlike the physical unit size, having no expected rate here means expecting no
            ' errors (pD = 0).
            Dim pD As Double = If(.GuessErr, .UnvErrRateGuess / 100, 0)
            ' Halves the range 1..Ns to find the smallest m whose upper limit times the sampling
            ' amount is within precision. With 400,000 and 20,000, the limit must be 0.05 or less.
            ' If no m qualifies, the search ends at Ns.
            Dim lo As Integer = 1, hi As Integer = Ns
            Do While lo < hi
                Dim m As Integer = (lo + hi) \ 2
                If DusUpperLimit(m, pD) * As_ <= .PrecThresh Then hi = m Else lo = m + 1
            Loop
            SmpSize_DUS = lo
            ' bDUSsngl chooses which size becomes the recommended one.
            .SmpSize = If(Samp_Inf.bDUSsngl, SmpSize_DUS, SmpSize_PUS)
            ' The amount per sample item follows the recommended size. The high dollar threshold
            ' is always the dollar unit interval: 400,000 over 80 hits gives 5,000.
            .UnvAmtPerSampleItem = As_ / .SmpSize
            .HiDlrThresh = As_ / SmpSize_DUS
        End With
        Return True
    End Function

    ''' <summary>
    ''' Upper limit of the share of dollars in error for n dollar hits of which the expected share are
    ''' wholly in error (ratio 1).
    ''' </summary>
    Private Function DusUpperLimit(ByVal n As Integer, ByVal pD As Double) As Single
        ' k is the expected number of error hits, capped at n - 1; for n = 100 and pD = 0.02, k =
        ' 2. Passing k as all three counts treats each error hit as wholly in error.
        Dim k As Single = CSng(Math.Min(n - 1, Math.Round(pD * n)))
        Dim LoLim, UpLim As Single
        ' A failed limit counts as 100%, so m is taken as too small and the search moves up.
        If Not GetConfidenceLimits_DUS(n, k, k, k, VarSSz.Conf, LoLim, UpLim) Then Return 1
        Return UpLim
    End Function

    Private Sub ShowSizerReport()
        ' Each row holds the label, the current value and the previous value.
        Dim Rows As New System.Collections.Generic.List(Of String())
        Dim dp As Integer = VarSSz.DP_Amt
        With VarSSz
            Rows.Add({"Universe items", FormatNumText(.UnvItems.ToString, 0, True), FormatNumText(.UnvItemsPrev.ToString, 0, True)})
            Rows.Add({"Universe amount", FormatNumText(.UnvAmt.ToString, dp, True), FormatNumText(.UnvAmtPrev.ToString, dp, True)})
            Rows.Add({"High dollar stratum items", FormatNumText(.HiDlrNum.ToString, 0, True), ""})
            Rows.Add({"High dollar stratum amount", FormatNumText(.HiDlrAmt.ToString, dp, True), ""})
            Rows.Add({"Sampling universe items", FormatNumText((.UnvItems - .HiDlrNum).ToString, 0, True), ""})
            Rows.Add({"Sampling universe amount", FormatNumText((.UnvAmt - .HiDlrAmt).ToString, dp, True), ""})
            Rows.Add({"Precision (tolerable misstatement)", FormatNumText(.PrecThresh.ToString, dp, True), FormatNumText(.PrecPrev.ToString, dp, True)})
            Rows.Add({"Confidence (%)", .Conf.ToString("0.0"), .ConfPrev.ToString("0.0")})
            Rows.Add({"Expected error rate (%)", If(.GuessErr, .UnvErrRateGuess.ToString("0.00"), "none given"), ""})
            Rows.Add({"Physical unit sample size", FormatNumText(SmpSize_PUS.ToString, 0, True), ""})
            Rows.Add({"Dollar unit sample size", FormatNumText(SmpSize_DUS.ToString, 0, True), ""})
            Rows.Add({"Dollar unit sampling interval", FormatNumText(Math.Round(.HiDlrThresh, dp).ToString, dp, True), ""})
            Rows.Add({"Recommended sample size", FormatNumText(.SmpSize.ToString, 0, True), FormatNumText(.SmpSizePrev.ToString, 0, True)})
        End With
        With spdShow_Sheet1
            ' All counts are set to zero first so nothing from an earlier report remains before
            ' the grid is rebuilt.
            .RowCount = 0 : .ColumnCount = 0 : .RowHeaderColumnCount = 0 : .ColumnHeaderRowCount = 0
            .ColumnHeaderRowCount = 1 : .RowHeaderColumnCount = 1
            ' The Previous column appears only once an earlier sizing has stored its universe
            ' items. The Prev values are written after this report is built, so the column shows
            ' the sizing before this one.
            .ColumnCount = If(VarSSz.UnvItemsPrev > 0, 2, 1) : .RowCount = Rows.Count
            ApplySpreadTemplate_General(spdShow, spdShow_Sheet1)
            ' Text cells are used because every value arrives already formatted.
            .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).CellType = New FarPoint.Win.Spread.CellType.TextCellType
            .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).Locked = True
            .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).HorizontalAlignment = CellHorizontalAlignment.Right
            .RowHeader.Columns(0).Width = 320
            .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
            .ColumnHeader.Cells(0, 0).Text = "Current"
            If .ColumnCount > 1 Then .ColumnHeader.Cells(0, 1).Text = "Previous"
            For j As Integer = 0 To .ColumnCount - 1
                .Columns(j).Width = 170
            Next
            For i As Integer = 0 To Rows.Count - 1
                .RowHeader.Cells(i, 0).Text = Rows(i)(0)
                For j As Integer = 0 To .ColumnCount - 1
                    ' Column j takes string j + 1 of the row. With a single column, the previous
                    ' values are left out.
                    .Cells(i, j).Text = Rows(i)(j + 1)
                Next
            Next
        End With
        ' The caption carries the confidence, and AppDateTime records when this report was built.
        lbl_spdShow.Text = "Sample Size Estimation" & vbCrLf & "at " & VarSSz.Conf.ToString & "% confidence"
        AppDateTime = Now.ToString
    End Sub

#End Region

#Region " Navigation and controls "

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            ' AndAlso fixes the order: sizing runs only from the input page, and only after the
            ' inputs are read without a problem.
            If TabControl.SelectedIndex = 0 AndAlso bReadInputs() AndAlso bComputeSampleSizes() Then
                ShowSizerReport()
                With VarSSz
                    ' Stored after the report is built, so the next report can show these values
                    ' beside its own.
                    .UnvItemsPrev = .UnvItems : .UnvAmtPrev = .UnvAmt : .SmpSizePrev = .SmpSize
                    .PrecPrev = .PrecThresh : .ConfPrev = .Conf
                End With
                ' The plan is updated before the page changes, so it already holds the new sample
                ' size when the report appears.
                UpdateSamplePlan_SampleSize()
                ShowTab(Me, TabControl, Me.btnBack, Me.btnNext, Me.btnCancel, iTabOrder, 1)
                ' The print and Excel menus are enabled only while the report page is shown;
                ' btnBack_Click turns them off.
                EnablePrintMenus(True)
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnNext_Click")
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            ShowTab(Me, TabControl, Me.btnBack, Me.btnNext, Me.btnCancel, iTabOrder, 0)
            EnablePrintMenus(False)
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnBack_Click")
        End Try
    End Sub

    Private Sub EnablePrintMenus(ByVal bOn As Boolean)
        EnablePrintToXL = bOn
        With EZQforms.Main
            .mnuFilePrint.Enabled = bOn
            .PrintToolStripButton.Enabled = bOn
            .mnuFilePrintPreview.Enabled = bOn
            .PrintViewToolStripButton.Enabled = bOn
            .mnuFilePrintXL.Enabled = bOn
            .ExcelToolStripButton.Enabled = bOn
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CloseClicked = True
        Me.Close()
    End Sub

    Private Sub SampleSizer_Amounts_form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CloseClicked Then
            CloseClicked = False
            Dim Msg As String = "Exit sample size estimation?"
            Dim MsgBoxHead As String = "EZ-Quant Sampling"
            Dim MsgBuffs As String = "/Y/n"
            ' Answering No cancels the close and keeps the form open.
            e.Cancel = Display_Dialog(Msg, MsgBoxHead, MsgBuffs) = Windows.Forms.DialogResult.No
        End If
    End Sub

    Private Sub SampleSizer_Amounts_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Opened from another application form (selector or random numbers), that form is
            ' enabled again.
            If Samp_Inf.AppId <> 0 Then EnablePredecessorForm()
            ' With AppId 0, no predecessor form is enabled and the Excel clean-up runs instead.
            If Samp_Inf.AppId = 0 Then ExcelCleanUp()
        Catch
        Finally
            ' Placed in Finally so the form's reference is cleared even when a clean-up call
            ' throws.
            EZQforms.SampleSizer_Amounts = Nothing
        End Try
    End Sub

    Private Sub Tool_Show_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Close.Click
        ' Closing the report returns to the input page through btnBack_Click.
        btnBack_Click(sender, New System.EventArgs)
    End Sub

    Private Sub Tool_Show_PrtPvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_PrtPvw.Click
        Call_Prt_Spread(True)
    End Sub

    Private Sub Tool_Show_Prt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Prt.Click
        Call_Prt_Spread(False)
    End Sub

    Private Sub Tool_Show_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_ToXL.Click
        EZQforms.Main.mnuFilePrintXL_Click(sender, New System.EventArgs)
    End Sub

    Private Sub rbtHi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtHiItems.CheckedChanged
        txtHiDlrNum.Enabled = rbtHiItems.Checked
        txtHiDlrAmt.Enabled = rbtHiItems.Checked
    End Sub

    Private Sub chkGuessErr_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGuessErr.CheckedChanged
        txtErrRate.Enabled = chkGuessErr.Checked
    End Sub

    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnvAmt.KeyPress, txtHiDlrAmt.KeyPress, txtPrec.KeyPress
        NumericOnlyTBox(CType(sender, TextBox), e, 15, 2, False, True)
        SendTabOnEnter(e)
    End Sub

    Private Sub txtCount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnvItems.KeyPress, txtHiDlrNum.KeyPress
        NumericOnlyTBox(CType(sender, TextBox), e, 9, 0, False, False)
        SendTabOnEnter(e)
    End Sub

    Private Sub txtCount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnvItems.KeyUp, txtHiDlrNum.KeyUp
        ' Reformats the count with group separators while the user types, which is why bReadInputs
        ' strips commas.
        FormatNumTextDuringInput(CType(sender, TextBox), 0)
    End Sub

    Private Sub txtPct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConf.KeyPress, txtErrRate.KeyPress
        NumericOnlyTBox(CType(sender, TextBox), e, 7, 4, False, True)
        SendTabOnEnter(e)
    End Sub

#End Region

End Class
