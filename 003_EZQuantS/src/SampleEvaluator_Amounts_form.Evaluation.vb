Option Explicit On

Imports FarPoint.Win.Spread.CellType

Partial Public Class SampleEvaluator_Amounts_form
    Inherits System.Windows.Forms.Form

    'January 4, 2006 - Moved subroutine shared with other forms to Modules

    'March 19, 2010 - Condensed subroutines with similar functions
    '                 Separated EvaluateStratum into two functions
    Private Function EvaluateSample(ByRef FPSheet_Detail As FarPoint.Win.Spread.SheetView, ByRef FPSheet_StratProfile As FarPoint.Win.Spread.SheetView) As Boolean
        ' evaluate sample - for amounts, throughout all modules
        ' April 2010 - Added segregation of DUS and Physical Sampliung Unit Strata

        '==    Declarations  ===================================================================
        ' Revisions
        Dim iRevIdx As Integer
        ' Projections by stratum
        ' modify to reflect use of sum of reciprocals of amounts-in-error to project errors
        '   Use difference estimation for combined strata
        ' Appropriate degrees of freedom for Welch-Satterthwaite approach
        ' Combined strata values
        Dim CmbStrInf As Double = 0.0#
        Dim CmbStrRvw As Double = 0.0#
        Dim CmbStrQ As Double = 0.0#
        Dim Msg As String
        Dim NumRevForStratum As Integer
        Dim NumSmpStrata As Integer
        Dim i As Integer
        Dim j As Integer
        Const TotAmt_Col As Integer = 2

        '==    Code    ==========================================================================

        Try

            ' Assign projection columns and highest n stratum values
            NumSmpStrata = UBound(Strata) - 1
            ' Recreating Prj zeroes every projection, so the combined entry starts each evaluation
            ' from zero.
            ReDim Prj(-1)
            ReDim Prj(NumSmpStrata + 1)

            ' The last Strata entry holds the combined totals, so it is cleared before the strata
            ' are added into it.
            Strata(NumSmpStrata + 1).RvAmt = 0
            Strata(NumSmpStrata + 1).NetRvAmt = 0
            Strata(NumSmpStrata + 1).QAmt = 0
            Strata(NumSmpStrata + 1).NonZQRatios = 0
            Strata(NumSmpStrata + 1).TotAmount_Abs = 0

            'Populate strata columns in projection array with strata values
            Strata(0).TotAmount_Abs = 0
            Strata(0).TotAmount_Net = 0

            'set the review item index to the first item
            iRevIdx = -1

            ' Items are read in one pass across all strata. iRevIdx assumes each stratum's
            ' ReviewItems matches its run of entries in SplItem.
            For i = 0 To NumSmpStrata
                ' cycle through each stratum by record
                Strata(i).RvAmt = 0
                Strata(i).NetRvAmt = 0
                Strata(i).QAmt = 0
                Strata(i).NonZQRatios = 0

                ' populate line values
                NumRevForStratum = Strata(i).ReviewItems
                For j = 1 To NumRevForStratum
                    ' cycle through items by line
                    iRevIdx = iRevIdx + 1

                    ' RvAmt sums absolute values and NetRvAmt keeps signs. Example: +100 and -40
                    ' give 140 and 60.
                    Strata(i).RvAmt += Math.Abs(SplItem(iRevIdx).RvAmt)
                    Strata(i).NetRvAmt += SplItem(iRevIdx).RvAmt
                    Strata(i).QAmt += SplItem(iRevIdx).QAmt
                    ' Counts the items that carry a nonzero questioned amount.
                    If SplItem(iRevIdx).QAmt <> 0 Then Strata(i).NonZQRatios += 1
                Next j

                Strata(NumSmpStrata + 1).RvAmt += Strata(i).RvAmt
                Strata(NumSmpStrata + 1).NetRvAmt += Strata(i).NetRvAmt
                Strata(NumSmpStrata + 1).QAmt += Strata(i).QAmt
                Strata(NumSmpStrata + 1).NonZQRatios += Strata(i).NonZQRatios
                Strata(NumSmpStrata + 1).TotAmount_Abs += Strata(i).TotAmount_Abs

            Next i

            'set the combined stratum total amounts equal to the cutoff strata total
            Strata(0).TotAmount_Abs = Strata(0).RvAmt
            Strata(0).TotAmount_Net = Strata(0).NetRvAmt

            'add the cutoff amount to the combined strata
            Strata(NumSmpStrata + 1).TotAmount_Abs += Strata(0).TotAmount_Abs

            If Strata(0).ReviewItems > 0 Then
                With FPSheet_StratProfile
                    ' The cutoff count and total go into the last two columns of the profile's
                    ' first row.
                    .Cells(0, (.ColumnCount - TotAmt_Col)).Value = Strata(0).ReviewItems
                    .Cells(0, (.ColumnCount - TotAmt_Col) + 1).Value = Strata(0).TotAmount_Abs
                End With
            End If

            ' check for odd situation - reviewed total exceeds stratum total
            For i = 1 To NumSmpStrata
                If Strata(i).RvAmt > Strata(i).TotAmount_Abs Then
                    Msg = "Stratum" & Str(i) & vbCrLf & vbLf & "Reviewed amount exceeds stratum amount" & vbCrLf & vbLf

                    Msg = Msg & "Total reviewed amount (abs):" & Strata(i).RvAmt.ToString & vbCr
                    Msg = Msg & "Total stratum amount (abs):  " & Strata(i).TotAmount_Abs.ToString & vbCrLf & vbLf

                    Msg = Msg & "This normally should not be the case." & vbCrLf
                    Msg = Msg & "Ensure that sample review amounts are correct." & vbCrLf
                    Msg = Msg & "If necessary, the stratum total can be changed."

                    MsgBox(Msg)
                    ' The stratum total is unlocked for editing only when IsNewApp is False.
                    If Samp_Inf.IsNewApp = False Then
                        Call Spread_Enable_Change(FPSheet_StratProfile, i)
                    End If

                End If
            Next i

            ' initiailze combined questioned values
            Prj(0).QDiff = Strata(0).QAmt
            Prj(0).QRatio = Strata(0).QAmt
            Prj(0).QDus = Strata(0).QAmt
            Prj(0).LL_QDiff = Strata(0).QAmt
            Prj(0).UL_QDiff = Strata(0).QAmt
            Prj(0).LL_QRatio = Strata(0).QAmt
            Prj(0).UL_QRatio = Strata(0).QAmt
            Prj(0).UL_QDus = Strata(0).QAmt
            Prj(0).LL_QDus = Strata(0).QAmt

            ' Populate average and ratio values for cutoff
            If Strata(0).ReviewItems > 0 Then Strata(0).QAvg = (Strata(0).QAmt) / (Strata(0).ReviewItems)
            If Strata(0).RvAmt > 0 Then Strata(0).QRatio = (Strata(0).QAmt) / (Strata(0).RvAmt)

            ' The item cursor is passed by reference and advanced before each read, so starting at
            ' ReviewItems - 1 makes the first read land on the first item of stratum 1, after the
            ' cutoff items. SplItem must be ordered by stratum in the same order as Strata.
            NumRevForStratum = Strata(0).ReviewItems - 1

            ' initiailze the combined degrees of freedom values
            Prj(NumSmpStrata + 1).DgFdm_Diff = 0
            Prj(NumSmpStrata + 1).DgFdm_Ratio = 0

            'cycle through each stratum to calculate projections
            For i = 1 To NumSmpStrata
                ' The single dollar unit setting routes every sampling stratum through the dollar
                ' unit path, whatever its own flag.
                If Samp_Inf.bDUSsngl = True Or Strata(i).bDus Then
                    ' evaluate the sampling strata as dollar unit sampling strata
                    If Not EvaluateDollarUnitStratum(NumRevForStratum, i, NumSmpStrata) Then Return False
                Else
                    ' evaluate the sampling strata as physical unit strata
                    If Not EvaluatePhysicalUnitStratum(NumRevForStratum, i, NumSmpStrata) Then Return False

                    ' Adjust combined degrees of freedom
                    If Prj(i).DgFdm_Diff > 0 Then Prj(NumSmpStrata + 1).DgFdm_Diff += ((Prj(i).SE_QDiff ^ 4) / Prj(i).DgFdm_Diff)
                    If Prj(i).DgFdm_Ratio > 0 Then Prj(NumSmpStrata + 1).DgFdm_Ratio += ((Prj(i).SE_QRatio ^ 4) / Prj(i).DgFdm_Ratio)

                End If

            Next i

            'Finalize the degrees of freedom for the combined stratum
            If (Prj(NumSmpStrata + 1).DgFdm_Diff > 0) Then Prj(NumSmpStrata + 1).DgFdm_Diff = (Prj(NumSmpStrata + 1).SE_QDiff ^ 4) / Prj(NumSmpStrata + 1).DgFdm_Diff
            If (Prj(NumSmpStrata + 1).DgFdm_Ratio > 0) Then Prj(NumSmpStrata + 1).DgFdm_Ratio = (Prj(NumSmpStrata + 1).SE_QRatio ^ 4) / Prj(NumSmpStrata + 1).DgFdm_Ratio

            ' Reset FL permanent file program  date
            AppDateTime = Now

            Return True
        Catch ex As Exception
            Dim msg1 As String = ex.Message
            Display_Error(msg1, Err.Number, "EvaluateSample")
            Return False

        End Try

    End Function
    Private Function EvaluateDollarUnitStratum(ByRef ReviewItem As Integer, ByVal iStrat As Integer, ByVal NumSmpStrata As Integer) As Boolean
        Try


            Dim TmpRatio As Double

            Strata(iStrat).QRatios = 0
            Strata(iStrat).SqQRatios = 0
            Strata(iStrat).AvgQRatio = 0

            With Strata(iStrat)
                '1. First, examine the item
                'a. If the item has an error greater than zero, calculate the difference (Book Val - Audited Val)
                'b. Which is the amount in error for that item.
                ' a. If the item has an item error equal to zero, the error is zero and the net audited value
                '    equals the net book value.

                ' New - calculate average of book value: error value
                For i As Integer = 1 To Strata(iStrat).ReviewItems
                    ReviewItem = ReviewItem + 1

                    If SplItem(ReviewItem).QAmt <> 0.0# Then
                        If SplItem(ReviewItem).RvAmt <> 0.0# Then
                            ' The ratio uses the absolute reviewed amount, so its sign follows the
                            ' questioned amount.
                            TmpRatio = (SplItem(ReviewItem).QAmt / (Math.Abs(SplItem(ReviewItem).RvAmt)))
                            Strata(iStrat).QRatios += TmpRatio
                            Strata(iStrat).SqQRatios += (TmpRatio * TmpRatio)
                        Else
                            TmpRatio = 0.0#
                        End If
                    End If
                Next i

                ' Average ratio
                If Strata(iStrat).ReviewItems > 0 Then
                    ' The divisor counts every reviewed item, including those with no error or a
                    ' zero reviewed amount. Example: ratios 0.1 and 0.3 among 4 items average 0.1,
                    ' which projects 500 on a total of 5000.
                    Strata(iStrat).AvgQRatio = Strata(iStrat).QRatios / Strata(iStrat).ReviewItems
                End If

                ' Ratio projection
                Prj(iStrat).QDus = Strata(iStrat).AvgQRatio * Strata(iStrat).TotAmount_Abs
                Prj(NumSmpStrata + 1).QDus += Prj(iStrat).QDus

            End With
            Return True

        Catch ex As Exception
            Dim msg1 As String = ex.Message
            Display_Error(msg1, Err.Number, "EvaluateDollarUnitStratum")
            Return False

        End Try
    End Function
    Private Function EvaluatePhysicalUnitStratum(ByRef ReviewItem As Integer, ByVal iStrat As Integer, ByVal NumSmpStrata As Integer) As Boolean
        Try

            ' Average questioned error
            If Strata(iStrat).ReviewItems > 0 Then Strata(iStrat).QAvg = (Strata(iStrat).QAmt) / (Strata(iStrat).ReviewItems)

            ' Average ratio
            If Strata(iStrat).RvAmt > 0.0# Then Strata(iStrat).QRatio = (Strata(iStrat).QAmt) / (Strata(iStrat).RvAmt)

            ' Average questioned error
            ' Average ratio
            Prj(iStrat).QDiff = Strata(iStrat).QAvg * Strata(iStrat).Items
            Prj(iStrat).QRatio = Strata(iStrat).QRatio * Strata(iStrat).TotAmount_Abs

            With Strata(iStrat)
                ' A stratum reviewed in full (Items not above ReviewItems) uses n rather than n -
                ' 1. Its standard error is set to zero further down.
                If Strata(iStrat).Items > Strata(iStrat).ReviewItems Then
                    Prj(iStrat).DgFdm_Diff = Strata(iStrat).ReviewItems - 1
                    Prj(iStrat).DgFdm_Ratio = Strata(iStrat).ReviewItems - 1
                Else
                    Prj(iStrat).DgFdm_Diff = Strata(iStrat).ReviewItems
                    Prj(iStrat).DgFdm_Ratio = Strata(iStrat).ReviewItems
                End If

                'Initialize strata statistics 
                ' 1. For each item in the stratum:
                '    a. If the item has an error greater than zero, calcuate the deviation (error - average error)
                '    b. Square these error values and sum to produce the sum-of-squares.
                '    c. If the item has an error equal to zero, the deviation is zero and thus also the amount added to the
                '       the sum of squares.  
                ' 2. This sum of squares value is then divided by the degrees of freedom (reviewed items minus 1)
                ' 3. The square root of the difference Then produces the standard deviation of the average error.
                ' 4. The standard error Is the root difference between the variance of the average error and the projected
                '    variance from the population items.
                ' 5. The average questioned error Is then multiplied by the number of items in the stratum to produce
                '    an upper bound to the projected error, assuming that all errors in value were identified.  
                '    The average questioned ratio is multiplied by the total amount of all of the items in the 
                '    stratum to produce an upper bound as well.  These two values are assigned to variables in case it is 
                '    later determined this value is the final projection from the stratum.  The difference value is then 
                '    multiplied by the rosund factor.

                Dim DevDiff As Double = 0.0#
                Dim DevRatio As Double = 0.0#

                ' Calculate statistics for average and ratio values
                For i As Integer = 1 To Strata(iStrat).ReviewItems
                    ReviewItem = ReviewItem + 1
                    ' Each squared deviation is divided by df inside the loop, so the sum is the
                    ' sample variance. With df 0 nothing is added and the SD stays zero.
                    If Prj(iStrat).DgFdm_Diff > 0 Then DevDiff += (SplItem(ReviewItem).QAmt - Strata(iStrat).QAvg) ^ 2 / Prj(iStrat).DgFdm_Diff
                    ' The ratio residual is the questioned amount minus the stratum ratio times
                    ' the absolute reviewed amount of the item.
                    If Prj(iStrat).DgFdm_Ratio > 0 Then DevRatio = Devratio + (SplItem(ReviewItem).QAmt - Strata(iStrat).QRatio * Math.Abs(SplItem(ReviewItem).RvAmt)) ^ 2 / Prj(iStrat).DgFdm_Ratio
                Next i

                ' SD of questioned average error 
                ' SD of questioned ratio error 
                Strata(iStrat).SD_QAvg = CDbl(Math.Sqrt(DevDiff))
                Strata(iStrat).SD_QRatio = CDbl(Math.Sqrt(DevRatio))

                ' Standard error of questioned average error 
                ' Standard error of questioned ratio error 
                If Strata(iStrat).Items > Strata(iStrat).ReviewItems Then
                    ' Standard error with the finite population correction, sqrt(s^2 * (1/n -
                    ' 1/N)). Example: s^2 = 400, n = 10, N = 100 gives sqrt(36) = 6. A full review
                    ' leaves the SE at zero.
                    Strata(iStrat).SE_QAvg = CDbl(Math.Sqrt(DevDiff * ((1 / Strata(iStrat).ReviewItems) - (1 / Strata(iStrat).Items))))
                    Strata(iStrat).SE_QRatio = CDbl(Math.Sqrt(DevRatio * ((1 / Strata(iStrat).ReviewItems) - (1 / Strata(iStrat).Items))))
                Else
                    Strata(iStrat).SE_QAvg = 0
                    Strata(iStrat).SE_QRatio = 0
                End If

                ' Projected strata questioned error 
                ' upper bound average and ratio questioned error 
                ' upper bound difference and ratio questioned error
                Prj(iStrat).SE_QDiff = Strata(iStrat).SE_QAvg * Strata(iStrat).Items
                Prj(iStrat).SE_QRatio = Strata(iStrat).SE_QRatio * Strata(iStrat).Items

                ' Combined average total and ratio total variance 
                Prj(NumSmpStrata + 1).QDiff += Prj(iStrat).QDiff
                Prj(NumSmpStrata + 1).QRatio += Prj(iStrat).QRatio

                ' adjust combined standard error averages 
                ' adjust combined standard error averages 
                Prj(NumSmpStrata + 1).SE_QDiff = Math.Sqrt(Prj(NumSmpStrata + 1).SE_QDiff ^ 2 + Prj(iStrat).SE_QDiff ^ 2)
                Prj(NumSmpStrata + 1).SE_QRatio = Math.Sqrt(Prj(NumSmpStrata + 1).SE_QRatio ^ 2 + Prj(iStrat).SE_QRatio ^ 2)

            End With

            Return True
        Catch ex As Exception
            Dim msg1 As String = ex.Message
            Display_Error(msg1, Err.Number, "EvaluatePhysicalUnitStratum")
            Return False
        End Try
    End Function
    Private Sub Spread_Enable_Change(ByRef FPSheet As FarPoint.Win.Spread.SheetView, ByVal iStrat As Integer)
        ' change the lock code to false for methods column
        'April 21, 2011 - Modified to handle Summary Method column weirdness
        With FPSheet
            ' stratum mapping
            Dim iRow As Integer = iStrat - 1
            If Strata(0).ReviewItems > 0 Then iRow += 1

            ' The method column shifts right by one for multi-file samples and one more when
            ' methods are shown. Example: stratum 2 with a cutoff row, multi-file and methods
            ' gives cell (2, 6).
            Dim iCol As Integer = 4
            If Samp_Inf.bMultiFile Then iCol += 1
            If bMethodShow() Then iCol += 1
            .Cells(iRow, iCol).Locked = False
        End With
    End Sub
    Private Sub btnShowSampleSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowSampleSummary.Click
        Try
            Dim bOK = SetSampleSummaryText(spdShow, spdShow.Sheets(0))
            If bOK Then
                ' The current tab is stacked under its old name before sNewWSname is overwritten,
                ' so this call must come first.
                Call ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname)
                sNewWSname = "Sample Summary"
                lbl_spdShow.Text = "Summary of " & sAppDesc() & " Results"
                TableLayoutPanel_TabOGen.RowStyles(0).SizeType = SizeType.AutoSize
                lblRptType.Text = "SHOWSUM"
                pnlConfLim.Visible = False
                Me.Text = SampType & "Sample summary"
                TabControl.SelectTab(3)
                SetNavButtons(btnBack, True, btnNext, False, Nothing, False)
                EnablePrintToXL = True
            End If

        Catch ex As Exception
            Dim Msg As String = ex.Message
            Display_Error(Msg, Err.Number, "btnShowSampleSummary_Click")

        End Try
    End Sub
    ' ------------------------------------------------------------------------------
    ' 03-25-2010 - modify code to control format based on account style
    ' 03-25-2010 - examine modifications in mid-September to add Summary column
    ' 11-16-2012 - updated to reflect new behavior for DUS and different SU in projection binds
    Private Function SetSampleSummaryText(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView) As Boolean
        Try
            'Populate text in sampling summary work sheet; the dollar unit layout has one sampling stratum
            If Samp_Inf.bDUSsngl AndAlso UBound(Strata) = 2 Then
                Return SetSampleSummary_DollarUnit(FPSpd, FPsheet)
            Else
                Return SetSampleSummary_PhysUnit_DlrUnit(FPSpd, FPsheet)
            End If

        Catch ex As Exception
            Dim Msg As String = ex.Message
            Display_Error(Msg, Err.Number, "SetSampleSummaryText")
            ' Nothing converts to False for this Boolean result.
            Return Nothing

        End Try
    End Function
    Private Function SetSampleSummary_DollarUnit(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView) As Boolean
        ' Create sample table
        ' Evaluate sampling approach (eventually will use data from Sample_Design_ProjSingle_form)
        Try

            With FPsheet
                'clean out the sheet
                .RowCount = 0
                .ColumnCount = 0
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 0

                ' setup work sheet for margin of error and OR calculations
                ' 3 cols x 7 rows being formatted
                .ColumnHeaderRowCount = 1
                .RowHeaderColumnCount = 1
                .ColumnCount = 3
                .RowCount = 7
                .FrozenRowCount = 0

                ' Set spread styles
                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Info_Back
                    .CellType = New FarPoint.Win.Spread.CellType.TextCellType
                    .Locked = True
                    .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                    .VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With

                ' set row header styles
                With .RowHeader.Columns(0)
                    .Width = 280
                    .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    .BackColor = EZQ_Color.Hdr_Back
                    .Resizable = True
                End With

                ' set column header styles
                .ColumnHeader.Rows(0).Resizable = True

                ' Apply general template
                Call ApplySpreadTemplate_General(FPSpd, FPsheet)

                ' Populate column headings
                With .ColumnHeader
                    .Cells(0, 0).Text = "High Dollar Stratum"
                    .Cells(0, 1).Text = "Sampling Stratum"
                    .Cells(0, 2).Text = "Combined"
                End With

                ' Populate row headings
                With .RowHeader
                    .Cells(0, 0).Text = "Stratum Amount (cum abs val)"
                    .Cells(1, 0).Text = "Stratum Items"
                    .Cells(2, 0).Text = "Reviewed Amount (cum abs val)"
                    .Cells(3, 0).Text = "Reviewed Items"
                    .Cells(4, 0).Text = "Questioned Amount (net)"
                    .Cells(5, 0).Text = "Total of Questioned Ratios (net)"
                    .Cells(6, 0).Text = "Average of Questioned Ratios (net)"
                End With

                'set up cell types for numeric cell formats
                Dim CellTypeNumAmt As New FarPoint.Win.Spread.CellType.NumberCellType
                With CellTypeNumAmt
                    .ShowSeparator = True
                    .DecimalPlaces = Samp_Inf.DecimalPlaces
                    .FixedPoint = True
                    ' Amounts above 999999999999999 are outside the range this cell type accepts.
                    .MaximumValue = 999999999999999.0
                End With

                'set up cell types for numeric cell formats
                Dim CellTypeNumCnt As New FarPoint.Win.Spread.CellType.NumberCellType
                With CellTypeNumCnt
                    .ShowSeparator = True
                    .DecimalPlaces = 0
                End With

                Dim CellTypeNumDbl As New FarPoint.Win.Spread.CellType.NumberCellType
                With CellTypeNumDbl
                    .DecimalPlaces = 7
                    .FixedPoint = True
                End With

                Dim CellTypeText As New FarPoint.Win.Spread.CellType.TextCellType

                ' Populate sample parameters
                ' Copy general sample information
                ' change to value rather than copy action

                Dim j As Integer 'Column Index
                Dim i As Integer 'Row Index
                ' Columns map straight to Strata(0), Strata(1) and Strata(2). Column 2 holds the
                ' combined entry only when there is one sampling stratum.
                For j = 0 To 2

                    ' Change to value-based assignment
                    .Cells(0, j).CellType = CellTypeNumAmt
                    .Cells(1, j).CellType = CellTypeNumCnt
                    .Cells(2, j).CellType = CellTypeNumAmt
                    .Cells(3, j).CellType = CellTypeNumCnt
                    .Cells(4, j).CellType = CellTypeNumAmt
                    .Cells(5, j).CellType = CellTypeNumDbl
                    .Cells(6, j).CellType = CellTypeNumDbl

                    'set values for numeric cell formats
                    .Cells(0, j).Value = Strata(j).TotAmount_Abs
                    .Cells(1, j).Value = Strata(j).Items
                    .Cells(2, j).Value = Strata(j).RvAmt
                    .Cells(3, j).Value = Strata(j).ReviewItems
                    .Cells(4, j).Value = Strata(j).QAmt
                    ' No Cell Formats for n/a and fmULL - text format works elsewhere

                    ' Cell type for n/a cell formats
                    ' Leave Q total & AV total blank for higher-amount stratum
                    ' alternative is to populate with zeros; not good
                    If j = 0 Or j = 2 Then
                        .Cells(5, j).CellType = CellTypeText
                        .Cells(5, j).Text = "n/a"
                        .Cells(6, j).CellType = CellTypeText
                        .Cells(6, j).Text = "n/a"
                    Else
                        ' conditionally populate ratio amounts
                        If Strata(j).QAmt = 0 Then
                            .Cells(5, j).CellType = CellTypeText
                            .Cells(5, j).Text = "-"
                            .Cells(6, j).CellType = CellTypeText
                            .Cells(6, j).Text = "-"
                        Else
                            .Cells(5, j).Value = Strata(j).QRatios
                            .Cells(6, j).Value = Strata(j).AvgQRatio
                            .Cells(6, j).Font = EZQ_Font.OutputFontBold
                        End If
                    End If
                Next

                Call SizeRowsAndCols(FPsheet, True, 1.1!, 1.1!)

                'set active cell to A1
                .SetActiveCell(0, 0)

            End With
            Return True

        Catch ex As Exception
            Dim Msg As String = ex.Message
            Display_Error(Msg, Err.Number, "SetSampleSummary_DollarUnit")
            Return False

        End Try
    End Function

End Class
