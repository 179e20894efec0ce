Imports System.IO
Imports EZQuantS
Imports Xunit

''' <summary>
''' Amounts evaluation (SampleEvaluator_Amounts_form) from .ezq files and typed data: summary,
''' projection with limits and contributions against hand-worked figures.
''' </summary>
Public Class EvaluatorTests

    ' High dollar item {500, 20}; one physical unit stratum of 100 items, 10,000, reviewed
    ' {100, 10}, {200, 0}, {50, 5}, {150, -5}. By hand: mean error 2.5, difference projection 250,
    ' ratio 10/500 = 0.02 and projection 200; df 3; SE(diff) = 100 * Sqrt(125/3 * 0.24) = 316.228,
    ' SE(ratio) = 100 * Sqrt(160/3 * 0.24) = 357.771; t(3, 95%) = 3.182.
    Private Shared ReadOnly PusHiDlr As Double(,) = {{500, 20}}
    Private Shared ReadOnly PusItems As Double(,) = {{100, 10}, {200, 0}, {50, 5}, {150, -5}}
    ' One dollar unit stratum of 100,000 with four items all in error, ratios 0.1, 0.2, 0.3, 0.4.
    ' By hand: mean ratio 0.25, projection 25,000; SE of the ratios Sqrt(0.05/3/4) = 0.0645497, so
    ' the limits are (0.25 -/+ 3.182 * 0.0645497) * 100,000 = 4,460.3 and 45,539.7.
    Private Shared ReadOnly DusItems As Double(,) = {{1000, 100}, {500, 100}, {2000, 600}, {250, 100}}

    Private Shared Function PusFile() As String
        Return StartTests.WriteEzq("Physical Unit Sampling", PusHiDlr, {New Object() {"P/U", 4, 100, 10000}}, PusItems)
    End Function

    Private Shared Function DusFile() As String
        Return StartTests.WriteEzq("Dollar Unit Sampling", New Double(-1, 1) {}, {New Object() {"D/U", 4, 4000, 100000}}, DusItems)
    End Function

    ''' <summary>Strata tab to detail tab to evaluation, as the user presses Next twice.</summary>
    Private Shared Function Evaluate() As SampleEvaluator_Amounts_form
        Dim frm As SampleEvaluator_Amounts_form = EZQforms.Evaluation_Amounts
        frm.btnNext.PerformClick()
        frm.btnNext.PerformClick()
        Assert.True(frm.TabControl.SelectedIndex = 2, String.Join(" | ", StartTests.Messages))
        Return frm
    End Function

    ''' <summary>
    ''' Physical unit sample evaluation chosen on the start screen (File > New shows it when it is gone),
    ''' OK, and "No" to the file question: a new evaluation.
    ''' </summary>
    Private Shared Function NewEvaluation() As SampleEvaluator_Amounts_form
        If Not FormExists(EZQforms.InitOpen) Then EZQforms.Main.mnuFileNew_Click(Nothing, EventArgs.Empty)
        EZQforms.InitOpen.ListBox1.SelectedIndex = 7
        StartTests.Answer = DialogResult.No
        EZQforms.Main.mnuFileNew_Click(Nothing, EventArgs.Empty)
        Return EZQforms.Evaluation_Amounts
    End Function

    Private Shared Function Projection(frm As SampleEvaluator_Amounts_form, sConf As String) As FarPoint.Win.Spread.SheetView
        frm.txt_Conf.Text = sConf
        frm.btnShowProjection.PerformClick()
        Assert.True("var.eval.project" = CurrentAction_ID(), String.Join(" | ", StartTests.Messages))
        Return frm.spdShow_Sheet1
    End Function

    Private Shared Sub AssertRow(sheet As FarPoint.Win.Spread.SheetView, iRow As Integer, ParamArray Expected() As Double)
        For c As Integer = 0 To Expected.Length - 1
            Assert.InRange(CDbl(sheet.Cells(iRow, c).Value), Expected(c) - 1, Expected(c) + 1)
        Next
    End Sub

    <Fact>
    Public Sub PhysicalUnitFile_SummaryProjectionContributions()
        StartTests.StartMain()
        Dim sFile As String = PusFile()
        StartTests.OpenFile(sFile)
        Dim frm = Evaluate()

        frm.btnShowSampleSummary.PerformClick()
        Assert.Equal("var.eval.summary", CurrentAction_ID())
        AssertRow(frm.spdShow_Sheet1, 4, 20, 10, 30)                   ' questioned amounts
        Assert.Equal(2.5, CDbl(frm.spdShow_Sheet1.Cells(5, 1).Value))  ' mean questioned, stratum 1
        frm.btnBack.PerformClick()

        Dim sheet = Projection(frm, "95")
        AssertRow(sheet, 0, 20, 20, 20, 20, 20, 20)
        AssertRow(sheet, 1, 250, -756.24, 1256.24, 200, -938.43, 1338.43)
        AssertRow(sheet, 2, 270, -736.24, 1276.24, 220, -918.43, 1358.43)

        ' A confidence outside 0 to 100 is refused with the form's message.
        frm.txt_Conf.Text = "150"
        frm.btn_ConfOK.PerformClick()
        Assert.Contains("The confidence level must be greater than 0 and less than 100.", StartTests.Messages)

        frm.btnBack.PerformClick()
        frm.btnShowContributions.PerformClick()
        Assert.Equal("var.eval.contrib", CurrentAction_ID())
        AssertRow(frm.spdShow_Sheet1, 0, 500, 20, 20, 7.41, 20, 9.09)
        AssertRow(frm.spdShow_Sheet1, 1, 10000, 10, 250, 92.59, 200, 90.91)
        frm.Close()
    End Sub

    <Fact>
    Public Sub DollarUnitFile_ProjectionLimits_AndCombinedWithPhysicalUnitFile()
        StartTests.StartMain()
        Dim sDus As String = DusFile(), sPus As String = PusFile()
        StartTests.OpenFile(sDus)
        Assert.Equal(5, Samp_Inf.AppId)
        Dim sheet = Projection(Evaluate(), "95")
        Assert.Equal(3, sheet.ColumnCount)
        AssertRow(sheet, 1, 25000, 4460.3, 45539.7)
        EZQforms.Evaluation_Amounts.Close()

        ' 500 items of 100 in a universe of 1,000,000, three in error (ratios 0.2, 0.3, 0.4):
        ' projection 0.9 / 500 * 1,000,000 = 1,800, and the beta bound is 0 at the lowest bin, so the
        ' lower limit is 0. The high dollar item of 12,345,678.91 keeps its cents.
        Dim Few(499, 1) As Double
        For i As Integer = 0 To 499
            Few(i, 0) = 100
        Next
        Few(0, 1) = 20 : Few(1, 1) = 30 : Few(2, 1) = 40
        StartTests.OpenFile(StartTests.WriteEzq("Dollar Unit Sampling", New Double(,) {{12345678.91, 0}}, {New Object() {"D/U", 500, 50000, 1000000}}, Few))
        Assert.Equal(12345678.91, Strata(0).TotAmount_Abs, 6)
        sheet = Projection(Evaluate(), "95")
        AssertRow(sheet, 1, 1800, 0)
        Assert.True(CDbl(sheet.Cells(1, 2).Value) > 1800)
        EZQforms.Evaluation_Amounts.Close()

        ' File > Combine (mnuFileCombine_Click's calls): both files and the plan taken from the second,
        ' chosen in the dialog.
        Dim Driver As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler Driver.Tick,
            Sub()
                If Not FormExists(EZQforms.GetMultipleFiles) OrElse Not EZQforms.GetMultipleFiles.Visible Then Exit Sub
                Driver.Stop()
                With EZQforms.GetMultipleFiles
                    For Each f As String In {sPus, sDus}
                        .lst_FileNames.Items.Add(f)
                        .cmbPlan.Items.Add(f)
                    Next
                    .cmbPlan.SelectedIndex = 1
                    .btn_OK.Enabled = True
                    .btn_OK.PerformClick()
                End With
            End Sub
        SPlan = Nothing
        MultipleExistingFilesSelectionHandler("Smp", sEZQFile)
        Driver.Dispose()
        Assert.Equal(sDus, Samp_Inf.sPlanFile)
        Assert.True(Samp_Inf.bMultiFile And Samp_Inf.bMixed)
        sheet = Projection(Evaluate(), "95")
        ' High dollar 20 + physical unit 250 (-/+ 1,006.24) + dollar unit 25,000 (4,460.3 to 45,539.7).
        AssertRow(sheet, 3, 25270, 3724.06, 46815.94)
        EZQforms.Evaluation_Amounts.Close()
    End Sub

    <Fact>
    Public Sub TypedData_SavedAndReopened_GivesSameResults()
        StartTests.StartMain()
        Dim frm As SampleEvaluator_Amounts_form = NewEvaluation()
        frm.chkIncludeHiDlrStratum.Checked = False
        With frm.spdStrataDefinitions_Sheet1
            .Cells(1, 2).Value = 4 : .Cells(1, 3).Value = 100 : .Cells(1, 4).Value = 10000
        End With
        frm.btnNext.PerformClick()
        With frm.spdReviewItemsDetail_Sheet1
            Assert.Equal(4, .RowCount)
            For r As Integer = 0 To 3
                .Cells(r, 5).Value = PusItems(r, 0) : .Cells(r, 6).Value = PusItems(r, 1)
            Next
        End With
        frm.btnNext.PerformClick()
        Dim Typed = {Prj(1).QDiff, Prj(1).SE_QDiff, Prj(1).QRatio, Prj(1).SE_QRatio}
        Assert.Equal(250, Typed(0), 3)

        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".ezq")
        sEZQFile(0) = sFile
        frm.Save_EZQ_Sampling_File(False)
        frm.Close()
        StartTests.OpenFile(sFile)
        Evaluate()
        Assert.Equal(Typed, {Prj(1).QDiff, Prj(1).SE_QDiff, Prj(1).QRatio, Prj(1).SE_QRatio})
        Assert.Single(StartTests.Messages)                        ' only the new-file question
        EZQforms.Evaluation_Amounts.Close()

        ' A later new evaluation saved before Next has nothing to save; the chosen file is untouched.
        Dim sText As String = File.ReadAllText(sFile)
        sEZQFile(0) = String.Empty
        NewEvaluation().spdStrataDefinitions_Sheet1.Cells(1, 2).Value = 4
        sEZQFile(0) = sFile
        EZQforms.Evaluation_Amounts.Save_EZQ_Sampling_File(False)
        Assert.Equal("There is nothing to save yet", StartTests.Messages.Last.Trim)
        Assert.Equal(sText, File.ReadAllText(sFile))
        EZQforms.Evaluation_Amounts.Close()
    End Sub

    <Fact>
    Public Sub BackNextTwice_KeepsCombinedStratumAmount()
        StartTests.StartMain()
        StartTests.OpenFile(PusFile())
        Dim frm = Evaluate()
        For i As Integer = 0 To 2                                   ' first evaluation, then Back/Next twice
            frm.btnShowSampleSummary.PerformClick()
            Assert.Equal(10500.0, CDbl(frm.spdShow_Sheet1.Cells(0, 2).Value))   ' 10,000 + high dollar 500
            frm.btnBack.PerformClick()
            frm.btnBack.PerformClick()
            frm.btnNext.PerformClick()
        Next
        frm.Close()
    End Sub

    ' Typed by hand: high dollar item {8000, 100}; one stratum of 20 items, 5,000, reviewed
    ' {200, 20}, {300, 0}, {100, 10}. By hand: mean error 10, difference projection 200; ratio
    ' 30/600 = 0.05 and projection 250; SE(diff) = 20 * Sqrt(100/3 * 0.85) = 106.458, residuals
    ' 10, -15, 5 give SE(ratio) = 20 * Sqrt(175/3 * 0.85) = 140.831; t(2, 90%) = 2.920.
    <Fact>
    Public Sub TypedData_WithHighDollarItem_Projection()
        StartTests.StartMain()
        Dim frm As SampleEvaluator_Amounts_form = NewEvaluation()
        With frm.spdStrataDefinitions_Sheet1
            .Cells(0, 2).Value = 1
            .Cells(1, 2).Value = 3 : .Cells(1, 3).Value = 20 : .Cells(1, 4).Value = 5000
        End With
        frm.btnNext.PerformClick()
        Dim Typed As Double(,) = {{8000, 100}, {200, 20}, {300, 0}, {100, 10}}
        With frm.spdReviewItemsDetail_Sheet1
            Assert.Equal(4, .RowCount)
            For r As Integer = 0 To 3
                .Cells(r, 5).Value = Typed(r, 0) : .Cells(r, 6).Value = Typed(r, 1)
            Next
        End With
        frm.btnNext.PerformClick()
        frm.btnShowSampleSummary.PerformClick()                  ' the first summary counts the high dollar item
        Assert.Equal({1.0, 20.0, 21.0}, Enumerable.Range(0, 3).Select(Function(c) CDbl(frm.spdShow_Sheet1.Cells(1, c).Value)))
        frm.btnBack.PerformClick()
        Dim sheet = Projection(frm, "90")
        AssertRow(sheet, 0, 100, 100, 100, 100, 100, 100)
        AssertRow(sheet, 1, 200, -110.86, 510.86, 250, -161.23, 661.23)
        AssertRow(sheet, 2, 300, -10.86, 610.86, 350, -61.23, 761.23)
        frm.Close()
    End Sub

End Class
