Option Strict Off
Option Explicit On

Partial Public Class SampleSelector_Amounts_form

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' On success Strata holds the high dollar stratum at 0, the formed strata at 1 to N and the
    ''' combined stratum at N + 1, and NumberOfStrata is rewritten to N. It returns False after a
    ''' dialog when too many strata were asked for.
    ''' </summary>
    Friend Function SetSamplingStrata() As Boolean

        Try
            'Set up sampling strata.
            'The first stratum is always the High Dollar Stratum, which contains *only* the items
            '   that qualify for the High Dollar (I) Stratum.  And, it is a PSEUDO stratum, in the
            '   sense that, even if there are High Dollar Items in the universe, they may not all
            '   be selected into the sample.
            'Thus, as an array index, array element[0] contains the High Dollar Stratum data,
            '   but 'EZQuantS.Samp_Inf.NumberOfStrata' obviously does NOT include the High Dollar
            '   Stratum.
            'So, strata are indexed [0] thru 'EZQuantS.Samp_Inf.NumberOfStrata'.

            ReDim Strata(Samp_Inf.NumberOfStrata + 1)    'reserve an extra strata for the High Dollar or (I) stratum

            'First determine High Dollar (Strata(0)).  If item(s) exist, High Dollar stratum
            ' is aImItems(0) thru item at the end of this loop, i.e. while High Dollar items still exist
            With Strata(0)

                ' It is zeroed when there are no high dollar items, so the combined totals and the
                ' "High $" profile row add nothing.
                If Samp_Inf.HiDollarStratumItems = 0 Then
                    .MinValue = 0
                    .MaxValue = 0
                    .Items = 0
                    .ReviewItems = 0
                    .TotAmount_Abs = 0
                    .TotAmount_Net = 0
                Else
                    ' Sort_Index runs in descending absolute amount, so the last high dollar item
                    ' gives the lower limit and the first gives the upper limit.
                    .MinValue = System.Math.Abs(InRecord(Sort_Index(Samp_Inf.HiDollarStratumItems - 1)).Amt)
                    .MaxValue = System.Math.Abs(InRecord(Sort_Index(0)).Amt)
                    .Items = Samp_Inf.HiDollarStratumItems
                    .ReviewItems = Samp_Inf.HiDollarStratumItems    'NOTE that it is possible to have not items
                    .TotAmount_Abs = Samp_Inf.HiDollarStratumAmt
                    .TotAmount_Net = Samp_Inf.HiDollarStratumNet
                End If

            End With    'decision structure

            'Initialize variables used in the Ubobie stratification scheme:
            'Just a slight change to the original Ubobie scheme.  Instead of Avg. Dollars/Stratum = SampUniverseAmt / NumberOfStrata,
            '   Avg. Dollars/Stratum = (SampUniverseAmt - HiDollarStratumAmt) / (NumberOfStrata - 1) [if HiDollarStratumItems > 0]
            '                        = SampUniverseAmt / (NumberOfStrata - 1) [if HiDollarStratumItems = 0]
            'In other words, (1) don't consider the High Dollar items in the Avg. Dolars/Stratum, but (2) still consider
            '   the High Dollar Stratum as a stratum in its own right.
            'NOTE that the "Schedule" is a matrix of stratum numbers, a specific subset of the the PPS selections, with
            '   the stratum into which the PPS selection # fell.
            Dim NetAmount_Remainder As Double = Universe.NetAmounts_Total - Samp_Inf.HiDollarStratumNet
            Dim AbsAmount_Remainder As Double = Universe.AbsoluteAmounts_Total - Samp_Inf.HiDollarStratumAmt

            Dim Items_Remainder As Long = Samp_Inf.SamplingUniverseItems
            Dim Sampsize_Remainder As Integer = Samp_Inf.SampleSize
            Dim StratNumber_Remainder As Integer = Samp_Inf.NumberOfStrata

            ' Target amount per stratum and amount per review item, both excluding the high dollar
            ' stratum. Example: 900,000 left, 3 strata and a sample of 60 give 300,000 and 15,000.
            Dim AvgStratAmt As Double = AbsAmount_Remainder / Samp_Inf.NumberOfStrata
            Dim AvgTakeAmt As Double = AbsAmount_Remainder / Samp_Inf.SampleSize
            Dim SumAmt_Abs As Double = 0.0#
            Dim SumAmt_Net As Double = 0.0#
            Dim StratItems As Long = 0

            Dim ItemAmt_Abs As Double = 0.0#
            Dim ItemAmt_Net As Double = 0.0#
            'NOTE: "LastItemAmt_Abs" is used to detect successive records of the same amount
            Dim LastItemAmt_Abs As Double = 0.0#

            'implement the Ubobie stratum formation scheme

            Dim StratNumber As Integer = 0        'stratum counter
            ' The high dollar items occupy Sort_Index positions 0 to HiDollarStratumItems - 1. The
            ' loop pre-increments, so the index is stepped back once before it starts.
            Dim SchedIndex As Long = Samp_Inf.HiDollarStratumItems          'schedule counter.  NOTE that this is an index into InRecord and *not* an item number!
            'Setup for each stratum
            If SchedIndex = 0 Or SchedIndex < InRecord.Length Then
                ' This stores the signed amount. The profile grid applies Abs when it shows the
                ' limits.
                Strata(StratNumber + 1).MaxValue = InRecord(Sort_Index(SchedIndex)).Amt
            End If
            SchedIndex -= 1

            'While still an item stratum to form
            Do While SchedIndex < InRecord.Length - 1 And StratNumber < Samp_Inf.NumberOfStrata - 1 And _
                Sampsize_Remainder > 0

                SchedIndex += 1
                ' This must be captured before ItemAmt_Abs is overwritten, because the
                ' equal-amount test compares consecutive items.
                LastItemAmt_Abs = ItemAmt_Abs
                ItemAmt_Net = InRecord(Sort_Index(SchedIndex)).Amt
                ItemAmt_Abs = System.Math.Abs(ItemAmt_Net)

                'Ubobie scheme:  Assign items to current Stratum until it's full...
                If ItemAmt_Net = 0 Then
                    StratItems += 1
                ElseIf (AvgStratAmt - SumAmt_Abs) / ItemAmt_Abs >= 0.5# _
                    Or SumAmt_Abs = 0 Or StratItems < 2 _
                    Or ItemAmt_Abs = LastItemAmt_Abs Then
                    SumAmt_Abs += ItemAmt_Abs
                    SumAmt_Net += ItemAmt_Net
                    StratItems += 1
                Else

                    'Sequentially number the strata on the way out
                    StratNumber += 1
                    ' The item that closes a stratum becomes the upper limit and the first item of
                    ' the next one. The closing stratum's lower limit is the item before it.
                    Strata(StratNumber + 1).MaxValue = ItemAmt_Abs
                    With Strata(StratNumber)
                        .MinValue = System.Math.Abs(InRecord(Sort_Index(SchedIndex - 1)).Amt)
                        .TotAmount_Abs = SumAmt_Abs
                        .TotAmount_Net = SumAmt_Net
                        .Items = StratItems
                        ' Review items are in proportion to the stratum's share of the remaining
                        ' amount, e.g. 300,000 / 15,000 = 20. CInt rounds halves to even. Max is
                        ' applied before Min, so a stratum with one item gets one review item, not
                        ' two.
                        .ReviewItems = CInt(SumAmt_Abs / AvgTakeAmt)
                        .ReviewItems = System.Math.Max(.ReviewItems, 2)        'At least 2 sample items from each stratum
                        .ReviewItems = System.Math.Min(.ReviewItems, .Items)
                    End With    'decision structure

                    'Adjust the remainder variables after initial stratum has been formed
                    'Items decrease by the number of sample items (1 item/stratum)
                    StratNumber_Remainder -= 1
                    ' At least two review items must remain for the strata still to be formed, or
                    ' the whole stratification is abandoned.
                    Sampsize_Remainder -= Strata(StratNumber).ReviewItems
                    If Sampsize_Remainder < 2 Then
                        Display_Dialog("The specified number of strata is too large" & vbCrLf & _
                                "for this sampling universe and sample size", _
                                "Stratification, physical unit sampling ", _
                                "/O")
                        Return False
                    Else
                        Items_Remainder -= Strata(StratNumber).Items
                        AbsAmount_Remainder -= Strata(StratNumber).TotAmount_Abs
                        NetAmount_Remainder -= Strata(StratNumber).TotAmount_Net

                        'reset the averages for the next stratum
                        AvgTakeAmt = AbsAmount_Remainder / Sampsize_Remainder
                        AvgStratAmt = AbsAmount_Remainder / StratNumber_Remainder
                        'Initialize for the start of the next stratum
                        SumAmt_Abs = ItemAmt_Abs
                        SumAmt_Net = ItemAmt_Net
                        StratItems = 1
                    End If
                End If

            Loop    'stratum formation loop for one stratum.  Must execute for *all* strata.

            'SchedIndex has gone beyond the last item in the universe, so put the remaining items
            '   into the last stratum
            If Items_Remainder > 0 Then
                ' Everything not placed in a closed stratum, including the review items still
                ' owed, goes into the last stratum.
                If Sampsize_Remainder < 2 Then
                    Display_Dialog("The specified number of strata is too large" & vbCrLf & _
                            "for this sampling universe and sample size", _
                            "Stratification, physical unit sampling ", _
                            "/O")
                    Return False
                Else
                    StratNumber += 1
                    With Strata(StratNumber)
                        .TotAmount_Abs = AbsAmount_Remainder
                        .TotAmount_Net = NetAmount_Remainder
                        .Items = Items_Remainder
                        .ReviewItems = Sampsize_Remainder
                    End With
                End If
            End If

            'Set the MinValue for the last stratum
            Strata(StratNumber).MinValue = System.Math.Abs(InRecord(Sort_Index(InRecord.Length - 1)).Amt)
            'Set 'EZQuantS.Samp_Inf.NumberOfStrata' = # of last stratum created normally, not High $ (I) stratum
            Samp_Inf.NumberOfStrata = StratNumber

            'Resize array 'EZQuantS.Strata()' to add a summary stratum = last stratum
            ReDim Preserve Strata(StratNumber + 1)
            ' The summary stratum must be the last element. SelectSample sizes Spl from
            ' Strata(Strata.Length - 1).ReviewItems, and the walk over the population stops at
            ' that element's Items.
            With Strata(StratNumber + 1)
                'Set Combined/Summary Stratum to zero then increment this stratum
                .TotAmount_Abs = 0
                .TotAmount_Net = 0
                .Items = 0
                .ReviewItems = 0
                For SchedIndex = 0 To StratNumber
                    .TotAmount_Abs += Strata(SchedIndex).TotAmount_Abs
                    .TotAmount_Net += Strata(SchedIndex).TotAmount_Net
                    .Items += Strata(SchedIndex).Items
                    .ReviewItems += Strata(SchedIndex).ReviewItems
                Next
                ' The combined upper limit comes from the highest stratum that actually holds
                ' items.
                If Samp_Inf.HiDollarStratumItems > 0 Then
                    .MaxValue = Strata(0).MaxValue
                Else
                    .MaxValue = Strata(1).MaxValue
                End If
                .MinValue = Strata(StratNumber).MinValue
            End With

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetSamplingStrata")
            Return False
        End Try

    End Function    'SetSamplingStrata


    Friend Function SelectSample(ByRef Seed As Integer) As Boolean

        'This sub selects physical unit samples.
        '
        'Parameters:
        '[1] Seed contains a long integer with which to 'seed' the random number generator to
        '   generate a performance sample.
        '[2] InRecord is an array (passed module-wide) containing the records of the input file.
        '[3] Sort_Index is an array (passed module-wide) containing the InRecord absolute values
        '   sorted in descending sequence.
        '[4] Spl is an arry (passed module-wide) for the user's selected sample (item numbers).
        '[5] Strata is an array (passed module-wide) for the strata boundary amounts
        'To modify 'Spl',  given an integer X from 0 to N-1 and which has never been
        '   used before, replace Sort_Index[X] with the element in Sort_Index corresponding
        '   to pseudo-randomly generated integer Y from X to N-1 and then replace element Y in
        '   Sort_Index with integer X (i.e. C1 = Sort_Index[X];
        '   Sort_Index[X] = Sort_Index[Y]; Sort_Index[Y] = C1).
        'To undo the previous step, given an integer X from 0 to N-1 and which has been used
        '   before, repeat the above transformation for integers X to 0.
        'The SELECTED sample is then the SortedIndex elements indexed 0 thru SampStrataItems(0) - 1
        '   added to that which contains the items schedule from the strata.

        Try

            'The only allowed sample sizes for Dollar Unit Sampling are >=30 (spit/spat).  The
            ' sampling interval k is 1/100 of the .5% value of the Universe's total amounts.
            'For Physical Unit Sampling, select 1 element out of every N elements per stratum,
            '  where N is the number of elements in the current stratum divided by the number
            '  of sample size allocated to that stratum.
            'Set the arrays for the  Dollar Unit Sampling procedure.  Remember that there is
            '  always at least 1 element from the High Dollar Stratum.
            ReDim Spl(Strata(Strata.Length - 1).ReviewItems - 1)
            ' Spl holds InRecord indexes of the sample, grouped by stratum in the order the strata
            ' were formed. The display walks it in that same order.
            If Samp_Inf.bDUSsngl Then
                ' DlrHit is indexed alongside Spl. ReDim takes an upper bound, so it has one
                ' element more than Spl.
                ReDim DlrHit(Spl.Length)
            End If

            'Select review items from Schedule SchedIndex
            If Strata(0).ReviewItems > 0 Then
                ' High dollar items are taken in full, as the largest amounts, with no random
                ' draw.
                For SchedLoop As Long = 0 To Strata(0).ReviewItems - 1
                    Spl(SchedLoop) = Sort_Index(SchedLoop)
                Next
                If Strata(0).ReviewItems > 1 Then
                    ReviseShowOrder(0, Strata(0).ReviewItems - 1)
                End If
            End If

            'Set up other Sampling Information
            AppDateTime = Now
            ' This is the sampling interval for dollar unit selection, e.g. 1,000,000 / 50 =
            ' 20,000 per hit.
            Samp_Inf.SamplingThresholdAmt = Samp_Inf.SamplingUniverseAmt / Samp_Inf.SampleSize

            If Samp_Inf.bDUSsngl Then
                Return SelectDollarUnitSample(Seed)
            Else
                Return SelectPhysicalUnitSample(Seed)
            End If

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SelectSample")
            Return False
        End Try

    End Function 'SelectSample

    Friend Function SelectDollarUnitSample(ByRef Seed As Integer) As Boolean

        Try

            'As of 02/18/2009, the ONLY allowed sample sizes for Dollar Unit Sampling are >=30 (spit, spat).
            'Sampling interval k is 1/100 of the .5% value of the Universe's total amounts.
            'Consider sampling remaining items from 2nd to the last stratum
            With ProcFlags
                ' NeedToSave is set back to True only when the whole selection completes.
                .NeedToSave = False
            End With

            ' This keeps the seed value from before ScrambleOrder receives Seed ByRef. Only
            ' RandSeed drives the start point.
            Dim RandSeed As Long = Seed
            ScrambleOrder(Seed)

            Dim SampInterval As Double = Samp_Inf.SamplingThresholdAmt
            ' The random start is rounded to cents. Example: interval 20,000 and a uniform draw of
            ' 0.123456 give Int(246,912 + 0.5) / 100 = 2,469.12.
            Dim SelectorSeed As Double = Int(Unifrm(RandSeed) * 100 * SampInterval + 1 / 2) / 100
            Dim ItemSum As Double = 0

            Samp_Inf.FirstDollarHit = SelectorSeed

            'special condition for the High Dollar Stratum, which must be sampled as
            ' it becomes available here.  This was taken care of in the stratification routine.
            ' (High Dollar Items always must get selected AND are always be reviewed, in this scheme).
            'The initial portion of 'Spl()' is the High Dollar Stratum
            Dim SchedIndex As Long = Strata(0).Items - 1
            Dim SampleIndex As Long = SchedIndex
            Dim SchedEndIndex As Long = SampleIndex + 1    'end index of the High Dollar Stratum

            Do While SchedIndex < Strata(Strata.Length - 1).Items - 1

                'select by dollar bills
                SchedIndex += 1

                Dim ItemAmount_Abs As Double = System.Math.Abs(InRecord(Rand_Index(SchedIndex)).Amt)
                ' An item at or above the interval could take more than one hit, so selection
                ' stops. NeedToSave stays False in that case.
                If ItemAmount_Abs < SampInterval Then
                    ItemSum += ItemAmount_Abs
                    ' Since every item is below the interval and the hit point then moves up by a
                    ' whole interval, an item can be hit at most once. Example: 1,800 summed
                    ' before, a 1,000 item and a hit point of 2,469.12 give a hit 669.12 into that
                    ' item.
                    If ItemSum >= SelectorSeed Then
                        'select item
                        SampleIndex += 1
                        Spl(SampleIndex) = Rand_Index(SchedIndex)
                        DlrHit(SampleIndex) = SelectorSeed - ItemSum + ItemAmount_Abs
                        SelectorSeed += SampInterval
                    End If
                Else
                    'The item amount is at least as big as the sampling interval.  Get out.  This condition can and should be
                    '  enforced at an upper level of code.
                    Display_Dialog("A computational precision anomaly has occurred that" & vbCrLf & _
                        "required termination of sample selection for the specified sample size." & _
                        vbCrLf & vbCrLf & "Please try again with a slightly different sample size.", " ", "/O")
                    Return False
                End If

            Loop

            If SampleIndex > SchedEndIndex Then
                ReviseShowOrder(SchedEndIndex, SampleIndex)
            End If
            With ProcFlags
                .NeedToSave = True
            End With

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SelectDollarUnitSample")
            Return False
        End Try

    End Function    'SelectDollarUnitSample

    Friend Function SelectPhysicalUnitSample(ByRef Seed As Integer) As Boolean

        'This sub generates a sample for selecting physical units or "slices of salami".  It's
        ' called "mold bread sampling" ... I dunno . . .

        Try

            With ProcFlags
                .NeedToSave = False
            End With
            Dim SchedIndex As Long = Strata(0).Items - 1   ' "Items" is one less than number of array elements for the High Dollar stratum
            Dim SampleIndex As Long = SchedIndex    'cursor reset for low $ (1) stratum
            Dim NoMoreLowDollarSchedItems As Long

            Dim ItemsRemaining As Long
            Dim ReviewItemsRemaining As Integer

            Dim StrataIndex As Integer = 0
            Do While StrataIndex < Samp_Inf.NumberOfStrata

                ' This is the first Spl position of this stratum's block, used to sort only that
                ' block.
                NoMoreLowDollarSchedItems = SampleIndex + 1
                StrataIndex += 1
                ItemsRemaining = Strata(StrataIndex).Items    'Items is one more than the actual # of items
                ReviewItemsRemaining = Strata(StrataIndex).ReviewItems
                Dim ItemLoop As Long = 0

                Do While ItemLoop < Strata(StrataIndex).Items
                    ItemLoop += 1
                    ' SchedIndex runs through Sort_Index continuously across strata, which relies
                    ' on each stratum being a contiguous run of the sorted order.
                    SchedIndex += 1
                    ' This is selection sampling. The chance of taking an item is the review items
                    ' still owed divided by the items still unseen. When the two are equal the
                    ' ratio is 1, and once the quota is met it is 0, so each stratum gives up
                    ' close to its ReviewItems.
                    If Unifrm(Seed) <= CSng(ReviewItemsRemaining / ItemsRemaining) Then
                        SampleIndex += 1
                        Spl(SampleIndex) = Sort_Index(SchedIndex)
                        ReviewItemsRemaining -= 1
                    End If
                    ItemsRemaining -= 1

                Loop

                If SampleIndex > NoMoreLowDollarSchedItems Then
                    ReviseShowOrder(NoMoreLowDollarSchedItems, SampleIndex)
                End If

            Loop

            With ProcFlags
                .NeedToSave = True
            End With

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SelectPhysicalUnitSample")
            Return False
        End Try

    End Function 'SelectPhysicalUnitSample

    ''' <summary>
    ''' This is a selection sort of Spl(Start) to Spl(Endd) by InRecord index, O(n²). Errors are
    ''' only shown, because a Sub cannot report failure to its caller.
    ''' </summary>
    Public Sub ReviseShowOrder(ByVal Start As Integer, ByVal Endd As Integer)

        'This sub sorts the array subset 'Spl(Start)' thru 'Spl(Endd)'
        '   into ascending sequence.  If further items are added to the sample between the optional
        '   showing of Files B and C, this sub can be used merely for the additional sample items.
        'Parameters:
        '   Start (INPUT) specifies the start of the portion of the selected sample to be ordered
        '   Endd (INPUT) specifies the end of the portion of the selected sample
        '       to be ordered.
        ' 'Spl()' is the array passed in module-wide that will contain the selected sample
        '   on exit from this sub.

        'NOTE:  This sub employs the simple "Straight Selection Sort" as detailed in Wirth (1976).

        Try

            Dim SampAdd As Integer
            Dim TempSampAdd As Integer
            Dim TempDlrHit As Double

            Dim Low As Integer
            Dim High As Integer
            Dim Smallest As Integer

            Low = Start
            High = Endd
            For Smallest = Low To High
                SampAdd = Smallest
                For Index As Integer = Smallest + 1 To High
                    If Spl(Index) < Spl(SampAdd) Then
                        SampAdd = Index
                    End If
                Next
                If SampAdd <> Smallest Then
                    'SampAdd now holds the smallest index in the unsorted section of the array.
                    'Smallest is where in the array we want to put it.
                    TempSampAdd = Spl(Smallest)
                    Spl(Smallest) = Spl(SampAdd)
                    Spl(SampAdd) = TempSampAdd
                    'I choose one array at a time.  Not actually very pretty, but it works
                    If Samp_Inf.bDUSsngl Then
                        'Exchange the associated Dollar Hit amounts
                        If DlrHit(Smallest) <> 0 Then
                            TempDlrHit = DlrHit(Smallest)
                            DlrHit(Smallest) = DlrHit(SampAdd)
                            DlrHit(SampAdd) = TempDlrHit
                        End If
                    End If    '(end array exchanges common to both sampling methods)
                End If
            Next

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ReviseShowOrder")
        End Try

    End Sub    'ReviseShowOrder

    Private Sub btnStrataProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStrataProfile.Click

        Try
            With spdShow
                If SetSrataProfileText(spdShow, .Sheets(0)) Then
                    ' The current tab, title and sheet name are passed before they are replaced
                    ' below.
                    ToTopOfTabStack(Me.TabControl.SelectedIndex, Me.Text, sNewWSname)
                    sNewWSname = "Strata Profile"
                    lbl_spdShow.Text = "Strata Profile of " & ImportFile.Path
                    Me.TableLayoutPanel_TabOGen.RowStyles(0).SizeType = SizeType.AutoSize

                    Me.lblRptType.Text = "STRATA PROFILE"
                    Me.Text = SampType & "Stratification profile"
                    Me.TabControl.SelectTab(7)
                    SetNavButtons(btnBack, True, btnNext, False, Nothing, False)
                    EnablePrintToXL = True
                End If
            End With

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnStrataProfile_Click")
        End Try

    End Sub    'btnStrataProfile_Click

    Private Function SetSrataProfileText(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView) As Boolean

        EZQforms.Main.Cursor = Cursors.WaitCursor

        Try

            With FPsheet

                'Clean-up shop prophylactically
                .RowCount = 0
                .ColumnCount = 0
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 0

                .ColumnHeaderRowCount = 1
                .ColumnHeader.DefaultStyle.BackColor = EZQ_Color.Hdr_Back
                .ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom


                ' The row count matches the Strata array after SetSamplingStrata: the high dollar
                ' stratum, NumberOfStrata strata and the combined row.
                .RowCount = Samp_Inf.NumberOfStrata + 2     '+ 2 for: High Dollar Strata + Combined Strata
                .ColumnCount = 7

                ApplySpreadTemplate_General(FPSpd, FPsheet)

                'For clarity, set all valid cells to be protected
                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .Locked = True
                End With

                'Determine file header string
                .ColumnHeader.Cells(0, 0).Text = "Stratum"
                .ColumnHeader.Cells(0, 1).Text = "Upper Limit"
                .ColumnHeader.Cells(0, 2).Text = "Lower Limit"
                .ColumnHeader.Cells(0, 3).Text = "Total Amount"
                .ColumnHeader.Cells(0, 4).Text = "Net Amount"
                .ColumnHeader.Cells(0, 5).Text = "Total Items"
                .ColumnHeader.Cells(0, 6).Text = "Review Items"

                'Define the format for the stratum column
                With .Cells(0, 0, .RowCount - 1, 0)
                    .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .BackColor = EZQ_Color.Hdr_Back
                    .Font = EZQ_Font.OutputFontSmallBold
                End With

                'Define cell types for each column (for correct sorting with mixed data types in a column)
                Dim IntType As New FarPoint.Win.Spread.CellType.NumberCellType
                IntType.ShowSeparator = True
                IntType.DecimalPlaces = 0
                IntType.MaximumValue = 999999999999999.0#

                Dim DblType As New FarPoint.Win.Spread.CellType.NumberCellType
                DblType.ShowSeparator = True
                DblType.DecimalPlaces = 2
                DblType.MaximumValue = 999999999999999.0#

                'Fill in the List
                Dim Xrow As Integer = -1
                Dim irow As Integer
                For irow = 0 To Samp_Inf.NumberOfStrata + 1
                    Xrow += 1
                    If irow = 0 Then
                        'High Dollar Stratum
                        .Cells(Xrow, 0).Text = "High $"
                    ElseIf irow = Samp_Inf.NumberOfStrata + 1 Then
                        'Combined / Summary
                        .Cells(Xrow, 0).Text = "Combined"
                    Else
                        .Cells(Xrow, 0).Text = irow.ToString
                    End If

                    'Strata limits
                    .Cells(Xrow, 1).Value = System.Math.Abs(Strata(irow).MaxValue)
                    .Cells(Xrow, 2).Value = System.Math.Abs(Strata(irow).MinValue)
                    .Cells(Xrow, 3).Value = Strata(irow).TotAmount_Abs
                    .Cells(Xrow, 4).Value = Strata(irow).TotAmount_Net
                    .Cells(Xrow, 1, Xrow, 4).CellType = DblType

                    'Sampling information
                    .Cells(Xrow, 5).Value = Strata(irow).Items
                    .Cells(Xrow, 6).Value = Strata(irow).ReviewItems
                    .Cells(Xrow, 5, Xrow, 6).CellType = IntType
                Next

            End With
            SizeRowsAndCols(FPsheet, True, 1.1, 1.1)
            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetSrataProfileText")
            Return False
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try

    End Function

    Private Sub btnReviewItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReviewItems.Click

        Try
            With spdShow
                If SetReviewItemsText(spdShow, .Sheets(0)) Then
                    ToTopOfTabStack(Me.TabControl.SelectedIndex, Me.Text, sNewWSname)
                    sNewWSname = "Review Items"
                    lbl_spdShow.Text = "Review Item Listing"
                    Me.TableLayoutPanel_TabOGen.RowStyles(0).SizeType = SizeType.AutoSize
                    Me.lblRptType.Text = "SHOWSMP"

                    If Samp_Inf.HiDollarStratumItems > 0 Then
                        Me.Text = SampType & "Listing of high dollar and sample items"
                    Else
                        Me.Text = SampType & "Listing of sample items"
                    End If
                    Me.TabControl.SelectTab(7)
                    SetNavButtons(btnBack, True, btnNext, False, Nothing, False)
                    EnablePrintToXL = True
                End If

            End With

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnReviewItems_Click")
        End Try

    End Sub    'btnReviewItems_Click

    Private Function SetReviewItemsText(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView) As Boolean

        Dim LeadingSpaces As Boolean = False

        EZQforms.Main.Cursor = Cursors.WaitCursor
        Try
            With FPsheet
                'Clean-up shop prophylactically
                .RowCount = 0
                .ColumnCount = 0
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 0

                .ColumnHeaderRowCount = 1
                ' There is one row per sample item. The loops below write exactly Strata(0 to
                ' NumberOfStrata).ReviewItems rows.
                .RowCount = Spl.Length
                .FrozenRowCount = 0
                If Samp_Inf.bDUSsngl Then
                    ' The extra column holds the dollar hit.
                    .ColumnCount = 4 + Field.Length
                Else
                    .ColumnCount = 3 + Field.Length
                End If

                ApplySpreadTemplate_General(FPSpd, FPsheet)

                Dim ColsForFieldData As Short = 3    'offset for Stratum, Item & Record Number columns

                'Determine file header string
                .ColumnHeader.Cells(0, 0).Text = "Stratum"
                .ColumnHeader.Cells(0, 1).Text = "Item"
                .ColumnHeader.Cells(0, 2).Text = "Record Number"
                .ColumnHeader.Cells(0, 3).Text = Field(0).sFldName

                If Samp_Inf.bDUSsngl Then
                    .ColumnHeader.Cells(0, 4).Text = "Dollar Hit"
                    ColsForFieldData = 4    'offset for Stratum, Item & Record Number columns + 1 for Dollar Hit
                End If

                For i As Short = 1 To Field.Length - 1
                    ' Extra fields start one column after the fixed columns. With dollar unit
                    ' sampling and three fields, Field(1) goes to column 5 and Field(2) to column
                    ' 6.
                    .ColumnHeader.Cells(0, ColsForFieldData + i).Text = Field(i).sFldName
                Next

                'For clarity, set all valid cells to be protected and rt aligned
                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Info_Back
                    .CellType = New FarPoint.Win.Spread.CellType.TextCellType
                    .Locked = True
                    .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                    .VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With

                'Highlight item numbers for easy reading
                With .Cells(0, 0, .RowCount - 1, 0)
                    .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                End With
                'A little trickery is employed here.
                'If a combined ABS & NET file format is employed, the user has
                ' requested NET values for display, and a single dollar unit sample
                ' is specified, then match with the sample dollar amounts together.
                'In all other cases, individually pull sample items from InRecord().
                If ImportFile.Type = 1 _
                And Field.Length > 1 Then
                    If IsNothing(Access) Then
                        Access.DataBaseEngine = _
                                New Microsoft.Office.Interop.Access.Dao.DBEngine
                        ' The file is opened once per form, shared and read-only.
                        Access.DataBase = _
                              Access.DataBaseEngine.OpenDatabase(ImportFile.Path, False, True)
                        Access.RecordSet.MoveFirst()
                        Access.RecordSet.MoveLast()
                    End If
                End If

                'Create workstrings for passing to Access Query Processor
                Dim FieldWorkStrings(Field.Length) As String
                Dim Xrow As Integer = -1
                Dim irow As Long
                For Ustratum As Integer = 0 To Samp_Inf.NumberOfStrata
                    For ItemNo As Integer = 1 To Strata(Ustratum).ReviewItems
                        Xrow += 1
                        irow = Xrow

                        If Ustratum = 0 Then
                            .Cells(irow, 0).Text = "High $"
                        Else
                            .Cells(irow, 0).Text = Ustratum.ToString
                        End If

                        .Cells(irow, 1).Text = _
                            FormatNumText(ItemNo.ToString, 0, True)
                        .Cells(irow, 2).Text = _
                            FormatNumText(InRecord(Spl(Xrow)).RecID.ToString, 0, True)
                        .Cells(irow, 3).Text = _
                            FormatNumText(InRecord(Spl(Xrow)).Amt.ToString, Universe.DP_Amt, True)

                        If Samp_Inf.bDUSsngl Then
                            ' High dollar items are taken whole and are not picked by a hit, so
                            ' their dollar hit cell stays empty.
                            If Ustratum > 0 Then
                                .Cells(irow, 4).Text = _
                                    FormatNumText(DlrHit(Xrow).ToString, Universe.DP_Amt, True)
                            End If
                        End If

                        If Field.Length > 1 Then
                            'More than just the dollar amount
                            ' has been requested.
                            GetDescriptiveFieldValues(Spl(Xrow), FieldWorkStrings)

                            For ii As Short = 1 To Field.Length - 1
                                .Cells(irow, CShort(ii + ColsForFieldData)).Text = _
                                                sClearCarriageControls(FieldWorkStrings(ii).Trim)
                            Next
                        End If
                    Next    'loop thru review items for this stratum
                Next    'loop thru strata
            End With

            SizeRowsAndCols(FPsheet, True, 1.1, 1.1)

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetReviewItemsText")
            Return False
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try

    End Function 'SetReviewItemsText


    Private Function bIndexSorted() As Boolean

        'This sub passes the local native array 'InRecord()' and 'Sort_Index()' and calls the Bubble Sort subroutine.
        'Parameters:
        ' [1] InRecord() - array (passed) containing in-file data
        ' [2] Sort_Index() - array (passed) containing sort order data

        If Not Universe.Sorted Then

            ' Identity order comes first, so input that was read already sorted needs no sort.
            ReDim Sort_Index(InRecord.Length - 1)
            For I As Long = 0 To Sort_Index.Length - 1
                Sort_Index(I) = I
            Next

            If Universe.SortedAsRead Then
                Universe.Sorted = True
                Return Universe.Sorted
            Else
                Universe.Sorted = bSort_AbsValues(InRecord, Sort_Index, 0, _
                                Sort_Index.Length - 1, True)
            End If

        End If

        ' Percentages are recomputed on every call once the index is sorted.
        If Universe.Sorted Then

            'Set Cumulative Percentages
            Dim CummulativeDollars As Double = System.Math.Abs(InRecord(Sort_Index(0)).Amt)
            ' CumPct is a cumulative share in hundredths of a percent. Example: 125,000 of
            ' 1,000,000 gives 1,250, which is 12.50 percent. A zero AbsoluteAmounts_Total makes
            ' the quotient non-finite, and CUInt then throws with no handler here.
            InRecord(Sort_Index(0)).CumPct = _
                    CUInt(CummulativeDollars / Universe.AbsoluteAmounts_Total * _
                          10000)
            For SchedIndex As Long = 1 To InRecord.Length - 1
                CummulativeDollars += _
                        System.Math.Abs(InRecord(Sort_Index(SchedIndex)).Amt)
                InRecord(Sort_Index(SchedIndex)).CumPct = _
                        CUInt(CummulativeDollars / Universe.AbsoluteAmounts_Total * _
                          10000)
            Next

        End If

        Return Universe.Sorted

    End Function    'bIndexSorted

End Class
