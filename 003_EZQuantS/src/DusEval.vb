''' <summary>
''' Computes DUS confidence limits from sample totals: the sample count, the count of positive
''' ratios, and the sum and sum of squares of those ratios, with the confidence given as a
''' percentage such as 95. The proportion of positive items is modelled by a discretised beta table
''' and the average positive ratio by a Student t distribution. Depending on how many ratios are
''' positive and whether they vary, the limits come from the beta table alone, from the t
''' distribution alone, or from a search over the product of rate and ratio. GetConfidenceLimits_DUS
''' does this through the Boolean functions and the SampResults cache, while BetaNormal keeps its
''' own state in Static locals and uses the Sub-based helpers with a tabulated t kernel. Both entry
''' points fill BetaDistLower and BetaDistUpper but in different layouts, so BetaNormal clears the
''' SampResults key whenever it rebuilds them.
''' </summary>
Module DusEval
    ''' <summary>
    ''' The four totals double as the cache key in GetConfidenceLimits_DUS, and the stored average
    ''' and standard error are only valid for the totals stored beside them.
    ''' </summary>
    Friend Structure SmpResults
        Dim SmpItems As Single       ' The count of all samples, including null and "not applicable" results
        Dim SmpItemsNZ As Single    ' Count of NonZero samples. In DUS, this is also the number of positive samples
        Dim SumRatios As Single     ' In DUS, the sum of the positive ratios
        Dim SumSqRatios As Single   ' In DUS, the sum of the squared positive ratios
        Dim NZRatio_Avg As Single   ' In DUS, the average of the positive ratios
        Dim NZRatio_SE As Single    ' In DUS, the standard error (the standard deviation of the positive ratios divided by the square root of the number of positive ratios). 
    End Structure
    ''' <summary>
    ''' Beta table for the proportion of positive items, with exponents NSmpNZ-1 and NSmp-NSmpNZ,
    ''' built only when NSmpNZ &gt; 0. In MakeBeta's layout, element 0 holds the bin width, the
    ''' middle elements hold the bin masses and the last element holds their sum. In MakeB's layout,
    ''' only the masses are stored, starting at index 1.
    ''' </summary>
    Private BetaDistLower() As Single
    ''' <summary>
    ''' Companion table with exponents NSmpNZ and NSmp-NSmpNZ-1, built only when NSmpNZ &lt; NSmp,
    ''' in the same two possible layouts as BetaDistLower.
    ''' </summary>
    Private BetaDistUpper() As Single
    ''' <summary>
    ''' Totals of the last sample for which GetConfidenceLimits_DUS built the tables, plus the
    ''' derived average and standard error that SpecialCases, TOnly, Beta_T_Mixed and
    ''' CumProbability_MixedDist read.
    ''' </summary>
    Private SampResults As SmpResults
    ' SmpItems -  Count of all samples, whether Null, NA, or with a valid value
    ' SmpItemsNZ - Count of Non-Zero samples. In DUS, this is the number of positive samples
    ' SumRatios -  In DUS, the sum of the positive ratios
    ' SumSqRatios - In DUS, the sum of the squared positive ratios
    ' RatioAvg -  In DUS, the average of the positive ratios
    ' RatioSE - (the standard deviation of the positive ratios divided by the square root of the number of positive ratios).
    Friend Function GetConfidenceLimits_DUS(NSmp As Single, NSmpNZ As Single, SumR As Single, SumRSq As Single, Conf As Single, ByRef LoLim As Single, ByRef UpLim As Single) As Boolean
        ' Rebuilds the tables and statistics only when the totals differ from SampResults, then
        ' routes to a method. At most one positive ratio uses the beta tables alone. All items
        ' positive uses the t interval, or a reversed zero-positive result when every ratio is
        ' equal. Any other sample uses the mixed search. False means a helper failed and LoLim and
        ' UpLim should not be used.
        Try
            Dim BadResults As Boolean = True
            Dim Tmp As Single
            With SampResults
                ' Exact Single comparison, so any change in one total, even a rounding difference,
                ' forces a full rebuild.
                BadResults = Not (NSmp = .SmpItems And NSmpNZ = .SmpItemsNZ And SumR = .SumRatios And SumRSq = .SumSqRatios)
            End With
            If BadResults Then
                Dim RatioAvg As Single = 0
                Dim RatioSE As Single = 0
                If NSmpNZ > 0 Then RatioAvg = SumR / NSmpNZ
                If NSmpNZ > 1 Then
                    ' Sample variance from the running sums. For example, ratios 0.2, 0.4 and 0.6
                    ' give SumR 1.2 and SumRSq 0.56, so (0.56 - 0.48) / 2 = 0.04.
                    RatioSE = (SumRSq - SumR * SumR / NSmpNZ) / (NSmpNZ - 1)
                    ' Turns the variance into the standard error of the mean, sqrt(0.04/3) ≈ 0.115
                    ' for the example above. A variance of zero or below, which rounding can
                    ' produce for equal ratios, is held at 0 so later branches treat the ratios as
                    ' identical.
                    If RatioSE > 0 Then RatioSE = Math.Sqrt(RatioSE / NSmpNZ) Else RatioSE = 0

                End If

                Dim a As Single
                Dim B As Single
                ' For NSmp 10 and NSmpNZ 3, the lower table uses exponents 2 and 7 and the upper
                ' table uses 3 and 6. A table whose condition fails is left as it was.
                If NSmpNZ > 0 Then
                    a = NSmpNZ - 1
                    B = NSmp - NSmpNZ
                    If MakeBeta(NSmpNZ, NSmp, a, B, BetaDistLower) = False Then Return False
                End If

                If NSmpNZ < NSmp Then
                    a = NSmpNZ
                    B = NSmp - NSmpNZ - 1
                    If MakeBeta(NSmpNZ, NSmp, a, B, BetaDistUpper) = False Then Return False
                End If
                ' The key is written only after both tables were built, so a failed MakeBeta
                ' leaves the old key and the next call rebuilds again.
                With SampResults
                    .SmpItems = NSmp
                    .SmpItemsNZ = NSmpNZ
                    .SumRatios = SumR
                    .SumSqRatios = SumRSq
                    .NZRatio_Avg = RatioAvg
                    .NZRatio_SE = RatioSE
                End With
            End If
            With SampResults
                ' At most one positive ratio. SpecialCases returns a plain proportion for none, or
                ' folds the average in itself for one, so no scaling follows here.
                If .SmpItemsNZ <= 1 Then
                    If SpecialCases(Conf, UpLim, LoLim) = False Then
                        Return False
                    End If

                ElseIf SampResults.SmpItemsNZ = SampResults.SmpItems Then
                    ' Every item is positive. When the ratios vary, only the average is uncertain,
                    ' so the t interval alone is used.
                    If .NZRatio_SE = 0 Then
                        ' All the NonZero Items Are Identical
                        .SmpItemsNZ = 0
                        If SpecialCases(Conf, UpLim, LoLim) = False Then
                            .SmpItemsNZ = .SmpItems
                            Return False
                        End If
                        .SmpItemsNZ = .SmpItems
                        ' Reverses the zero-positive interval. For NSmp 100 at 95, the zero case
                        ' gives 0 to about 0.0295, which becomes about 0.9705 to 1 after
                        ' complementing and swapping; both ends are then scaled by the average
                        ' ratio.
                        LoLim = 1 - LoLim
                        UpLim = 1 - UpLim
                        Tmp = LoLim
                        LoLim = UpLim
                        UpLim = Tmp
                        LoLim = LoLim * .NZRatio_Avg
                        UpLim = UpLim * .NZRatio_Avg
                    Else
                        If TOnly(Conf, UpLim, LoLim) = False Then
                            Return False
                        End If
                    End If
                Else
                    ' Some items are zero. Varying ratios need the mixed beta-t search, while
                    ' identical ratios leave only the proportion uncertain, so beta quantiles
                    ' scaled by the average suffice.
                    If .NZRatio_SE > 0 Then
                        If Beta_T_Mixed(Conf, UpLim, LoLim) = False Then
                            Return False
                        End If
                    Else
                        If SpecialCases(Conf, UpLim, LoLim) = False Then
                            Return False
                        End If
                        LoLim = LoLim * .NZRatio_Avg
                        UpLim = UpLim * .NZRatio_Avg
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            ' Failures are passed to Display_Error with the message, the Err number and a routine
            ' label, and False is returned so the caller can stop. The other Boolean functions
            ' below end the same way.
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "GetConfidenceLimits_DUS"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Gives the same kind of result as GetConfidenceLimits_DUS, but uses Static locals that
    ''' persist between calls and are rebuilt only when the four totals change. Branch selection
    ''' mirrors that function, while the t part uses the MakeT table and the searches use CalcLim
    ''' and CalcAssureSub.
    ''' </summary>
    Public Sub BetaNormal(NSmp As Single, NSmpNZ As Single, SumR As Single, SumRSq As Single, Conf As Single, ByRef LoLim As Single, ByRef UpLim As Single)
        ' Remembers the last NSmp, NSmpNZ, SumR and SumRSq. Every other Static value below was
        ' derived from these.
        Static CrCond(3) As Single
        Static iQT As Integer
        Static TCnst As Single
        Static T() As Single
        Static BetaIntrvlProp_Lower As Single
        Static BetaIntrvlProp_Upper As Single
        Static MxBetaDist_LowerIndx As Integer
        Static MxBetaDist_UpperIndx As Integer
        Static SumBetaDist_Lower As Single
        Static SumBetaDist_Upper As Single
        Static AvgNZR As Single
        Static SE_Rmn As Single
        Dim SmpSame As Boolean
        Dim DsrdRisk As Single
        Dim Tmp As Single
        Dim a As Single
        Dim B As Single
        Dim Variance As Single
        Dim LoBnd As Single
        Dim UpBnd As Single
        Dim RiskPct As Single
        Dim RiskT As Single
        Dim tWidth As Single
        Dim TLoLim As Single
        Dim TUpLim As Single
        Dim OldConf As Single
        Dim PropLoLim As Single
        Dim PropUpLim As Single
        Dim iT As Integer
        Dim iTOnly As Integer
        Dim tHalfWidth As Single
        Dim ik As Integer

        SmpSame = (NSmp = CrCond(0) And NSmpNZ = CrCond(1) And SumR = CrCond(2) And SumRSq = CrCond(3))
        CrCond(0) = NSmp
        CrCond(1) = NSmpNZ
        CrCond(2) = SumR
        CrCond(3) = SumRSq
        If Not SmpSame Then
            ' The tables below are rebuilt in MakeB's layout, so the SampResults key is cleared
            ' and GetConfidenceLimits_DUS rebuilds its own layout on its next call.
            SampResults.SmpItems = -1
            iQT = 0
            TCnst = 0
            SumBetaDist_Lower = 0
            SumBetaDist_Upper = 0
            MxBetaDist_LowerIndx = 0
            MxBetaDist_UpperIndx = 0
            BetaIntrvlProp_Lower = 0
            BetaIntrvlProp_Upper = 0
            AvgNZR = 0
            SE_Rmn = 0
            ' Uses the same average and standard-error formulas as GetConfidenceLimits_DUS. The t
            ' table is made only when the ratios vary, and only the branches taken when SE_Rmn > 0
            ' read it.
            If NSmpNZ > 0 Then AvgNZR = SumR / NSmpNZ
            If NSmpNZ > 1 Then
                Variance = (SumRSq - SumR * SumR / NSmpNZ) / (NSmpNZ - 1)
                If Variance > 0 Then
                    SE_Rmn = Math.Sqrt(Variance / NSmpNZ)
                    MakeT(NSmpNZ, T, iQT, TCnst)
                End If
            End If
            If NSmpNZ > 0 Then
                a = NSmpNZ - 1
                B = NSmp - NSmpNZ
                ' MakeB fills the table from index 1 and reports the used length, the bin width
                ' and the sum through the Static variables rather than inside the array.
                ReDim BetaDistLower(1000)
                MakeB(NSmpNZ, NSmp, a, B, BetaIntrvlProp_Lower, BetaDistLower, SumBetaDist_Lower, MxBetaDist_LowerIndx)
            End If
            If NSmpNZ < NSmp Then
                a = NSmpNZ
                B = NSmp - NSmpNZ - 1
                ReDim BetaDistUpper(1000)
                MakeB(NSmpNZ, NSmp, a, B, BetaIntrvlProp_Upper, BetaDistUpper, SumBetaDist_Upper, MxBetaDist_UpperIndx)
            End If
        End If

        If NSmpNZ <= 1 Then
            ' SPECIAL CASES: Too Few Nonzero (Positive) DUS Ratios
            SpecialCasesSub(NSmpNZ, LoLim, UpLim, Conf, NSmp, SumBetaDist_Lower, _
                            BetaIntrvlProp_Lower, MxBetaDist_LowerIndx, Tmp, AvgNZR, _
                            SumBetaDist_Upper, BetaIntrvlProp_Upper, MxBetaDist_UpperIndx, _
                            DsrdRisk)
        ElseIf NSmpNZ = NSmp Then
            If SE_Rmn = 0 Then
                ' If all the items in the sample are identical, then behave as if all sample items are zero, compute the result, and reverse it.
                NSmpNZ = 0
                SpecialCasesSub(NSmpNZ, LoLim, UpLim, Conf, NSmp, SumBetaDist_Lower, _
                                BetaIntrvlProp_Lower, MxBetaDist_LowerIndx, Tmp, AvgNZR, _
                                SumBetaDist_Upper, BetaIntrvlProp_Upper, MxBetaDist_UpperIndx, _
                                DsrdRisk)
                NSmpNZ = NSmp
                ' Complements, swaps and scales exactly as in the identical-ratio case of
                ' GetConfidenceLimits_DUS.
                LoLim = 1 - LoLim
                UpLim = 1 - UpLim
                Tmp = LoLim
                LoLim = UpLim
                UpLim = Tmp
                LoLim = LoLim * AvgNZR
                UpLim = UpLim * AvgNZR
            Else
                GoTo TOnlyCase
            End If
        Else
            ' Some items are zero and the ratios vary, so the mixed search is used. Otherwise only
            ' beta quantiles remain, and these are scaled by the average.
            If SE_Rmn > 0 Then GoTo BetaTMixedCase
            SpecialCasesSub(NSmpNZ, LoLim, UpLim, Conf, NSmp, SumBetaDist_Lower, _
                            BetaIntrvlProp_Lower, MxBetaDist_LowerIndx, Tmp, AvgNZR, _
                            SumBetaDist_Upper, BetaIntrvlProp_Upper, MxBetaDist_UpperIndx, _
                            DsrdRisk)
            LoLim = LoLim * AvgNZR
            UpLim = UpLim * AvgNZR
        End If
        Exit Sub

BetaTMixedCase:
        ' Below 1 percent, the search runs at Conf 1 and the limits are later shrunk toward
        ' SumR/NSmp by OldConf/Conf; for example, Conf 0.5 halves each limit's distance from that
        ' mean.
        If Conf < 1 Then
            OldConf = Conf
            Conf = 1
        Else
            OldConf = 0
        End If
        ' Each tail gets half the remaining risk, so Conf 95 gives RiskPct 2.5 and DsrdRisk 0.025.
        RiskPct = (100 - Conf) / 2
        DsrdRisk = RiskPct / 100
        RiskT = DsrdRisk * TCnst
        iT = 1
        ' Walks the tail sums up from index 1 until one falls below DsrdRisk of the whole table,
        ' capped at 500. Dividing that index by iQT converts it to t units, so tWidth is the t
        ' half-width in ratio units.
        Do While iT < 500 And T(iT) >= RiskT
            iT += 1
        Loop
        tWidth = SE_Rmn * iT / iQT
        TLoLim = AvgNZR - tWidth
        TUpLim = AvgNZR + tWidth

        ' Lower limit
        If TLoLim >= 0 Then
            ' A non-negative lower t limit uses the lower beta table and a negative one uses the
            ' upper table. The rate bounds taken from that table set the starting bracket.
            GetPropBnds(DsrdRisk, SumBetaDist_Lower, MxBetaDist_LowerIndx, BetaIntrvlProp_Lower, BetaDistLower, PropLoLim, PropUpLim)
        Else
            GetPropBnds(DsrdRisk, SumBetaDist_Upper, MxBetaDist_UpperIndx, BetaIntrvlProp_Upper, BetaDistUpper, PropLoLim, PropUpLim)
        End If
        ' With ik set to -1, CalcLim and CalcAssureSub search for a lower limit against the
        ' left-tail risk. The value 1 set further down makes them use the complement instead.
        ik = -1
        ' The bracket runs from a rate bound times the t limit to a rate bound times the average.
        ' For negative values the opposite rate bound is taken, so the product lies further from
        ' zero.
        If TLoLim > 0 Then LoBnd = PropLoLim * TLoLim Else LoBnd = PropUpLim * TLoLim
        If AvgNZR > 0 Then UpBnd = PropLoLim * AvgNZR Else UpBnd = PropUpLim * AvgNZR
        If TLoLim >= 0 Then
            LoLim = CSng(CalcLim(LoBnd, UpBnd, BetaIntrvlProp_Lower, SE_Rmn, iQT, TCnst, AvgNZR, MxBetaDist_LowerIndx, ik, SumBetaDist_Lower, RiskPct, T, BetaDistLower))
        Else
            LoLim = CSng(CalcLim(LoBnd, UpBnd, BetaIntrvlProp_Upper, SE_Rmn, iQT, TCnst, AvgNZR, MxBetaDist_UpperIndx, ik, SumBetaDist_Upper, RiskPct, T, BetaDistUpper))
        End If

        ' Upper limit
        If TUpLim <= 0 Then
            GetPropBnds(DsrdRisk, SumBetaDist_Lower, MxBetaDist_LowerIndx, BetaIntrvlProp_Lower, BetaDistLower, PropLoLim, PropUpLim)
        Else
            GetPropBnds(DsrdRisk, SumBetaDist_Upper, MxBetaDist_UpperIndx, BetaIntrvlProp_Upper, BetaDistUpper, PropLoLim, PropUpLim)
        End If
        ik = 1
        If TUpLim > 0 Then LoBnd = PropUpLim * TUpLim Else LoBnd = PropLoLim * TUpLim
        If AvgNZR > 0 Then UpBnd = PropUpLim * AvgNZR Else UpBnd = PropLoLim * AvgNZR
        If TUpLim <= 0 Then
            UpLim = CSng(CalcLim(LoBnd, UpBnd, BetaIntrvlProp_Lower, SE_Rmn, iQT, TCnst, AvgNZR, MxBetaDist_LowerIndx, ik, SumBetaDist_Lower, RiskPct, T, BetaDistLower))
        Else
            UpLim = CSng(CalcLim(LoBnd, UpBnd, BetaIntrvlProp_Upper, SE_Rmn, iQT, TCnst, AvgNZR, MxBetaDist_UpperIndx, ik, SumBetaDist_Upper, RiskPct, T, BetaDistUpper))
        End If
        ' Applies the shrink set up at the start when Conf was below 1.
        If OldConf <> 0 Then
            Tmp = SumR / NSmp
            LoLim = Tmp - (Tmp - LoLim) * OldConf / Conf
            UpLim = Tmp + (UpLim - Tmp) * OldConf / Conf
            Conf = OldConf
        End If
        Exit Sub

TOnlyCase:
        ' Takes (1 - Conf/100) of T(1) as the target and walks down from 501, where T stays 0, to
        ' the largest index whose tail sum reaches that target. This index divided by iQT is the t
        ' half-width.
        RiskT = (1 - Conf / 100) * T(1)
        iTOnly = 501
        Do While T(iTOnly) < RiskT And iTOnly > 0
            iTOnly -= 1
        Loop
        tHalfWidth = SE_Rmn * iTOnly / iQT
        LoLim = AvgNZR - tHalfWidth
        UpLim = AvgNZR + tHalfWidth
        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns in CalcRisk the rate at which the running mass of bins 1 to i first passes AlphaParm
    ''' times the total E. If the total is never passed, z ends at i.
    ''' </summary>
    Public Sub Att(ByRef AlphaParm As Single, ByRef E As Single, ByRef BetaIntrvlProportion As Single, ByRef i As Integer, ByRef BetaDist() As Single, ByRef CalcRisk As Single)
        Dim TwoFails As Single = AlphaParm * E
        Dim xSum As Single = 0
        Dim z As Integer = 0
        Do Until z >= i Or xSum > TwoFails
            z = z + 1
            xSum = xSum + BetaDist(z)
            ' Steps back by the overshoot as a fraction of the crossing bin, and CInt rounds to a
            ' whole bin. For example, a target of 10 reached at 10.6 in bin 40 of mass 2 gives
            ' 39.7, which rounds to 40.
            If xSum > TwoFails Then z = CInt(z - ((xSum - TwoFails) / BetaDist(z)))
        Loop

        CalcRisk = z * BetaIntrvlProportion

    End Sub
    ''' <summary>
    ''' Fills T(i) for i from 500 down to 1 with tail sums of the Student t kernel (1 +
    ''' t²/(NSmpNZ-1))^(-NSmpNZ/2) at t = i/iQT, so T(501) stays 0. iQT starts at 128 grid points
    ''' per t unit and is halved, restarting the fill, whenever a tail sum exceeds 50. Each halving
    ''' doubles the covered range, from about 3.9 to 7.8 t units and so on. TCnst adds both tails
    ''' and the kernel value 1 at t = 0.
    ''' </summary>
    Private Sub MakeT(ByRef NSmpNZ As Single, ByRef T() As Single, ByRef iQT As Integer, ByRef TCnst As Single)
        Dim i As Integer
        Dim Expn As Single
        ReDim T(501)
        iQT = 128
        Expn = -NSmpNZ / 2
