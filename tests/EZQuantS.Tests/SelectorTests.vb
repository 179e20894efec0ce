Imports System.IO
Imports System.Reflection
Imports EZQuantS
Imports Xunit

''' <summary>
''' Amounts sample selection (SampleSelector_Amounts_form) from the start screen: text and Access
''' imports to the universe summary, dollar unit and physical unit selections, and the saved .ezq
''' read back by the evaluator.
''' </summary>
Public Class SelectorTests

    ''' <summary>
    ''' 40 amounts: two high ones (25,000 and 18,000), one negative, one zero; absolute total
    ''' 64,403.00 and net 63,902.00.
    ''' </summary>
    Private Shared Function Amounts() As Double()
        Dim a(39) As Double
        For i As Integer = 1 To 40
            a(i - 1) = Math.Round(100 + ((i * 37) Mod 23) * 41.3, 2)
        Next
        a(4) = 25000 : a(16) = 18000 : a(22) = -250.5 : a(29) = 0
        Return a
    End Function

    ''' <summary>
    ''' Fixed length records "ID NAME AMOUNT", or delimited "AMOUNT,ID,NAME" under a title line;
    ''' BadRecord (1-based, 0 for none) gets "n/a" for its amount; Amount, if given, is the amount
    ''' text of all the other records.
    ''' </summary>
    Private Shared Function WriteTextFile(bDelimited As Boolean, Optional BadRecord As Integer = 0, Optional Amount As String = Nothing) As String
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & If(bDelimited, ".csv", ".txt"))
        Dim a() As Double = Amounts()
        Dim sb As New Text.StringBuilder
        If bDelimited Then sb.Append("Amount,Invoice,Customer" & vbCrLf)
        For i As Integer = 1 To a.Length
            Dim sAmt As String = If(i = BadRecord, "n/a", If(Amount, a(i - 1).ToString("0.00")))
            If bDelimited Then
                sb.Append(sAmt & "," & i.ToString & ",Customer " & i.ToString & vbCrLf)
            Else
                sb.Append(String.Format("{0:00000} {1,-12} {2,10}", i, "Part" & i.ToString, sAmt) & vbCrLf)
            End If
        Next
        File.WriteAllText(sFile, sb.ToString)
        Return sFile
    End Function

    ''' <summary>
    ''' Starts the program, takes AppId from the start screen's list and fills the import dialog
    ''' as the user does, giving Answer to messages; returns the selector that opens.
    ''' </summary>
    Private Shared Function OpenSelector(AppId As Integer, iFileType As Integer, sPath As String,
                                         Optional Answer As DialogResult = DialogResult.Cancel) As SampleSelector_Amounts_form
        StartTests.StartMain()
        StartTests.Answer = Answer
        Samp_Inf.AppId = AppId
        Dim Filler As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler Filler.Tick,
            Sub()
                If EZQforms.GetImportFile Is Nothing OrElse Not EZQforms.GetImportFile.Visible Then Exit Sub
                Filler.Stop()
                With EZQforms.GetImportFile
                    .cmbFileTypes.SelectedIndex = iFileType
                    .txtFileName.Text = sPath
                    .btnOK.PerformClick()
                End With
            End Sub
        EZQforms.Main.mnuFileNew_Click(Nothing, EventArgs.Empty)
        Filler.Dispose()
        Assert.True(FormExists(EZQforms.Selection_Amounts))
        Return EZQforms.Selection_Amounts
    End Function

    ''' <summary>
    ''' Fixed length import of WriteTextFile's records (Amount as there): the amount (columns 20 to
    ''' 29) and the ID and name as descriptions, then Next to the universe summary.
    ''' </summary>
    Private Shared Function ImportFixed(AppId As Integer, Optional Amount As String = Nothing) As SampleSelector_Amounts_form
        Dim frm = OpenSelector(AppId, 2, WriteTextFile(False, 0, Amount))
        With frm.spdTextfileFields.Sheets(0)
            Assert.Equal(3, .RowCount)
            .Cells(0, 4).Value = 20 : .Cells(0, 5).Value = 29
            .Cells(2, 4).Value = 1 : .Cells(2, 5).Value = 5 : .Cells(2, 3).Text = "ID"
        End With
        frm.btnNext.PerformClick()
        Assert.Equal(3, frm.TabControl.SelectedIndex)
        Return frm
    End Function

    ''' <summary>
    ''' High dollar option and sampling parameters as typed on the parameters page; OK on both.
    ''' </summary>
    Private Shared Sub SelectSample(frm As SampleSelector_Amounts_form, rbtn As RadioButton, txtHi As TextBox, sHi As String,
                                    sSize As String, sStrata As String, sSeed As String)
        rbtn.PerformClick()
        txtHi.Text = sHi
        frm.btnOK_HiDollar.PerformClick()
        If sSize IsNot Nothing Then frm.txtSmpParms_SampSize.Text = sSize
        frm.txtSmpParms_SampStrata.Text = sStrata
        frm.txtSmpParms_RanStart.Text = String.Empty
        frm.txtSmpParms_RanStart.Text = sSeed
        frm.btnOK_SampParms.PerformClick()
        Assert.False(ProcFlags.NeedToSample)
    End Sub

    <Fact>
    Public Sub FixedLengthText_UniverseSummaryAndListing()
        Dim frm = ImportFixed(2)
        Dim a() As Double = Amounts()
        ' Column headings stack their digits: column 10 reads 1 over 0.
        Assert.Equal("1" & Environment.NewLine & "0", frm.DataGridView_TextFile.Columns(9).HeaderText)
        Assert.Equal(40, Universe.Items_Number)
        Assert.Equal(a.Sum(Function(x) Math.Abs(x)), Universe.AbsoluteAmounts_Total, 6)
        Assert.Equal(a.Sum(), Universe.NetAmounts_Total, 6)
        Assert.Equal("40", frm.lblAuditUniverse_count.Text)
        Assert.Equal(FormatNumText(a.Sum(Function(x) Math.Abs(x)).ToString, 2, True), frm.lblAuditUniverse_amount.Text)

        frm.btnUnivProfile.PerformClick()
        Assert.Equal("var.sel.univ.profile", CurrentAction_ID())
        Assert.Equal("40", frm.spdShow_Sheet1.Cells(3, 1).Text)
        frm.btnBack.PerformClick()
        Assert.Equal(3, frm.TabControl.SelectedIndex)

        ' The listing shows the records in file order: record number and amount.
        frm.btnListUniv.PerformClick()
        Assert.Equal("var.sel.univ.list", CurrentAction_ID())
        Assert.Equal(1L, CLng(frm.DataGridView_Univ.Rows(0).Cells(0).Value))
        Assert.Equal(a(0), CDbl(frm.DataGridView_Univ.Rows(0).Cells(2).Value))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Fixed length amounts with thousands separators, all 1,000.00: each read whole; two strata
    ''' asked of equal amounts leave every item in the one stratum formed.
    ''' </summary>
    <Fact>
    Public Sub FixedLengthText_ThousandsSeparators_EqualAmountsStratify()
        Dim frm = ImportFixed(2, "1,000.00")
        Assert.Equal(40000.0, Universe.AbsoluteAmounts_Total)
        frm.btnNext.PerformClick()
        SelectSample(frm, frm.rbtn_ThresholdAmt, frm.txtSmpParms_Hi_ThreshAmt, "10000", "12", "2", "4711")
        Assert.Empty(StartTests.Messages)
        Assert.Equal(1, Samp_Inf.NumberOfStrata)
        Assert.Equal(40, CInt(Strata(1).Items))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Delimited text whose amount, second, follows a quoted name with two commas and is itself
    ''' quoted with a thousands separator: each amount is read whole.
    ''' </summary>
    <Fact>
    Public Sub DelimitedText_QuotedValuesWithCommas_AmountReadWhole()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".csv")
        File.WriteAllLines(sFile, {"Customer,Amount"}.Concat(Enumerable.Range(1, 5).Select(Function(i) """Doe, Jane, " & i & """,""1,00" & i & ".00""")))
        Dim frm = OpenSelector(2, 3, sFile, DialogResult.OK)
        frm.chkTextFileHasFieldTitles.Checked = True
        frm.spdTextfileFields.Sheets(0).Cells(0, 9).Value = 1
        frm.btnNext.PerformClick()
        Assert.Empty(StartTests.Messages)
        Assert.Equal(5, Universe.Items_Number)
        Assert.Equal(5015.0, Universe.AbsoluteAmounts_Total)
        frm.Close()
    End Sub

    ''' <summary>
    ''' Delimited text with a title line and one amount "n/a": the record is left out with the
    ''' code's message; then a physical unit sample with a 10,000 threshold and two strata: the
    ''' high dollar items first, each stratum's items drawn from that stratum, the same start
    ''' giving the same items.
    ''' </summary>
    <Fact>
    Public Sub DelimitedText_NonNumericAmount_ThenPhysicalUnitSelection()
        Dim frm = OpenSelector(2, 3, WriteTextFile(True, 12))
        frm.chkTextFileHasFieldTitles.Checked = True
        Assert.Equal("Amount", frm.spdTextfileFields.Sheets(0).Cells(0, 3).Text)
        frm.btnNext.PerformClick()
        Assert.Equal("Non-numeric values were encountered in the amount field for 1 record(s)." & vbCrLf & "The records were ignored",
                     StartTests.Messages.Single)
        Assert.Equal(39, Universe.Items_Number)
        frm.btnNext.PerformClick()
        Assert.Equal("var.sel.parms", CurrentAction_ID())

        SelectSample(frm, frm.rbtn_ThresholdAmt, frm.txtSmpParms_Hi_ThreshAmt, "10000", "12", "2", "4711")
        ' The sizer opened beside the parameters leaves the selector's limit for the sample size.
        Dim iLimit As Integer = Samp_Inf.SampleSize_Recommended
        frm.btnSampSizer_2.PerformClick()
        With EZQforms.SampleSizer_Amounts
            .txtPrec.Text = "5000" : .txtConf.Text = "90" : .btnNext.PerformClick() : .Close()
        End With
        Assert.Equal(iLimit, Samp_Inf.SampleSize_Recommended)
        Assert.Equal(2, CInt(Strata(0).ReviewItems))
        Assert.Equal(2, Samp_Inf.NumberOfStrata)
        Dim iStart As Integer = CInt(Strata(0).Items), iSpl As Integer = CInt(Strata(0).ReviewItems)
        For k As Integer = 1 To Samp_Inf.NumberOfStrata
            Dim InStratum As New HashSet(Of Long)
            For j As Integer = iStart To iStart + CInt(Strata(k).Items) - 1
                InStratum.Add(frm.Sort_Index(j))
            Next
            For j As Integer = iSpl To iSpl + Strata(k).ReviewItems - 1
                Assert.Contains(frm.Spl(j), InStratum)
            Next
            iStart += CInt(Strata(k).Items) : iSpl += Strata(k).ReviewItems
        Next
        Assert.Equal(14, iSpl)
        Assert.Equal(frm.Sort_Index.Take(2), frm.Spl.Take(2))

        Dim First() As Long = CType(frm.Spl.Clone, Long())
        frm.txtSmpParms_RanStart.Text = String.Empty
        frm.txtSmpParms_RanStart.Text = "4711"
        frm.btnOK_SampParms.PerformClick()
        Assert.Equal(First, frm.Spl)
        frm.Close()
    End Sub

    ''' <summary>
    ''' Dollar unit sample of 10 review items: two high dollar items and 8 hits at the interval
    ''' (sampling universe / 8) from a start below one interval, walked over the random order; the
    ''' same start repeats the selection; the saved .ezq opens in the evaluator with those items.
    ''' </summary>
    <Fact>
    Public Sub DollarUnitSelection_SavedFileOpensInEvaluator()
        Dim frm = ImportFixed(3)
        frm.btnNext.PerformClick()
        SelectSample(frm, frm.rbtn_Auto_ReviewItems, frm.txtSmpParms_Hi_ReviewItems, "10", Nothing, "1", "12345")

        Dim H As Integer = CInt(Strata(0).Items)
        Dim Interval As Double = Samp_Inf.SamplingUniverseAmt / 8
        Assert.Equal(2, H)
        Assert.Equal(8, Samp_Inf.SampleSize)
        Assert.Equal(Interval, Samp_Inf.SamplingThresholdAmt, 6)
        Assert.InRange(Samp_Inf.FirstDollarHit, 0, Interval)
        Dim Hits As New List(Of Long), Cum As Double = 0, NextHit As Double = Samp_Inf.FirstDollarHit
        For j As Integer = H To frm.Rand_Index.Length - 1
            Cum += Math.Abs(frm.InRecord(frm.Rand_Index(j)).Amt)
            If Cum >= NextHit Then Hits.Add(frm.Rand_Index(j)) : NextHit += Interval
        Next
        Assert.Equal(8, Hits.Count)
        Assert.Equal(Hits.OrderBy(Function(x) x), frm.Spl.Skip(H))
        ' The plan takes the method, sample size and start.
        Assert.Equal(2, SPlan.iApp1)
        Assert.Equal(10, SPlan.lSmpSize)
        Assert.Equal("12345", SPlan.sSeed)

        Dim First() As Long = CType(frm.Spl.Clone, Long())
        frm.txtSmpParms_RanStart.Text = String.Empty
        frm.txtSmpParms_RanStart.Text = "12345"
        frm.btnOK_SampParms.PerformClick()
        Assert.Equal(First, frm.Spl)

        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".ezq")
        sEZQFile(0) = sFile
        SampleFileSave(False)
        Dim RecIDs = frm.Spl.Select(Function(x) frm.InRecord(x).RecID).ToList
        Dim Amts = frm.Spl.Select(Function(x) frm.InRecord(x).Amt).ToList
        frm.Close()

        StartTests.OpenFile(sFile)
        Assert.Equal(5, Samp_Inf.AppId)
        With EZQforms.Evaluation_Amounts.spdReviewItemsDetail_Sheet1
            Assert.Equal(10, .RowCount)
            For r As Integer = 0 To 9
                Assert.Equal(RecIDs(r), CLng(.Cells(r, .ColumnCount - 1).Value))
                Assert.Equal(Amts(r), CDbl(.Cells(r, .ColumnCount - 4).Value), 2)
                Assert.Equal(RecIDs(r), CLng(.Cells(r, 5).Text))
            Next
        End With
        EZQforms.Evaluation_Amounts.Close()
        Assert.Empty(StartTests.Messages)
    End Sub

    ''' <summary>
    ''' Excel import of a workbook the test saves (title row; invoice, vendor, amount): each field's
    ''' range marked in Excel from the field grid's Column cell and the range dialog, the Excel
    ''' window shown again for each field; then the universe summary and profile.
    ''' </summary>
    <Fact>
    Public Sub ExcelImport_RangesMarkedInExcel_UniverseProfile()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".xlsx")
        Dim a() As Double = Amounts()
        Dim wb = (New Microsoft.Office.Interop.Excel.Application).Workbooks.Add()
        Dim ws = CType(wb.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
        ws.Cells(1, 1).Value = "Invoice" : ws.Cells(1, 2).Value = "Vendor" : ws.Cells(1, 3).Value = "Amount"
        For i As Integer = 1 To 40
            ws.Cells(i + 1, 1).Value = "INV" & i : ws.Cells(i + 1, 2).Value = "Vendor " & i : ws.Cells(i + 1, 3).Value = a(i - 1)
        Next
        wb.SaveAs(sFile)
        wb.Close()

        Dim frm = OpenSelector(2, 1, sFile)
        Dim nErrors As Integer = StartTests.WindowErrors.Count
        frm.chkExcelFileHasFieldTitles.Checked = True
        frm.UpDown_ExcelFields.Value = 3
        frm.btnNumFldsExcelOK.PerformClick()
        Dim Click = frm.GetType.GetMethod("spdExcelFileFields_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each f In {(0, "C"), (1, "A"), (2, "B")}
            Click.Invoke(frm, {frm.spdExcelFileFields, Activator.CreateInstance(GetType(FarPoint.Win.Spread.CellClickEventArgs),
                BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {f.Item1, 4, False, False}, Nothing)})
            ' Excel shows again (its window rebuilt on its timer); the range is marked in its grid.
            Dim Until As Date = Now.AddSeconds(0.6)
            Do While Now < Until : Application.DoEvents() : Loop
            Application.OpenForms.Cast(Of Form).Single(Function(x) x.Text.EndsWith(" - Excel")).Controls(0).Controls(0).Controls(0).Select()
            MyExcel.Range(f.Item2 & "1:" & f.Item2 & "41").Select()
            EZQforms.XL_RangeMsg.btnSelectionOK.PerformClick()
        Next
        Assert.Equal("Vendor", frm.spdExcelFileFields.Sheets(0).Cells(2, 3).Text)
        frm.btnNext.PerformClick()
        Assert.Equal(40, Universe.Items_Number)
        Assert.Equal(a.Sum(Function(x) Math.Abs(x)), Universe.AbsoluteAmounts_Total, 6)

        frm.btnUnivProfile.PerformClick()
        Assert.Equal("var.sel.univ.profile", CurrentAction_ID())
        Assert.Equal("40", frm.spdShow_Sheet1.Cells(3, 1).Text)
        Assert.Equal(nErrors, StartTests.WindowErrors.Count)
        frm.Close()
        ' Closing the selector closes the workbook it opened.
        Dim Open = (New Microsoft.Office.Interop.Excel.Application).Workbooks.Cast(Of Microsoft.Office.Interop.Excel.Workbook)
        Assert.DoesNotContain(Path.GetFileName(sFile), Open.Select(Function(w) w.Name))
    End Sub

    ''' <summary>
    ''' Access import of Debian's Monitor.mdb (mrtg-contrib): table, numeric amount field and a
    ''' description field chosen, the one record read through the DAO stand-in (.ci/run installs
    ''' mrtg-contrib and mdbtools); one review item puts that record in the high dollar stratum,
    ''' the selection lists it, and the saved all-high-dollar sample evaluates.
    ''' </summary>
    <Fact>
    Public Sub AccessImport_MonitorMdb()
        Const sMdb As String = "/usr/share/doc/mrtg-contrib/examples/contrib/monitor/Monitor.mdb"
        Dim frm = OpenSelector(3, 0, sMdb)
        Assert.Equal("Monitor_Authenticate", frm.ComboBox_Tables_Queries.Text)
        frm.lstNumberFields.SelectedItem = "LineSpeed"
        frm.lstDescFields.SelectedItem = "EMail_Address"
        frm.btnSelectOne.PerformClick()
        frm.btnNext.PerformClick()
        Assert.Equal(3, frm.TabControl.SelectedIndex)
        Assert.Equal(1, Universe.Items_Number)
        Assert.Equal(33600, Universe.AbsoluteAmounts_Total)
        frm.btnNext.PerformClick()
        SelectSample(frm, frm.rbtn_Auto_ReviewItems, frm.txtSmpParms_Hi_ReviewItems, "1", Nothing, "1", "12345")
        Assert.Empty(StartTests.Messages)
        frm.btnNext.PerformClick()
        frm.btnReviewItems.PerformClick()
        With frm.spdShow_Sheet1
            Assert.Equal(1, .RowCount)
            Assert.Equal("High $", .Cells(0, 0).Text)
            Assert.Equal("33,600.00", .Cells(0, 3).Text)
        End With

        ' The all-high-dollar sample, saved, opens in the evaluator and evaluates on that stratum alone.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".ezq")
        sEZQFile(0) = sFile
        SampleFileSave(False)
        frm.Close()
        StartTests.OpenFile(sFile)
        Dim frmEval As SampleEvaluator_Amounts_form = EZQforms.Evaluation_Amounts
        frmEval.btnNext.PerformClick()
        frmEval.spdReviewItemsDetail_Sheet1.Cells(0, 5).Value = 33600
        frmEval.spdReviewItemsDetail_Sheet1.Cells(0, 6).Value = 600
        frmEval.btnNext.PerformClick()
        frmEval.btnShowSampleSummary.PerformClick()
        With frmEval.spdShow_Sheet1
            Assert.Equal("Combined", .ColumnHeader.Cells(0, 1).Text)
            Assert.Equal(600.0, CDbl(.Cells(4, 1).Value))                ' questioned amount
        End With
        Assert.True(StartTests.Messages.Count = 0, String.Join(" | ", StartTests.Messages))
        frmEval.Close()
    End Sub

End Class
