Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class SampleEvaluator_Amounts_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header information of one .ezq file, kept per file while bRead_EZQFile_or_EZQFiles reads.
    ''' </summary>
    Private Structure Strata_Profile_per_File_
        ''' <summary>
        ''' The fields below hold the header values of a single .ezq file. They are kept apart for
        ''' each file so that files read together can be compared before their items are used.
        ''' </summary>
        Dim FileFormat As Integer
        Dim HiDlrNum As Integer
        Dim StratNum As Integer
        Dim DescCnt As Integer
        Dim HitIncl As Boolean
        Dim RecIncl As Boolean
        ''' <summary>
        ''' Declared Long, not Integer, so it can hold a 64-bit value.
        ''' </summary>
        Dim ItemDetailStart As Long
    End Structure

    ''' <summary>
    ''' For a new evaluation: sizes the detail grid to the review items of the strata just read,
    ''' high dollar items first and then each stratum in order (the order EvaluateSample reads),
    ''' and takes the field names written by Save_EZQ_Sampling_File from the column headers.
    ''' </summary>
    Private Sub SetDetailRowsFromStrata()
        Try
            With spdReviewItemsDetail_Sheet1
                ' The last Strata entry is the combined one, and its ReviewItems sets the row
                ' count. The loop below writes one row per review item of entries 0 to Length - 2,
                ' so those counts are expected to add up to it. Example: high dollar 3, stratum 1
                ' has 5 and stratum 2 has 4, giving 12 rows. Rows 0-2 read "High $", rows 3-7 read
                ' "1" and rows 8-11 read "2", and column 3 restarts at 1 for each stratum.
                Dim RowsNeeded As Integer = Strata(Strata.Length - 1).ReviewItems
                ' RowCount is set only when it differs, so a grid that already has the right size
                ' is left alone.
                If .RowCount <> RowsNeeded Then .RowCount = RowsNeeded
                Dim iRow As Integer = 0
                For iStratum As Integer = 0 To Strata.Length - 2
                    For iItem As Integer = 1 To Strata(iStratum).ReviewItems
                        ' Entry 0 is the high dollar stratum and is labelled by text, not by
                        ' number. The sampling strata keep their own index as their label.
                        If iStratum = 0 Then
                            .Cells(iRow, 0).Text = "High $"
                        Else
                            .Cells(iRow, 0).Text = iStratum.ToString
                        End If
                        .Cells(iRow, 3).Text = iItem.ToString
                        iRow += 1
                    Next
                Next
                ' ReDim to ColumnCount - 7 gives ColumnCount - 6 names, one for each of columns 4
                ' to ColumnCount - 3. Columns 0 to 3 and the last two columns are not fields.
                ' Example: with 10 columns, FieldName(0) to FieldName(3) come from headers 4 to 7.
                ReDim FieldName(.ColumnCount - 7)
                For C As Integer = 4 To .ColumnCount - 3
                    FieldName(C - 4) = .ColumnHeader.Cells(0, C).Text
                Next
            End With
        Catch ex As Exception
            ' Errors are shown and not rethrown, so the caller goes on with whatever rows were
            ' already written.
            Display_Error(ex.Message, Err.Number, "SetDetailRowsFromStrata")
        End Try
    End Sub

    ''' <summary>
    ''' Summary for physical unit, stratified dollar unit and combined samples: one column per
    ''' stratum (high dollar first) and one for the combined sample. Ratio rows apply to dollar unit
    ''' strata, average and ratio rows to physical unit strata.
    ''' </summary>
    Private Function SetSampleSummary_PhysUnit_DlrUnit(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView) As Boolean
        Try
            ' Strata is indexed 0 for high dollar, 1 to NumSmpStrata for the sampling strata and
            ' NumSmpStrata + 1 for the combined sample.
            Dim NumSmpStrata As Integer = UBound(Strata) - 1
            With FPsheet
                ' All counts are cleared before the sheet is rebuilt, so no cells or headers from
                ' an earlier report remain.
                .RowCount = 0
                .ColumnCount = 0
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 0

                .ColumnHeaderRowCount = 1
                .RowHeaderColumnCount = 1
                ' There is one column per Strata entry, so column j always shows Strata(j): high
                ' dollar, each stratum, then combined.
                .ColumnCount = NumSmpStrata + 2
                .RowCount = 9
                .FrozenRowCount = 0

                ' Every cell starts as locked text. The number cell types assigned below then
                ' override this for the rows that hold values.
                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Info_Back
                    .CellType = New TextCellType
                    .Locked = True
                    .HorizontalAlignment = CellHorizontalAlignment.Right
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With
                With .RowHeader.Columns(0)
                    .Width = 280
                    .HorizontalAlignment = CellHorizontalAlignment.Left
                    .BackColor = EZQ_Color.Hdr_Back
                    .Resizable = True
                End With
                .ColumnHeader.Rows(0).Resizable = True
                Call ApplySpreadTemplate_General(FPSpd, FPsheet)

                .ColumnHeader.Cells(0, 0).Text = "High Dollar Stratum"
                For j As Integer = 1 To NumSmpStrata
                    .ColumnHeader.Cells(0, j).Text = "Stratum " & j.ToString
                    If Samp_Inf.bMixed Then
                        ' Labels for dollar unit or physical unit are added only in a mixed
                        ' sample. In other samples all strata are of the same kind.
                        If Strata(j).bDus Then .ColumnHeader.Cells(0, j).Text &= " (dlr/u)" Else .ColumnHeader.Cells(0, j).Text &= " (phy/u)"
                    End If
                Next
                .ColumnHeader.Cells(0, NumSmpStrata + 1).Text = "Combined"

                With .RowHeader
                    .Cells(0, 0).Text = "Stratum Amount (cum abs val)"
                    .Cells(1, 0).Text = "Stratum Items"
                    .Cells(2, 0).Text = "Reviewed Amount (cum abs val)"
                    .Cells(3, 0).Text = "Reviewed Items"
                    .Cells(4, 0).Text = "Questioned Amount (net)"
                    .Cells(5, 0).Text = "Average Questioned Amount"
                    .Cells(6, 0).Text = "Ratio of Questioned to Reviewed Amount"
                    .Cells(7, 0).Text = "Total of Questioned Ratios (net)"
                    .Cells(8, 0).Text = "Average of Questioned Ratios (net)"
                End With

                ' Amounts use the sample's decimal places with a fixed point. Counts use whole
                ' numbers, and ratios use 7 decimals.
                Dim CellTypeNumAmt As New NumberCellType
                With CellTypeNumAmt
                    .ShowSeparator = True
                    .DecimalPlaces = Samp_Inf.DecimalPlaces
                    .FixedPoint = True
                    .MaximumValue = 999999999999999.0
                End With
                Dim CellTypeNumCnt As New NumberCellType
                CellTypeNumCnt.ShowSeparator = True
                CellTypeNumCnt.DecimalPlaces = 0
                Dim CellTypeNumDbl As New NumberCellType
                CellTypeNumDbl.DecimalPlaces = 7
                CellTypeNumDbl.FixedPoint = True
                Dim CellTypeText As New TextCellType

                For j As Integer = 0 To NumSmpStrata + 1
                    .Cells(0, j).CellType = CellTypeNumAmt
                    .Cells(1, j).CellType = CellTypeNumCnt
                    .Cells(2, j).CellType = CellTypeNumAmt
                    .Cells(3, j).CellType = CellTypeNumCnt
                    .Cells(4, j).CellType = CellTypeNumAmt
                    .Cells(0, j).Value = Strata(j).TotAmount_Abs
                    .Cells(1, j).Value = Strata(j).Items
                    .Cells(2, j).Value = Strata(j).RvAmt
                    .Cells(3, j).Value = Strata(j).ReviewItems
                    .Cells(4, j).Value = Strata(j).QAmt
                    ' Rows 5 to 8 start as "n/a" in every column. Only the sampling strata
                    ' columns, never the high dollar or combined ones, get values in the branch
                    ' below.
                    For i As Integer = 5 To 8
                        .Cells(i, j).CellType = CellTypeText
                        .Cells(i, j).Text = "n/a"
                    Next
                    If j > 0 And j <= NumSmpStrata Then
                        ' In a single dollar unit sample every stratum is treated as dollar unit,
                        ' whatever its own bDus flag says.
                        If Strata(j).bDus Or Samp_Inf.bDUSsngl Then
                            ' A dollar unit stratum with no questioned amount shows "-" in the
                            ' ratio rows instead of the ratio values.
                            If Strata(j).QAmt = 0 Then
                                .Cells(7, j).Text = "-"
                                .Cells(8, j).Text = "-"
                            Else
                                .Cells(7, j).CellType = CellTypeNumDbl
                                .Cells(7, j).Value = Strata(j).QRatios
                                .Cells(8, j).CellType = CellTypeNumDbl
                                .Cells(8, j).Value = Strata(j).AvgQRatio
                                .Cells(8, j).Font = EZQ_Font.OutputFontBold
                            End If
                        Else
                            ' Physical unit strata show the average questioned amount and the
                            ' ratio instead of the ratio totals.
                            .Cells(5, j).CellType = CellTypeNumAmt
                            .Cells(5, j).Value = Strata(j).QAvg
                            .Cells(6, j).CellType = CellTypeNumDbl
                            .Cells(6, j).Value = Strata(j).QRatio
                        End If
                    End If
                Next
                ' The ratio rows of dollar unit strata are left out of a physical unit sample, and the
                ' average rows of physical unit strata out of a dollar unit sample.
                .Rows(7).Visible = Not Samp_Inf.bPusOnly
                ' These rows are hidden only for the whole sample type. In a mixed sample all four
                ' rows stay visible, and each column shows "n/a" where a row does not apply.
                .Rows(8).Visible = Not Samp_Inf.bPusOnly
                .Rows(5).Visible = Not Samp_Inf.bDUSmult
                .Rows(6).Visible = Not Samp_Inf.bDUSmult
                ' The high dollar column is hidden when that stratum has no review items.
                .Columns(0).Visible = Strata(0).ReviewItems > 0

                Call SizeRowsAndCols(FPsheet, True, 1.1!, 1.1!)
                .SetActiveCell(0, 0)
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetSampleSummary_PhysUnit_DlrUnit")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills Prj().LL_/UL_* for the confidence in txt_Conf and the limits chosen in cmb_Limits (0
    ''' both, 1 upper only, 2 lower only). A one-sided limit at C percent is the bound of a two-sided
    ''' interval at 2C - 100 percent. Physical unit strata use StudentT with the projection's
    ''' degrees of freedom and standard error; dollar unit strata use GetConfidenceLimits_DUS on
    ''' their ratios. The combined entry adds the high dollar amount, the physical unit strata
    ''' combined through their pooled standard error and degrees of freedom, and the dollar unit
    ''' strata limits.
    ''' </summary>
    Private Function bProjectionLimits() As Boolean
        Try
            Dim N As Integer = UBound(Strata) - 1
            ' Conf is the percentage typed by the user, for example 90 for 90 percent.
            Dim Conf As Single = StringToSingle(txt_Conf.Text)
            ' A combo box with no selection (-1) is treated as two-sided (0).
            Dim Side As Integer = Math.Max(cmb_Limits.SelectedIndex, 0)
            Dim Conf2 As Single = Conf
            ' Example: an upper limit only at 95 percent gives Conf2 = 2 * 95 - 100 = 90. The
            ' upper bound of a 90 percent two-sided interval is then used as the 95 percent
            ' one-sided limit.
            If Side > 0 Then Conf2 = 2 * Conf - 100
            Dim t As Single
            Dim DusLL As Double = 0, DusUL As Double = 0
            ' The confidence and side are stored on every Prj entry, including high dollar and
            ' combined. SetProjectionText later reads Cnf_Side from Prj(N + 1) to decide which
            ' limit columns to show.
            For i As Integer = 0 To N + 1
                Prj(i).Cnf = Conf
                Prj(i).Cnf_Side = Side
            Next
            ' Only the sampling strata get their own limits here. High dollar is reviewed in full
            ' and has no sampling interval.
            For i As Integer = 1 To N
                If Samp_Inf.bDUSsngl Or Strata(i).bDus Then
                    Dim LoLim, UpLim As Single
                    ' The returned limits are ratios and are scaled by the stratum's cumulative
                    ' absolute amount. Example: UpLim 0.02 on 500,000 gives 10,000. On failure the
                    ' function returns False before the combined entry is filled.
                    If Not GetConfidenceLimits_DUS(Strata(i).ReviewItems, Strata(i).NonZQRatios, Strata(i).QRatios, Strata(i).SqQRatios, Conf2, LoLim, UpLim) Then Return False
                    Prj(i).LL_QDus = LoLim * Strata(i).TotAmount_Abs
                    Prj(i).UL_QDus = UpLim * Strata(i).TotAmount_Abs
                    ' The limits of the dollar unit strata are simply summed into the combined
                    ' limits. They are not pooled like the physical unit strata.
                    DusLL += Prj(i).LL_QDus
                    DusUL += Prj(i).UL_QDus
                Else
                    ' Difference and ratio projections each have their own degrees of freedom, so
                    ' t is looked up twice.
                    t = StudentT(Prj(i).DgFdm_Diff, Conf2)
                    Prj(i).LL_QDiff = Prj(i).QDiff - t * Prj(i).SE_QDiff
                    Prj(i).UL_QDiff = Prj(i).QDiff + t * Prj(i).SE_QDiff
                    t = StudentT(Prj(i).DgFdm_Ratio, Conf2)
                    Prj(i).LL_QRatio = Prj(i).QRatio - t * Prj(i).SE_QRatio
                    Prj(i).UL_QRatio = Prj(i).QRatio + t * Prj(i).SE_QRatio
                End If
            Next
            ' The high dollar questioned amount is added as an exact value, with no interval
            ' around it.
            Dim HD As Double = Strata(0).QAmt
            With Prj(N + 1)
                t = StudentT(.DgFdm_Diff, Conf2)
                ' QDiff, SE_QDiff and the degrees of freedom are read from the pooled physical
                ' unit values already held in Prj(N + 1). Example: HD 1,000, QDiff 20,000, t 1.7,
                ' SE 5,000 and DusLL 2,000 give LL = 1,000 + 20,000 - 8,500 + 2,000 = 14,500.
                .LL_QDiff = HD + .QDiff - t * .SE_QDiff + DusLL
                .UL_QDiff = HD + .QDiff + t * .SE_QDiff + DusUL
                t = StudentT(.DgFdm_Ratio, Conf2)
                .LL_QRatio = HD + .QRatio - t * .SE_QRatio + DusLL
                .UL_QRatio = HD + .QRatio + t * .SE_QRatio + DusUL
                ' These are the combined limits when there are only dollar unit strata: high
                ' dollar plus the summed dollar unit limits.
                .LL_QDus = HD + DusLL
                .UL_QDus = HD + DusUL
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bProjectionLimits")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The difference and ratio projections of row i (0 high dollar, 1 to N strata, N + 1
    ''' combined). A dollar unit stratum has one projection, given in both places; the combined
    ''' projections include the high dollar amount and the dollar unit strata.
    ''' </summary>
    Private Sub GetRowProjections(ByVal i As Integer, ByRef D As Double, ByRef R As Double)
        Dim N As Integer = UBound(Strata) - 1
        If i = 0 Then
            ' High dollar is reviewed in full, so both projections equal its questioned amount.
            D = Strata(0).QAmt : R = D
        ElseIf i = N + 1 Then
            ' Example: high dollar 1,000, QDiff 20,000 and QDus 3,000 give D = 24,000. R uses
            ' QRatio in place of QDiff but adds the same high dollar amount and QDus.
            D = Strata(0).QAmt + Prj(i).QDiff + Prj(i).QDus
            R = Strata(0).QAmt + Prj(i).QRatio + Prj(i).QDus
        ElseIf Samp_Inf.bDUSsngl Or Strata(i).bDus Then
            ' A dollar unit stratum returns QDus as both D and R. This keeps the difference and
            ' ratio columns of the reports in line for that row.
            D = Prj(i).QDus : R = D
        Else
            D = Prj(i).QDiff : R = Prj(i).QRatio
        End If
    End Sub

    ''' <summary>
    ''' Lays out a report sheet with one row per stratum shown (high dollar when it has items, each
    ''' sampling stratum, combined) and the given column headings, all cells as amounts.
    ''' </summary>
    Private Function PrepareReportSheet(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView, ByVal Headings() As String) As NumberCellType
        Dim N As Integer = UBound(Strata) - 1
        With FPsheet
            .RowCount = 0
            .ColumnCount = 0
            .RowHeaderColumnCount = 0
            .ColumnHeaderRowCount = 0
            .ColumnHeaderRowCount = 1
            .RowHeaderColumnCount = 1
            .ColumnCount = Headings.Length
            ' The rows are high dollar (0), strata 1 to N, and combined (N + 1), matching the
            ' Strata and Prj indices.
            .RowCount = N + 2
            .FrozenRowCount = 0
            Dim CellTypeNumAmt As New NumberCellType
            With CellTypeNumAmt
                .ShowSeparator = True
                .DecimalPlaces = Samp_Inf.DecimalPlaces
                .FixedPoint = True
                .MaximumValue = 999999999999999.0
                ' Unlike the summary sheet, negative amounts are allowed down to the same
                ' magnitude as the maximum.
                .MinimumValue = -999999999999999.0
            End With
            With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                .BackColor = EZQ_Color.Info_Back
                .CellType = CellTypeNumAmt
                .Locked = True
                .HorizontalAlignment = CellHorizontalAlignment.Right
                .VerticalAlignment = CellVerticalAlignment.Center
            End With
            With .RowHeader.Columns(0)
                .Width = 160
                .HorizontalAlignment = CellHorizontalAlignment.Left
                .BackColor = EZQ_Color.Hdr_Back
                .Resizable = True
            End With
            .ColumnHeader.Rows(0).Resizable = True
            Call ApplySpreadTemplate_General(FPSpd, FPsheet)
            For C As Integer = 0 To Headings.Length - 1
                .ColumnHeader.Cells(0, C).Text = Headings(C)
            Next
            .RowHeader.Cells(0, 0).Text = "High $"
            For i As Integer = 1 To N
                .RowHeader.Cells(i, 0).Text = "Stratum " & i.ToString
            Next
            .RowHeader.Cells(N + 1, 0).Text = "Combined"
            ' The high dollar row is hidden when that stratum has no review items, which matches
            ' the summary sheet's column.
            .Rows(0).Visible = Strata(0).ReviewItems > 0
            .Rows(N + 1).Font = EZQ_Font.OutputFontBold
            Return CellTypeNumAmt
        End With
    End Function

    ''' <summary>
    ''' Projection report: each projection with its lower and upper limits. A dollar unit sample
    ''' has one projection per stratum, so the ratio columns are left out.
    ''' </summary>
    Private Function SetProjectionText(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView) As Boolean
        Try
            ' The limits are recomputed first, so that Prj holds limits for the confidence and
            ' side now entered before any cell is written.
            If Not bProjectionLimits() Then Return False
            Dim N As Integer = UBound(Strata) - 1
            ' Both single and multiple dollar unit samples get the three-column layout.
            Dim bDusOnly As Boolean = Samp_Inf.bDUSsngl Or Samp_Inf.bDUSmult
            Dim Headings() As String
            If bDusOnly Then
                Headings = {"Projection", "Lower Limit", "Upper Limit"}
            Else
                Headings = {"Difference Projection", "Lower Limit", "Upper Limit", "Ratio Projection", "Lower Limit", "Upper Limit"}
            End If
            PrepareReportSheet(FPSpd, FPsheet, Headings)
            With FPsheet
                For i As Integer = 0 To N + 1
                    Dim D, R As Double
                    GetRowProjections(i, D, R)
                    .Cells(i, 0).Value = D
                    ' High dollar has no interval, so both limit cells repeat its amount.
                    If i = 0 Then
                        .Cells(i, 1).Value = D : .Cells(i, 2).Value = D
                    ElseIf i = N + 1 Then
                        ' In a dollar unit only sample, the combined row shows the dollar unit
                        ' limits (high dollar plus summed dollar unit limits). Otherwise it shows
                        ' the pooled difference limits.
                        If bDusOnly Then
                            .Cells(i, 1).Value = Prj(i).LL_QDus : .Cells(i, 2).Value = Prj(i).UL_QDus
                        Else
                            .Cells(i, 1).Value = Prj(i).LL_QDiff : .Cells(i, 2).Value = Prj(i).UL_QDiff
                        End If
                    ElseIf Samp_Inf.bDUSsngl Or Strata(i).bDus Then
                        .Cells(i, 1).Value = Prj(i).LL_QDus : .Cells(i, 2).Value = Prj(i).UL_QDus
                    Else
                        .Cells(i, 1).Value = Prj(i).LL_QDiff : .Cells(i, 2).Value = Prj(i).UL_QDiff
                    End If
                    If Not bDusOnly Then
                        .Cells(i, 3).Value = R
                        If i = 0 Then
                            .Cells(i, 4).Value = R : .Cells(i, 5).Value = R
                        ElseIf i < N + 1 And Strata(i).bDus Then
                            .Cells(i, 4).Value = Prj(i).LL_QDus : .Cells(i, 5).Value = Prj(i).UL_QDus
                        Else
                            .Cells(i, 4).Value = Prj(i).LL_QRatio : .Cells(i, 5).Value = Prj(i).UL_QRatio
                        End If
                    End If
                Next
                ' Only the limits asked for are shown: Upper-only hides the lower limit columns and
                ' Lower-only the upper ones.
                For C As Integer = 1 To .ColumnCount - 1 Step 3
                    ' Lower limit columns are 1 and 4, and upper limit columns are 2 and 5. With
                    ' three columns the loop runs once. Side 1 hides the lower columns and side 2
                    ' hides the upper ones.
                    .Columns(C).Visible = Prj(N + 1).Cnf_Side <> 1
                    .Columns(C + 1).Visible = Prj(N + 1).Cnf_Side <> 2
                Next
                Call SizeRowsAndCols(FPsheet, True, 1.1!, 1.1!)
                .SetActiveCell(0, 0)
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetProjectionText")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Contributions report: each stratum's projection and its share (Prj().Prc_*) in percent of the
    ''' combined projection.
    ''' </summary>
    Private Function SetContributionsText(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView) As Boolean
        Try
            Dim N As Integer = UBound(Strata) - 1
            Dim bDusOnly As Boolean = Samp_Inf.bDUSsngl Or Samp_Inf.bDUSmult
            Dim Headings() As String
            If bDusOnly Then
                Headings = {"Stratum Amount (cum abs val)", "Questioned Amount (net)", "Projection", "% of Combined"}
            Else
                Headings = {"Stratum Amount (cum abs val)", "Questioned Amount (net)", "Difference Projection", "% of Combined", "Ratio Projection", "% of Combined"}
            End If
            PrepareReportSheet(FPSpd, FPsheet, Headings)
            Dim DComb, RComb As Double
            ' The combined projections are worked out once as the denominators for every row's
            ' share.
            GetRowProjections(N + 1, DComb, RComb)
            Dim CellTypePct As New NumberCellType
            CellTypePct.DecimalPlaces = 2
            CellTypePct.FixedPoint = True
            With FPsheet
                For i As Integer = 0 To N + 1
                    Dim D, R As Double
                    GetRowProjections(i, D, R)
                    ' Example: D 5,000 and DComb 20,000 give 25 percent. The combined row itself
                    ' gets 100. When the combined projection is zero, every share is set to 0
                    ' instead of dividing by zero.
                    If DComb <> 0 Then Prj(i).Prc_QDiff = D / DComb * 100 Else Prj(i).Prc_QDiff = 0
                    If RComb <> 0 Then Prj(i).Prc_QRatio = R / RComb * 100 Else Prj(i).Prc_QRatio = 0
                    ' The dollar unit share is copied from the difference share, because D is the
                    ' dollar unit projection for dollar unit strata.
                    Prj(i).Prc_QDus = Prj(i).Prc_QDiff
                    ' For the combined row (N + 1), the amount columns show the combined Strata
                    ' entry.
                    .Cells(i, 0).Value = Strata(i).TotAmount_Abs
                    .Cells(i, 1).Value = Strata(i).QAmt
                    .Cells(i, 2).Value = D
                    ' Percent cells replace the amount cell type that PrepareReportSheet set, so
                    ' they show two decimals.
                    .Cells(i, 3).CellType = CellTypePct
                    .Cells(i, 3).Value = Prj(i).Prc_QDiff
                    If Not bDusOnly Then
                        .Cells(i, 4).Value = R
                        .Cells(i, 5).CellType = CellTypePct
                        .Cells(i, 5).Value = Prj(i).Prc_QRatio
                    End If
                Next
                Call SizeRowsAndCols(FPsheet, True, 1.1!, 1.1!)
                .SetActiveCell(0, 0)
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetContributionsText")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows a report on the output tab the way btnShowSampleSummary_Click does.
    ''' </summary>
    Private Sub ShowReport(ByVal RptType As String, ByVal Title As String, ByVal WSname As String)
        ' This call runs before sNewWSname is replaced, so it gets the name of the sheet shown
        ' before this report.
        Call ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname)
        sNewWSname = WSname
        lbl_spdShow.Text = Title
        TableLayoutPanel_TabOGen.RowStyles(0).SizeType = SizeType.AutoSize
        lblRptType.Text = RptType
        ' The form caption combines the sample type with the report's sheet name.
        Me.Text = SampType & WSname
        ' Tab 3 is the output tab that holds spdShow.
        TabControl.SelectTab(3)
        SetNavButtons(btnBack, True, btnNext, False, Nothing, False)
        EnablePrintToXL = True
    End Sub

    Private Function ProjectionTitle() As String
        ' The order matches the cmb_Limits indices used by bProjectionLimits: 0 two-sided, 1 upper
        ' only, 2 lower only.
        Dim sLimits() As String = {"two-sided", "upper limit only", "lower limit only"}
        Return "Projection of " & sAppDesc() & " Results" & vbCrLf & txt_Conf.Text & "% confidence, " & sLimits(Math.Max(cmb_Limits.SelectedIndex, 0))
    End Function

    Private Sub btnShowProjection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowProjection.Click
        Try
            ' An empty confidence box is filled from the sampling plan when that value lies
            ' strictly between 0 and 100. Otherwise it is set to 90.
            If txt_Conf.Text.Trim = String.Empty Then
                If SPlan.dConf > 0 And SPlan.dConf < 100 Then txt_Conf.Text = SPlan.dConf.ToString Else txt_Conf.Text = "90"
            End If
            ' With no selection, two-sided limits are chosen.
            If cmb_Limits.SelectedIndex < 0 Then cmb_Limits.SelectedIndex = 0
            If SetProjectionText(spdShow, spdShow.Sheets(0)) Then
                ShowReport("SHOWPROJ", ProjectionTitle(), "Projection")
                pnlConfLim.Visible = True
                ' Setting txt_Conf.Text above raises TextChanged, which enables the button. The
                ' button is disabled again here, after the report is built, because the report now
                ' matches the inputs.
                btn_ConfOK.Enabled = False
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnShowProjection_Click")
        End Try
    End Sub

    Private Sub btnShowContributions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowContributions.Click
        Try
            If SetContributionsText(spdShow, spdShow.Sheets(0)) Then
                ShowReport("SHOWCONT", "Contributions to Projections of " & sAppDesc() & " Results", "Contributions")
                ' The contributions report does not depend on confidence, so the confidence panel
                ' is hidden.
                pnlConfLim.Visible = False
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnShowContributions_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the projection report for the confidence and limits entered. The confidence must
    ''' lie strictly between 0 and 100.
    ''' </summary>
    Private Sub btn_ConfOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ConfOK.Click
        Try
            Dim Conf As Single = StringToSingle(txt_Conf.Text)
            ' Values such as 0 or 100 are refused, because bProjectionLimits needs a confidence
            ' strictly inside that range.
            If Not IsNumeric(txt_Conf.Text) OrElse Conf <= 0 OrElse Conf >= 100 Then
                Display_Dialog("The confidence level must be greater than 0 and less than 100.", "EZ-Quant Sample Evaluation", "/O")
                txt_Conf.Focus()
                Exit Sub
            End If
            ' Only the sheet and title are refreshed here. The tab was already set up by
            ' btnShowProjection_Click.
            If SetProjectionText(spdShow, spdShow.Sheets(0)) Then
                lbl_spdShow.Text = ProjectionTitle()
                btn_ConfOK.Enabled = False
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btn_ConfOK_Click")
        End Try
    End Sub

    Private Sub cmb_Limits_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Limits.TextChanged
        ' Changing the limit choice marks the shown report as out of date until OK is pressed.
        btn_ConfOK.Enabled = True
    End Sub

    Private Sub txt_Conf_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Conf.TextChanged
        ' Editing the confidence marks the shown report as out of date until OK is pressed.
        btn_ConfOK.Enabled = True
    End Sub

    Private Sub txt_Conf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Conf.KeyPress
        ' Enter runs the same check and recompute as the OK button. Handled stops the key from
        ' being processed further by the text box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            btn_ConfOK_Click(sender, New System.EventArgs)
        Else
            ' All other keys go through NumericOnlyTBox.
            NumericOnlyTBox(txt_Conf, e, 5, 2, False)
        End If
    End Sub

    Private Sub Tool_Show_PrtPvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_PrtPvw.Click
        ' Print preview is handled by the main form's menu handler.
        EZQforms.Main.mnuFilePrintPreview_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Show_Prt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Prt.Click
        ' Printing is handled by the main form's menu handler.
        EZQforms.Main.mnuFilePrint_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Show_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_ToXL.Click
        ' The export is handled by the main form's menu handler.
        EZQforms.Main.mnuFilePrintXL_Click(sender, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Lists the combined sample files and the file the sampling plan was taken from.
    ''' </summary>
    Friend Sub ShowFileList()
        Try
            Dim sMsg As String = String.Empty
            ' The files are numbered from 1 in the order they are held in sEZQFile.
            For iFile As Integer = 0 To sEZQFile.Length - 1
                sMsg &= "Sample file " & (iFile + 1).ToString & ":  " & sEZQFile(iFile) & vbCrLf
            Next
            ' The plan file line is added only when a plan file name is recorded.
            If Not String.IsNullOrEmpty(Samp_Inf.sPlanFile) Then sMsg &= vbCrLf & "Sampling plan taken from:  " & Samp_Inf.sPlanFile
            Display_Dialog(sMsg, "Combined Sample Files", "/O")
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowFileList")
        End Try
    End Sub

End Class