MakeTSub:
        Dim d As Single
        d = 1 / ((NSmpNZ - 1) * iQT * iQT)
        i = 500
MakeTLoop:
        T(i) = CSng((1 + d * i * i) ^ Expn + T(i + 1))
        If T(i) > 50 And iQT > 1 Then
            iQT = CInt(iQT / 2)
            GoTo MakeTSub
        End If
        i -= 1
        If i >= 1 Then GoTo MakeTLoop
        TCnst = 2 * T(1) + 1
    End Sub

    ''' <summary>
    ''' Finds the limit whose CalcAssureSub risk equals DsrdRiskPct. The bracket is snapped outward
    ''' to a StepSize grid, each end is pushed past the target, and the bracket is then narrowed by
    ''' false-position steps. ik is -1 for a lower limit and 1 for an upper one. LoBnd and UpBnd are
    ''' ByRef and are changed, and a zero-width bracket returns LoBnd.
    ''' </summary>
    Public Function CalcLim(ByRef LoBnd As Single, ByRef UpBnd As Single, ByRef BetaIntrvlProportion As Single, SE_RMn As Single, iQT As Integer, TCnst As Single, AvgNZR As Single, MxBetaDistIndx As Integer, ik As Integer, SumBetaDist As Single, DsrdRiskPct As Single, T() As Single, BetaDist() As Single) As Object
        Dim StepSize As Single
        Dim Limit As Single
        Dim Width As Single = Math.Abs(LoBnd - UpBnd)
        Dim Risk As Single
        Dim LoRisk As Single
        Dim UpRisk As Single
        Dim Tmp As Single
        Dim PrevLo As Single
        Dim PrevUp As Single
        Dim RiskDiff As Single
        If Width <> 0 Then
            ' StepSize is the power of ten at or below a thousandth of the width. A width of 0.05
            ' gives log10 -1.30, then -4.30, which Int floors to -5, so StepSize is 1e-5.
            Tmp = Math.Log(Width) / Math.Log(10) - 3
            StepSize = 10 ^ Int(Tmp)
            LoBnd = StepSize * Int(LoBnd / StepSize)
            UpBnd = StepSize * Int(UpBnd / StepSize + 1)
            ' Move the lower bound until it is on the far side of the desired risk
            Limit = LoBnd
            Do
                CalcAssureSub(Limit, BetaIntrvlProportion, iQT, SE_RMn, AvgNZR, MxBetaDistIndx, TCnst, BetaDist, T, Risk, SumBetaDist, ik)
                ' The relative miss, padded by 5 percent, sets how far the trial moves. A risk of
                ' 3 against 2.5 gives 0.21, so a positive lower-limit trial is multiplied by 0.79.
                Tmp = (Risk - DsrdRiskPct) * 1.05 / DsrdRiskPct
                If Not (Tmp > 0) Then Exit Do
                Limit *= 1 + Math.Sign(Limit) * ik * Tmp
            Loop
            LoBnd = Limit
            LoRisk = Risk
            ' Move the upper bound until it is on the far side of the desired risk
            Limit = UpBnd
            Do
                CalcAssureSub(Limit, BetaIntrvlProportion, iQT, SE_RMn, AvgNZR, MxBetaDistIndx, TCnst, BetaDist, T, Risk, SumBetaDist, ik)
                Tmp = (Risk - DsrdRiskPct) * 1.05 / DsrdRiskPct
                If Not (Tmp < 0) Then Exit Do
                Limit *= 1 + Math.Sign(Limit) * ik * Tmp
            Loop
            UpBnd = Limit
            UpRisk = Risk
            ' The pushes can carry the ends past each other, so swapping keeps LoBnd below UpBnd,
            ' each with its own risk.
            If UpBnd < LoBnd Then
                Tmp = UpBnd
                UpBnd = LoBnd
                LoBnd = Tmp
                Tmp = UpRisk
                UpRisk = LoRisk
                LoRisk = Tmp
            End If
            ' Narrow the bounds by interpolation
            Limit = (LoBnd + UpBnd) / 2
            Do
                CalcAssureSub(Limit, BetaIntrvlProportion, iQT, SE_RMn, AvgNZR, MxBetaDistIndx, TCnst, BetaDist, T, Risk, SumBetaDist, ik)
                ' Multiplying by ik makes a positive value mean the trial is still below the
                ' wanted limit. A bound only ever moves inward, and an exact hit collapses the
                ' bracket.
                Tmp = ik * (Risk - DsrdRiskPct)
                If Tmp > 0 Then
                    If Limit > LoBnd Then
                        LoBnd = Limit
                        LoRisk = Risk
                    End If
                ElseIf Tmp < 0 Then
                    If Limit < UpBnd Then
                        UpBnd = Limit
                        UpRisk = Risk
                    End If
                Else
                    LoBnd = Limit
                    LoRisk = Risk
                    UpBnd = Limit
                    UpRisk = Risk
                End If
                RiskDiff = UpRisk - LoRisk
                ' Stops once the bracket is within StepSize, the end risks are equal, or a pass
                ' moved neither bound. The last condition ends repeats where the interpolated
                ' point falls outside the bracket.
                If Not (Math.Abs(UpBnd - LoBnd) > StepSize And RiskDiff <> 0) Then Exit Do
                If Not (PrevLo <> LoBnd Or PrevUp <> UpBnd) Then Exit Do
                PrevLo = LoBnd
                PrevUp = UpBnd
                Limit = LoBnd + (UpBnd - LoBnd) * ((DsrdRiskPct - LoRisk) / RiskDiff)
            Loop
        End If
        ' Equal end risks would divide by zero, so the midpoint is returned instead.
        If RiskDiff = 0 Then
            Return (UpBnd + LoBnd) / 2
        Else
            Return LoBnd + (UpBnd - LoBnd) * ((DsrdRiskPct - LoRisk) / RiskDiff)
        End If
    End Function

    ''' <summary>
    ''' Returns in CalcRisk, as a percentage, the chance under the mixed model that rate times ratio
    ''' falls below Limit, or its complement when ik is 1. For bin z, the matching ratio is Ratio/z,
    ''' and iQT/SE_Rmn converts its distance from the average into a t grid index. The table weight
    ''' for that index is multiplied by the bin mass and normalised by TCnst and SumBetaDist.
    ''' </summary>
    Private Sub CalcAssureSub(ByRef Limit As Single, ByRef BetaIntrvlProportion As Single, ByRef iQT As Integer, ByRef SE_Rmn As Single, ByRef AvgNZR As Single, ByRef MxBetaDistIndx As Single, ByRef TCnst As Single, ByRef BetaDist() As Single, ByRef T() As Single, ByRef CalcRisk As Single, ByRef SumBetaDist As Single, ByRef ik As Integer)
        Dim Ratio As Single = Limit / BetaIntrvlProportion
        Dim tScale As Single
        Dim RiskSum As Single = 0
        tScale = iQT / SE_Rmn
        Dim z As Integer
        Dim iT As Long
        ' Ratios beyond Edge times z take index 500 or -501 directly instead of going through the
        ' Int conversion.
        Dim Edge As Single = 500 / tScale + AvgNZR
        For z = 1 To CInt(MxBetaDistIndx)
            If Ratio > Edge * z Then
                iT = 500
            ElseIf Ratio < -Edge * z Then
                iT = -501
            Else
                iT = CLng(Int(tScale * (Ratio / z - AvgNZR)))
            End If
            ' A non-negative index takes the whole table minus the tail beyond it; for example,
            ' index 0 adds TCnst - T(1) = T(1) + 1, just over half. A negative index takes the
            ' mirrored lower tail, and below -500 nothing is added.
            If iT >= 0 Then
                If iT > 499 Then
                    RiskSum += TCnst * BetaDist(z)
                Else
                    RiskSum += (TCnst - T(CInt(iT + 1))) * BetaDist(z)
                End If
            ElseIf iT >= -500 Then
                RiskSum += T(CInt(-iT)) * BetaDist(z)
            End If
        Next
        CalcRisk = RiskSum / TCnst / SumBetaDist * 100
        If ik = 1 Then CalcRisk = 100 - CalcRisk
    End Sub

    ''' <summary>
    ''' Sub form of SpecialCases used by BetaNormal. It takes table lengths, widths and sums as
    ''' arguments and gets quantiles from Att. In the NSmpNZ &gt; 1 branch, LoLim is left unchanged
    ''' when AvgNZR is 0, and DsrdRisk and Tmp are overwritten as scratch.
    ''' </summary>
    Private Sub SpecialCasesSub(ByRef NSmpNZ As Single, ByRef LoLim As Single, ByRef UpLim As Single, ByRef Conf As Single, ByRef NSmp As Single, ByRef SumBetaDistLower As Single, ByRef BetaIntrvlProportionLower As Single, ByRef MxBetaDistLowerIndx As Integer, ByRef Tmp As Single, ByRef AvgNZR As Single, ByRef SumBetaDistUpper As Single, ByRef BetaIntrvlProportionUpper As Single, ByRef MxBetaDistUpperIndx As Integer, ByRef DsrdRisk As Single)
        If NSmpNZ <= 1 Then
            If NSmpNZ = 0 Then
                LoLim = 0
                ' With no positives, the upper rate solves (1 - p)^NSmp = 1 - Conf/100. For NSmp
                ' 100 at Conf 95 this gives 1 - 0.05^0.01 ≈ 0.0295.
                UpLim = 1 - (1 - Conf / 100) ^ (1 / NSmp)
            Else
                ' Alpha is the lower-tail share, 0.025 at Conf 95, and the lower limit is that
                ' beta quantile times the average ratio.
                Dim Alpha As Single = 0.5 - Conf / 200
                Att(Alpha, SumBetaDistLower, BetaIntrvlProportionLower, MxBetaDistLowerIndx, BetaDistLower, Tmp)
                LoLim = Tmp * AvgNZR
                ' The upper limit starts from the no-positive formula at tail 0.5 - Conf/200 and
                ' moves toward the upper-table quantile by the fraction AvgNZR. For a non-positive
                ' average, a negated form is used and the two limits are swapped.
                UpLim = 1 - (0.5 - Conf / 200) ^ (1 / NSmp)
                Alpha = 0.5 + Conf / 200
                Att(Alpha, SumBetaDistUpper, BetaIntrvlProportionUpper, MxBetaDistUpperIndx, BetaDistUpper, Tmp)
                If AvgNZR > 0 Then
                    UpLim = UpLim + (Tmp - UpLim) * AvgNZR
                Else
                    UpLim = -UpLim + (Tmp - UpLim) * AvgNZR
                    Tmp = LoLim
                    LoLim = UpLim
                    UpLim = Tmp
                End If
            End If
        Else
            DsrdRisk = 0.5 + Conf / 200
            Att(DsrdRisk, SumBetaDistUpper, BetaIntrvlProportionUpper, MxBetaDistUpperIndx, BetaDistUpper, UpLim)
            If AvgNZR <> 0 Then
                DsrdRisk = 0.5 - Conf / 200
                Att(DsrdRisk, SumBetaDistLower, BetaIntrvlProportionLower, MxBetaDistLowerIndx, BetaDistLower, LoLim)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans bin masses 1 to i against DsrdRisk times the total E. The lower rate is the width
    ''' times the bin before the first crossing, and the upper rate is the width times the bin where
    ''' the running sum passes E minus that target. At DsrdRisk 0.025 the two rates bracket the
    ''' central 95 percent of the table.
    ''' </summary>
    Private Sub GetPropBnds(ByRef DsrdRisk As Single, ByRef E As Single, ByRef i As Integer, ByRef BetaIntrvlProportion As Single, ByRef BetaDist() As Single, ByRef ProportionLowerLim As Single, ByRef ProportionUpperLim As Single)
        Dim Target As Single = DsrdRisk * E
        Dim CumSum As Single = 0
        Dim UpTarget As Single
        Dim z As Integer
        Dim y As Integer
        For z = 1 To i
            CumSum += BetaDist(z)
            If CumSum > Target Then Exit For
        Next
        ProportionLowerLim = BetaIntrvlProportion * (z - 1)
        UpTarget = E - Target
        For y = 1 + z To i
            CumSum += BetaDist(y)
            If CumSum > UpTarget Then Exit For
        Next
        ProportionUpperLim = BetaIntrvlProportion * y
    End Sub

    ''' <summary>
    ''' Fills BetaDist(1 to MxBetaIndx) with exp(BaseLog + a ln x + b ln(1 - x)) at x = z times the
    ''' bin width. BaseLog is chosen by bisection between LowLog and HighLog so the values stay
    ''' within Single range. The fill stops at x reaching 1, at bin 1000, or at the first bin below
    ''' the running sum divided by 9e9. That last stop can only occur on a falling tail, since while
    ''' masses rise the sum is at most 1000 times the current bin.
    ''' </summary>
    Private Sub MakeB(ByRef NSmpNZ As Single, ByRef NSmp As Single, ByRef AlphaParm As Single, ByRef BetaParm As Single, ByRef BetaIntrvlProportion As Single, ByRef BetaDist() As Single, ByRef SumBetaDist As Single, ByRef MxBetaIndx As Integer)
        ' BaseLog is Static, so the scale found in one call is where the next call starts; 64 is
        ' used only on the first call.
        Static BaseLog As Single
        If BaseLog = 0 Then BaseLog = 64
        Dim LowLog As Single = -10000
        Dim HighLog As Single = 10000
        ' The bin width is a hundredth of the positive rate, capped at 0.001. For example, 3
        ' positives in 100 give 0.0003, while 3 in 10 would give 0.003 and are capped; zero
        ' positives also use 0.001.
        BetaIntrvlProportion = NSmpNZ / NSmp / 100
        If NSmpNZ = 0 Or BetaIntrvlProportion > 0.001 Then BetaIntrvlProportion = 0.001
StartMakeB:
        Dim x As Single
        Dim LogPdf As Single
        Dim z As Integer
        Do
            SumBetaDist = 0
            For z = 1 To 1000
                x = BetaIntrvlProportion * z
                If x < 1 Then
                    LogPdf = BaseLog + AlphaParm * Math.Log(x) + BetaParm * Math.Log(1 - x)
                    ' A log value above 88 comes close to the largest Single that Exp can return,
                    ' so the scale is lowered and the fill restarts. The same happens when the sum
                    ' passes 1e32.
                    If LogPdf > 88 Then
                        If BaseLog < HighLog Then HighLog = BaseLog
                        BaseLog = (HighLog + LowLog) / 2
                        GoTo StartMakeB
                    End If
                    BetaDist(z) = Math.Exp(LogPdf)
                    SumBetaDist = SumBetaDist + BetaDist(z)
                    If SumBetaDist > 1.0E+32 Then
                        If BaseLog < HighLog Then HighLog = BaseLog
                        BaseLog = (HighLog + LowLog) / 2
                        GoTo StartMakeB
                    End If
                    If BetaDist(z) < SumBetaDist / 9000000000.0 Then GoTo EndOfDist
                Else
                    GoTo EndOfDist
                End If
            Next
            z = 1000
EndOfDist:
            ' A sum below 1e-20 means the scale was too low, so LowLog is raised and the fill
            ' repeats.
            If Not (SumBetaDist < 1.0E-20) Then Exit Do
            If BaseLog > LowLog Then LowLog = BaseLog
            BaseLog = (HighLog + LowLog) / 2
        Loop
        MxBetaIndx = z
    End Sub

    ''' <summary>
    ''' Beta-only limits read from SampResults, covering three cases. With no positives it uses the
    ''' closed form. With one positive it combines beta quantiles with the average. With several
    ''' identical positive ratios and some zero items it gives plain rate quantiles, which the
    ''' caller scales. LoLim and UpLim are zeroed first.
    ''' </summary>
    Private Function SpecialCases(Conf As Single, ByRef Uplim As Single, ByRef LoLim As Single) As Boolean
        Dim Tmp As Single
        LoLim = 0
        Uplim = 0
        Try
            If SampResults.SmpItemsNZ <= 1 Then
                If SampResults.SmpItemsNZ = 0 Then
                    LoLim = 0
                    Uplim = 1 - (1 - Conf / 100) ^ (1 / SampResults.SmpItems)
                Else
                    If BetaOnly(0.5 - Conf / 200, BetaDistLower, Tmp) = False Then Return False
                    LoLim = Tmp * SampResults.NZRatio_Avg
                    Uplim = 1 - (0.5 - Conf / 200) ^ (1 / SampResults.SmpItems)
                    If BetaOnly(0.5 + Conf / 200, BetaDistUpper, Tmp) = False Then Return False
                    If SampResults.NZRatio_Avg > 0 Then
                        Uplim = Uplim + (Tmp - Uplim) * SampResults.NZRatio_Avg
                    Else
                        Uplim = -Uplim + (Tmp - Uplim) * SampResults.NZRatio_Avg
                        Tmp = LoLim
                        LoLim = Uplim
                        Uplim = Tmp
                    End If
                End If
            Else
                ' Any other state returns False, because all-positive samples and varying ratios
                ' belong to TOnly and Beta_T_Mixed.
                If SampResults.SmpItemsNZ = SampResults.SmpItems Or SampResults.NZRatio_SE <> 0 Then Return False
                Dim Alpha As Single = 0.5F + Conf / 200
                If BetaOnly(Alpha, BetaDistUpper, Uplim) = False Then Return False
                Alpha = 0.5F - Conf / 200
                If BetaOnly(Alpha, BetaDistLower, LoLim) = False Then Return False
            End If
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "SpecialCases"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Limits for samples with some zero items and varying positive ratios. Each limit starts from
    ''' the TOnly interval for the average ratio and picks a beta table by the sign of that t limit.
    ''' It then brackets the answer with GetBetaRateBounds rates times the t limit and times the
    ''' average, and solves with CalcLimit.
    ''' </summary>
    Private Function Beta_T_Mixed(Conf As Single, ByRef UpLim As Single, ByRef LoLim As Single) As Boolean
        Dim PropLo As Single
        Dim PropHi As Single
        Dim TLoLim As Single
        Dim TUpLim As Single
        Try
            Dim LoBnd As Single
            Dim UpBnd As Single
            Dim OldConf As Single
            ' Applies the same shrink below 1 percent as BetaNormal, centred on
            ' SumRatios/SmpItems. Conf is ByVal, so restoring it at the end changes nothing for
            ' the caller.
            If Conf < 1 Then
                OldConf = Conf
                Conf = 1
            Else
                OldConf = 0
            End If
            Dim Tmp As Single
            Dim RiskPct As Single = (100 - Conf) / 2
            Dim DsrdRisk As Single = RiskPct / 100
            If TOnly(Conf, TUpLim, TLoLim) = False Then Return False

            ' Lower limit
            If TLoLim >= 0 Then
                If GetBetaRateBounds(DsrdRisk, BetaDistLower, PropLo, PropHi) = False Then Return False
            Else
                If GetBetaRateBounds(DsrdRisk, BetaDistUpper, PropLo, PropHi) = False Then Return False
            End If
            ' A negative t limit takes the upper rate bound, so the starting product lies further
            ' below zero.
            If TLoLim > 0 Then LoBnd = PropLo * TLoLim Else LoBnd = PropHi * TLoLim
            If SampResults.NZRatio_Avg > 0 Then UpBnd = PropLo * SampResults.NZRatio_Avg Else UpBnd = PropHi * SampResults.NZRatio_Avg
            If TLoLim >= 0 Then
                If CalcLimit(LoBnd, UpBnd, True, RiskPct, BetaDistLower, LoLim) = False Then Return False
            Else
                If CalcLimit(LoBnd, UpBnd, True, RiskPct, BetaDistUpper, LoLim) = False Then Return False
            End If

            ' Upper limit
            If TUpLim <= 0 Then
                If GetBetaRateBounds(DsrdRisk, BetaDistLower, PropLo, PropHi) = False Then Return False
            Else
                If GetBetaRateBounds(DsrdRisk, BetaDistUpper, PropLo, PropHi) = False Then Return False
            End If
            ' For the upper limit, the two rate bounds swap roles, so the bracket leans toward
            ' larger values.
            If TUpLim > 0 Then LoBnd = PropHi * TUpLim Else LoBnd = PropLo * TUpLim
            If SampResults.NZRatio_Avg > 0 Then UpBnd = PropHi * SampResults.NZRatio_Avg Else UpBnd = PropLo * SampResults.NZRatio_Avg
            If TUpLim <= 0 Then
                If CalcLimit(LoBnd, UpBnd, False, RiskPct, BetaDistLower, UpLim) = False Then Return False
            Else
                If CalcLimit(LoBnd, UpBnd, False, RiskPct, BetaDistUpper, UpLim) = False Then Return False
            End If

            If OldConf <> 0 Then
                Tmp = SampResults.SumRatios / SampResults.SmpItems
                LoLim = Tmp - (Tmp - LoLim) * OldConf / Conf
                UpLim = Tmp + (UpLim - Tmp) * OldConf / Conf
                Conf = OldConf
            End If
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "BN"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Symmetric interval around the cached average. StudentT is given NSmpNZ - 1 and Conf, and its
    ''' result times the standard error is the half-width.
    ''' </summary>
    Private Function TOnly(Conf As Single, ByRef UpLim As Single, ByRef LoLim As Single) As Boolean
        Try
            Dim Tmp As Single = StudentT(SampResults.SmpItemsNZ - 1, Conf) * SampResults.NZRatio_SE
            LoLim = SampResults.NZRatio_Avg - Tmp
            UpLim = SampResults.NZRatio_Avg + Tmp
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "TOnly"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Quantile of a MakeBeta table. It walks the normalised masses until the cumulative value
    ''' passes Alpha, steps back by the overshoot as a fraction of that bin, and multiplies by the
    ''' width in element 0. For example, at Alpha 0.025, a cumulative 0.028 after bin 12 of mass
    ''' 0.004 gives 11.25, or 0.01125 at width 0.001.
    ''' </summary>
    Private Function BetaOnly(Alpha As Single, ByRef BetaDist() As Single, ByRef Limit As Single) As Boolean
        Try
            Dim SumDist As Single = BetaDist(BetaDist.GetUpperBound(0))
            Dim CumProb As Single = 0
            Dim z As Single = 0
            ' The walk stops at the last mass bin if Alpha is never passed.
            Do While CInt(z) < BetaDist.GetUpperBound(0) - 1 And CumProb <= Alpha
                z += 1
                CumProb += BetaDist(CInt(z)) / SumDist
                If CumProb > Alpha Then z -= (CumProb - Alpha) / (BetaDist(CInt(z)) / SumDist)
            Loop
            Limit = z * BetaDist(0)
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "BetaOnly"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Student t cumulative probability of T for whole-number DF. The series is built while DF is
    ''' reduced by 2 as long as it is at least 4. The even form (DF 2) or the arctangent form (odd
    ''' DF) then gives the central probability A for |T|, and P = (1 + A)/2, mirrored for negative
    ''' T. For example, T = 0 gives P = 0.5 for any DF. DF is ByVal, so the reduction stays local.
    ''' </summary>
    Private Function Prob_T(T As Single, DF As Single, ByRef P As Single) As Boolean
        Try
            Dim Denom As Single = 1 + T * T / DF
            Dim AbsT As Single = Math.Abs(T) / Math.Sqrt(DF)
            Dim SeriesSum As Single = 1
            If Int(DF) = 1 Then
                P = 0.6366197723675814 * Math.Atan(AbsT)
            Else
                Do While Int(DF) >= 4
                    DF -= 2
                    SeriesSum = 1 + SeriesSum * (DF - 1) / DF / Denom
                Loop
                If Int(DF) = 2 Then
                    P = SeriesSum * AbsT / Math.Sqrt(Denom)
                Else
                    P = 0.6366197723675814 * (Math.Atan(AbsT) + SeriesSum * AbsT / Denom)
                End If
            End If
            P = (1 + P) / 2
            If T < 0 Then P = 1 - P
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "Prob_T"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a table on bins of width 0.001, where bin iPt holds the normalised density of x^a (1
    ''' - x)^b at x = iPt/1000 times the width. The normalising coefficient is ln((a+b+1)!/(a! b!)),
    ''' with the parameters rounded by CInt. The fill stops after the first bin below the running
    ''' sum divided by 9e9, which again can only happen on a falling tail.
    ''' </summary>
    Private Function MakeBeta(NSmpNZ As Single, NSmp As Single, AlphaParm As Single, BetaParm As Single, ByRef BetaDist() As Single) As Boolean
        Try
            Dim NBeta As Integer = 1000
            Dim dlt As Double = 1 / NBeta
            ReDim BetaDist(NBeta + 1)
            Dim LogCoef As Double = 0
            Dim MaxParm As Integer = CInt(Math.Max(AlphaParm, BetaParm))
            Dim MinParm As Integer = CInt(Math.Min(AlphaParm, BetaParm))
            Dim LogPdf As Double
            Dim x As Double
            Dim SumDist As Single
            Dim LogDlt As Double
            Dim LogLimit As Double
            Dim z As Integer
            If MinParm > 0 Then
                ' For a = 2 and b = 7, the loop runs z = 10, 9, 8 and divides by 2, 1, 1, giving
                ' ln(720/2) = ln 360 = ln(10!/(2! 7!)).
                For z = MaxParm + MinParm + 1 To MaxParm + 1 Step -1
                    LogCoef += Math.Log(z) - Math.Log(MinParm)
                    If MinParm > 1 Then MinParm -= 1
                Next
            Else
                ' A zero parameter leaves only a+1, the coefficient for x^a alone.
                LogCoef += Math.Log(MaxParm + 1)
            End If
            SumDist = 0
            LogDlt = Math.Log(dlt)
            LogLimit = Math.Log(9000000000.0)
            For iPt As Integer = 1 To NBeta
                x = iPt * dlt
                LogPdf = LogCoef + Math.Log(x) * AlphaParm + Math.Log(1 - x) * BetaParm + LogDlt
                BetaDist(iPt) = Math.Exp(LogPdf)
                SumDist += BetaDist(iPt)
                If LogPdf < Math.Log(SumDist) - LogLimit Then
                    NBeta = iPt
                    ReDim Preserve BetaDist(NBeta + 1)
                    Exit For
                End If
            Next
            BetaDist(0) = dlt
            ' BetaOnly, GetBetaRateBounds and CumProbability_MixedDist read the sum from the last
            ' element, so it is written after the trim. Without a trim, that element is 1001.
            BetaDist(NBeta + 1) = SumDist
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "MakeBeta"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same search as CalcLim, driven by CumProbability_MixedDist. IsLowerLimit sets the direction,
    ''' and a zero-width bracket returns the bound itself.
    ''' </summary>
    Private Function CalcLimit(LoBnd As Single, UpBnd As Single, IsLowerLimit As Boolean, DsrdRiskPct As Single, ByRef BetaDist() As Single, ByRef Limit As Single) As Boolean
        Dim CumProb As Single
        Dim PrevLo As Single
        Dim PrevUp As Single
        Try
            Dim LoRisk As Single
            Dim UpRisk As Single
            Dim RiskDiff As Single
            Dim Width As Single = Math.Abs(LoBnd - UpBnd)
            If Width = 0 Then
                Limit = LoBnd
                Return True
            End If
            ' As in CalcLim, StepSize is the power of ten at or below a thousandth of the width,
            ' and it is also the final tolerance.
            Dim Tmp As Single = Math.Log(Width) / Math.Log(10) - 3
            Dim StepSize As Single = 10 ^ Int(Tmp)
            Dim Sgn As Single = 1
            If IsLowerLimit Then Sgn = -1
            LoBnd = StepSize * Int(LoBnd / StepSize)
            UpBnd = StepSize * Int(UpBnd / StepSize + 1)
            ' Move the lower bound until it is on the far side of the desired risk
            Dim Trial As Single = LoBnd
            Do
                If CumProbability_MixedDist(Trial, BetaDist, IsLowerLimit, CumProb) = False Then Return False
                Tmp = (CumProb - DsrdRiskPct) * 1.05 / DsrdRiskPct
                ' The trial moves only while its probability exceeds the target. At least one
                ' evaluation always runs, so LoRisk matches the final LoBnd.
                If Tmp > 0 Then Trial *= 1 + Math.Sign(Trial) * Sgn * Tmp
            Loop While Tmp > 0
            LoBnd = Trial
            LoRisk = CumProb
            ' Move the upper bound until it is on the far side of the desired risk
            Trial = UpBnd
            Do
                If CumProbability_MixedDist(Trial, BetaDist, IsLowerLimit, CumProb) = False Then Return False
                Tmp = (CumProb - DsrdRiskPct) * 1.05 / DsrdRiskPct
                If Tmp < 0 Then Trial *= 1 + Math.Sign(Trial) * Sgn * Tmp
            Loop While Tmp < 0
            UpBnd = Trial
            UpRisk = CumProb
            If UpBnd < LoBnd Then
                Tmp = UpBnd
                UpBnd = LoBnd
                LoBnd = Tmp
                Tmp = UpRisk
                UpRisk = LoRisk
                LoRisk = Tmp
            End If
            ' Narrow the bounds by interpolation
            Limit = (LoBnd + UpBnd) / 2
            Dim Iterate As Boolean = False
            Do
                If CumProbability_MixedDist(Limit, BetaDist, IsLowerLimit, CumProb) = False Then Return False
                ' Sgn turns the test so that a positive value always means the trial lies below
                ' the wanted limit.
                Tmp = Sgn * (CumProb - DsrdRiskPct)
                If Tmp > 0 Then
                    If Limit > LoBnd Then
                        LoBnd = Limit
                        LoRisk = CumProb
                    End If
                ElseIf Tmp < 0 Then
                    If Limit < UpBnd Then
                        UpBnd = Limit
                        UpRisk = CumProb
                    End If
                Else
                    LoBnd = Limit
                    LoRisk = CumProb
                    UpBnd = Limit
                    UpRisk = CumProb
                End If
                RiskDiff = UpRisk - LoRisk
                Iterate = False
                ' Iteration continues only while the bracket is wider than StepSize, the end
                ' probabilities differ, and the last pass moved a bound.
                If Math.Abs(UpBnd - LoBnd) > StepSize And RiskDiff <> 0 Then
                    If PrevLo <> LoBnd Or PrevUp <> UpBnd Then
                        PrevLo = LoBnd
                        PrevUp = UpBnd
                        Limit = LoBnd + (UpBnd - LoBnd) * ((DsrdRiskPct - LoRisk) / RiskDiff)
                        Iterate = True
                    End If
                End If
            Loop While Iterate
            If RiskDiff = 0 Then
                Limit = (UpBnd + LoBnd) / 2
            Else
                Limit = LoBnd + (UpBnd - LoBnd) * ((DsrdRiskPct - LoRisk) / RiskDiff)
            End If
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "CalcLimit"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Percentage probability that rate times average ratio lies below Limit. For rate bin z, the
    ''' matching ratio is Limit over z widths, and Prob_T gives its t probability around the cached
    ''' average with NSmpNZ - 1 degrees of freedom. These probabilities are weighted by bin mass,
    ''' divided by the table sum, and complemented for an upper limit.
    ''' </summary>
    Private Function CumProbability_MixedDist(Limit As Single, ByRef BetaDist() As Single, IsLowerLimit As Boolean, ByRef CumProb As Single) As Boolean
        Dim ProbT As Single
        Dim z As Integer
        Dim CumSum As Single = 0
        Try
            Dim NBeta As Integer = BetaDist.GetUpperBound(0) - 1
            Dim SumDist As Single = BetaDist(NBeta + 1)
            Dim dlt As Single = BetaDist(0)
            Dim Avg As Single = SampResults.NZRatio_Avg
            Dim SE As Single = SampResults.NZRatio_SE
            Dim DF As Single = SampResults.SmpItemsNZ - 1
            Dim TStat As Single
            Dim Ratio As Single
            For z = 1 To NBeta
                Ratio = Limit / (dlt * z)
                If SampResults.NZRatio_SE <= 0 Then
                    ' With zero standard error the average is exact, so a bin counts fully while
                    ' its ratio is at least the average, and the scan stops at the first bin below
                    ' it. For a positive Limit the ratio falls as z grows, so no later bin would
                    ' count.
                    If Ratio < Avg Then Exit For
                    ProbT = 1
                Else
                    TStat = (Ratio - Avg) / SE
                    If Prob_T(TStat, DF, ProbT) = False Then Return False
                End If
                CumSum += ProbT * BetaDist(z)
            Next
            CumProb = CumSum / SumDist * 100
            If Not IsLowerLimit Then CumProb = 100 - CumProb
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "CumProbability_MixedDist"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same scan as GetPropBnds, but on a MakeBeta table, reading the bin count, width and sum from
    ''' the table's first and last elements.
    ''' </summary>
    Private Function GetBetaRateBounds(DsrdRisk As Single, ByRef BetaDist() As Single, ByRef BetaRate_LoBnd As Single, ByRef BetaRate_UpBnd As Single) As Boolean
        Try
            Dim NBeta As Integer = BetaDist.GetUpperBound(0) - 1
            Dim SumDist As Single = BetaDist(NBeta + 1)
            Dim dlt As Single = BetaDist(0)
            Dim Target As Single = DsrdRisk * SumDist
            Dim CumSum As Single = 0
            Dim z As Integer
            Dim y As Integer
            For z = 1 To NBeta
                CumSum += BetaDist(z)
                If CumSum > Target Then Exit For
            Next
            BetaRate_LoBnd = dlt * (z - 1)
            Target = SumDist - Target
            For y = z + 1 To NBeta
                CumSum += BetaDist(y)
                If CumSum > Target Then Exit For
            Next
            BetaRate_UpBnd = dlt * y
            Return True
        Catch ex As Exception
            Dim mssgs As String = ex.Message
            Dim ErInfo As ErrObject = Err()
            Dim lngNum As Integer = ErInfo.Number
            Dim routine As Object = "GetBetaRateBounds"
            Display_Error(mssgs, lngNum, routine)
            ErInfo.Number = lngNum
            Return False
        End Try
    End Function
End Module
