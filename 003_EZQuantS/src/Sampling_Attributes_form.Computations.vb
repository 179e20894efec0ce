Imports FarPoint.Win.Spread

Partial Public Class Sampling_Attributes_form
    Inherits System.Windows.Forms.Form

#Region " Hypergeometric probabilities for the finite universe "

    ''' <summary>
    ''' ln(n!): summed below 20, Stirling's series (error below 1E-12) from 20 on.
    ''' </summary>
    Private Shared Function LnFact(ByVal n As Double) As Double
        ' Below 20, the logs of 2..n are summed, so an n of 0 or 1 gives 0, which is ln 1. Callers
        ' pass whole numbers.
        If n < 20 Then
            Dim s As Double = 0
            For i As Integer = 2 To CInt(n)
                s += Math.Log(i)
            Next
            Return s
        End If
        ' Stirling's series with three correction terms. For n = 20 it gives about 42.3356, which
        ' is ln(20!).
        Return n * Math.Log(n) - n + 0.5 * Math.Log(2 * Math.PI * n) + 1 / (12 * n) - 1 / (360 * n ^ 3) + 1 / (1260 * n ^ 5)
    End Function

    Private Shared Function LnChoose(ByVal n As Double, ByVal k As Double) As Double
        ' Kept as logarithms so coefficients for large universes do not overflow before HypPmf
        ' takes the exponent.
        Return LnFact(n) - LnFact(k) - LnFact(n - k)
    End Function

    ''' <summary>
    ''' Probability of k errors in a sample of n items drawn without replacement from N items of which D
    ''' are errors.
    ''' </summary>
    Private Shared Function HypPmf(ByVal k As Long, ByVal N As Long, ByVal D As Long, ByVal n_ As Long) As Double
        ' Zero outside the possible counts: there can be no more errors than D or than the sample
        ' size, and no more clean items drawn than the N - D the universe holds. Example: N = 100,
        ' D = 5, n = 10, k = 0 gives 90*89*88*87*86 / (100*99*98*97*96) = 0.584.
        If k < 0 OrElse k > D OrElse k > n_ OrElse n_ - k > N - D Then Return 0
        Return Math.Exp(LnChoose(D, k) + LnChoose(N - D, n_ - k) - LnChoose(N, n_))
    End Function

    ''' <summary>
    ''' Probability of c or fewer errors in the sample.
    ''' </summary>
    Private Shared Function HypCdf(ByVal c As Long, ByVal N As Long, ByVal D As Long, ByVal n_ As Long) As Double
        Dim p As Double = 0
        ' Starts at the fewest errors the sample must contain; this is n - (N - D) when the sample
        ' is larger than the clean items. Stops at c or at the most errors possible.
        For k As Long = Math.Max(0, n_ - (N - D)) To Math.Min(c, Math.Min(D, n_))
            p += HypPmf(k, N, D, n_)
        Next
        ' Capped at 1 because rounding in the summed terms can push the total slightly past it.
        Return Math.Min(1.0, p)
    End Function

    ''' <summary>
    ''' Upper limit (errors in the universe): the fewest errors D for which x or fewer sample errors have a
    ''' probability no more than Risk.
    ''' </summary>
    Private Shared Function UpperLimitCount(ByVal x As Long, ByVal N As Long, ByVal n_ As Long, ByVal Risk As Double) As Long
        ' D can be no less than the x errors seen, and no more than N minus the n - x clean items
        ' seen. If even the largest D leaves too high a chance, that largest value is returned.
        Dim lo As Long = x, hi As Long = N - (n_ - x)
        If HypCdf(x, N, hi, n_) > Risk Then Return hi
        ' The halving relies on HypCdf falling as D grows.
        Do While lo < hi
            Dim m As Long = (lo + hi) \ 2
            If HypCdf(x, N, m, n_) <= Risk Then hi = m Else lo = m + 1
        Loop
        Return lo
    End Function

    ''' <summary>
    ''' Lower limit: the most errors D for which x or more sample errors have a probability no more than
    ''' Risk (0 when no error was found).
    ''' </summary>
    Private Shared Function LowerLimitCount(ByVal x As Long, ByVal N As Long, ByVal n_ As Long, ByVal Risk As Double) As Long
        If x = 0 Then Return 0
        Dim lo As Long = x, hi As Long = N - (n_ - x)
        ' If even D = x makes x or more errors too likely, x is returned as the limit.
        If 1 - HypCdf(x - 1, N, lo, n_) > Risk Then Return x
        Do While lo < hi
            ' The midpoint rounds up so that setting lo = m always shrinks the range and the loop
            ' ends.
            Dim m As Long = (lo + hi + 1) \ 2
            If 1 - HypCdf(x - 1, N, m, n_) <= Risk Then lo = m Else hi = m - 1
        Loop
        Return lo
    End Function

    ''' <summary>
    ''' Acceptance probability of a two-step plan: accept after step one with c1 or fewer errors, take
    ''' step two (n2 more items) with c1+1 to c2 errors and accept with c2 or fewer errors in all.
    ''' </summary>
    Private Shared Function TwoStepAccept(ByVal N As Long, ByVal D As Long, ByVal n1 As Long, ByVal c1 As Long, ByVal n2 As Long, ByVal c2 As Long) As Double
        ' Takes the acceptance after step one. Then, for each step-one count x1 from c1 + 1 to c2,
        ' it adds the chance of x1 there times the chance of c2 - x1 or fewer errors in step two,
        ' drawn from the N - n1 items and D - x1 errors left.
        Dim p As Double = HypCdf(c1, N, D, n1)
        For x1 As Long = c1 + 1 To c2
            p += HypPmf(x1, N, D, n1) * HypCdf(c2 - x1, N - n1, D - x1, n2)
        Next
        Return p
    End Function

#End Region

#Region " Sizing "

    ''' <summary>
    ''' Reads a percentage box into a fraction; False (with the message) when it is empty or outside
    ''' (0, 100).
    ''' </summary>
    Private Function bReadPct(ByVal TBox As TextBox, ByVal sName As String, ByRef dFrac As Single, ByRef sMsg As String) As Boolean
        Dim d As Double
        ' An empty or non-numeric box fails TryParse and is reported the same way as a value out
        ' of range.
        If Not Double.TryParse(TBox.Text, d) OrElse d <= 0 OrElse d >= 100 Then
            ' Every box is still read after a failure, so only the first message is kept; it names
            ' the first bad box in reading order.
            If sMsg = String.Empty Then sMsg = "The " & sName & " must be more than 0 and less than 100 percent."
            Return False
        End If
        dFrac = CSng(d / 100)
        Return True
    End Function

    Private Function bReadUniverse(ByVal TBox As TextBox, ByRef iUnv As Integer, ByRef sMsg As String) As Boolean
        iUnv = StringToInt(TBox.Text.Replace(",", ""))
        If iUnv < MinUnv Then
            sMsg = "The number of universe items must be at least " & MinUnv.ToString & "."
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Discovery: the smallest sample that finds an error with probability 1 - CERisk when the universe
    ''' error rate is the critical rate. One-step acceptance: the smallest sample and acceptance number
    ''' that hold the risk of accepting at the critical rate to CERisk and the risk of rejecting at the
    ''' false alarm rate to FARisk. Two-step: the same with two equal steps. Estimation: the smallest
    ''' sample whose limits at Conf (two-sided) lie within PrecThresh of the expected rate.
    ''' </summary>
    Private Function bSizeAttributeSample() As Boolean
        Try
            Dim sMsg As String = String.Empty
            AttSSz = New AttSz
            With AttSSz
                ' Return values are not used; sMsg collects the first problem across all the
                ' reads.
                bReadUniverse(txtSizerUnvItems, .UnvSize, sMsg)
                If rbtSizerEst.Checked Then
                    bReadPct(txtUnvRate, "expected error rate", .UnvErrRateGuess, sMsg)
                    bReadPct(txtConfGoal, "confidence", .Conf, sMsg)
                    bReadPct(txtPrecRangeGoal, "precision range", .PrecThresh, sMsg)
                Else
                    bReadPct(txtCER, "critical error rate", .CERate, sMsg)
                    bReadPct(txtGovRisk, "risk of false acceptance", .CERisk, sMsg)
                    If Not rbtSizerDisc.Checked Then
                        bReadPct(txtFAR, "false alarm rate", .FARate, sMsg)
                        bReadPct(txtFARisk, "risk of false alarm", .FARisk, sMsg)
                        ' Compared as error counts. For 1,000 items, a false alarm rate of 2% (20
                        ' errors) against a critical rate of 5% (50 errors) passes; equal counts
                        ' are refused.
                        If sMsg = String.Empty AndAlso Int(.FARate * .UnvSize) >= Math.Max(1, Math.Ceiling(.CERate * .UnvSize)) Then
                            sMsg = "The false alarm rate must be less than the critical error rate."
                        End If
                    End If
                End If
                If sMsg <> String.Empty Then
                    Display_Dialog(sMsg, "", "/O")
                    Return False
                End If

                EZQforms.Main.Cursor = Cursors.WaitCursor
                Dim N As Long = .UnvSize
                ' The tolerance absorbs Single rounding. 5% is stored as 0.0500000007, so 5% of
                ' 1,000 is 50.0000007, which Ceiling alone would raise to 51.
                Dim D2 As Long = CLng(Math.Max(1, Math.Ceiling(.CERate * N - 0.000001)))   'fewest errors at the critical rate
                ' Likewise, 2% is stored as 0.0199999996, and 1,000 times it would truncate to 19
                ' without the added tolerance.
                Dim D1 As Long = CLng(Int(.FARate * N + 0.000001))                         'most errors at the false alarm rate
                If rbtSizerDisc.Checked Then
                    ' The chance of finding no error falls as the sample grows, and is zero once
                    ' the sample exceeds the N - D2 clean items. N - D2 + 1 therefore bounds the
                    ' search for the smallest sample whose chance is within CERisk.
                    Dim lo As Long = 1, hi As Long = N - D2 + 1
                    Do While lo < hi
                        Dim m As Long = (lo + hi) \ 2
                        If HypPmf(0, N, D2, m) <= .CERisk Then hi = m Else lo = m + 1
                    Loop
                    .SmpSize1 = CInt(lo) : .AccNum1 = 0
                ElseIf rbtSizerOneStep.Checked Or rbtSizerTwoStep.Checked Then
                    Dim c As Long
                    ' Sizes are tried from 1 upward. For each size, c becomes the largest
                    ' acceptance number that still accepts at the critical error count with
                    ' probability no more than CERisk. c stays -1 when even zero errors are
                    ' accepted too often.
                    For n1 As Long = 1 To N
                        c = -1
                        Do While HypCdf(c + 1, N, D2, n1) <= .CERisk
                            c += 1
                        Loop
                        ' The first size whose rejection chance at the false alarm count is within
                        ' FARisk is kept. If none passes, SmpSize1 and AccNum1 keep the values of
                        ' the new AttSz.
                        If c >= 0 AndAlso 1 - HypCdf(c, N, D1, n1) <= .FARisk Then
                            .SmpSize1 = CInt(n1) : .AccNum1 = CInt(c)
                            Exit For
                        End If
                    Next
                    ' The two-step search starts from the one-step result just stored.
                    If rbtSizerTwoStep.Checked Then SizeTwoStep(N, D1, D2)
                Else
                    ' Limits from the expected number of errors; the smallest sample found by halving.
                    Dim lo As Long = 1, hi As Long = N
                    Do While lo < hi
                        Dim m As Long = (lo + hi) \ 2
                        ' The halving relies on precision being met from some size onward.
                        If bPrecisionMet(N, m) Then hi = m Else lo = m + 1
                    Loop
                    .SmpSize1 = CInt(lo)
                End If
                EZQforms.Main.Cursor = Cursors.Default

                lblSizerSamSize1.Text = FormatNumText(.SmpSize1.ToString, 0, True)
                lblSizerAcc1.Text = .AccNum1.ToString
                lblSizerSamSize2.Text = If(rbtSizerTwoStep.Checked, FormatNumText(.SmpSize2.ToString, 0, True), String.Empty)
                lblSizerAcc2.Text = If(rbtSizerTwoStep.Checked, .AccNum2.ToString, String.Empty)
                ' Only the first step size goes to the sample plan.
                SPlan.lSmpSize = .SmpSize1
            End With
            UpdateSamplePlan_AttSizing()
            ShowSizerReport()
            Return True
        Catch ex As Exception
            ' The wait cursor is reset here because an exception skips the reset that follows the
            ' sizing.
            EZQforms.Main.Cursor = Cursors.Default
            Display_Error(ex.Message, Err.Number, "bSizeAttributeSample")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Two equal steps. The search starts at half the one-step size; for each step size the first
    ''' acceptance number c1 that allows a cumulative c2 meeting both risks is taken.
    ''' </summary>
    Private Sub SizeTwoStep(ByVal N As Long, ByVal D1 As Long, ByVal D2 As Long)
        With AttSSz
            ' Step sizes run from half the one-step size up to one less; for a one-step size of
            ' 100, that is 50 to 99. When no pair qualifies, the one-step size and acceptance
            ' number remain, with SmpSize2 at 0 and AccNum2 equal to AccNum1.
            Dim nOne As Integer = .SmpSize1, cOne As Integer = .AccNum1
            .SmpSize2 = 0 : .AccNum2 = .AccNum1
            For n1 As Long = Math.Max(1, nOne \ 2) To nOne - 1
                ' Two steps of n1 items must fit in the universe.
                If 2 * n1 > N Then Exit For
                For c1 As Long = 0 To cOne
                    ' Acceptance grows with c1, so once step one alone accepts too often at the
                    ' critical count, every larger c1 would too.
                    If HypCdf(c1, N, D2, n1) > .CERisk Then Exit For
                    Dim c2 As Long = c1
                    ' c2 grows while one more allowed error still keeps acceptance at the critical
                    ' count within CERisk, so it ends at the largest such c2.
                    Do While TwoStepAccept(N, D2, n1, c1, n1, c2 + 1) <= .CERisk
                        c2 += 1
                    Loop
                    ' c2 must exceed c1 so that step two can change the outcome; the false alarm
                    ' check is then made at D1. The first pair found has the smallest step size,
                    ' and within that the smallest c1.
                    If c2 > c1 AndAlso 1 - TwoStepAccept(N, D1, n1, c1, n1, c2) <= .FARisk Then
                        .SmpSize1 = CInt(n1) : .AccNum1 = CInt(c1)
                        .SmpSize2 = CInt(n1) : .AccNum2 = CInt(c2)
                        Exit Sub
                    End If
                Next
            Next
        End With
    End Sub

    Private Function bPrecisionMet(ByVal N As Long, ByVal n_ As Long) As Boolean
        With AttSSz
            ' The rates are taken at their typed decimal value (0.05, not the Single's 0.0500000007).
            Dim x As Long = CLng(Math.Round(CDbl(CDec(.UnvErrRateGuess)) * n_))
            ' The risk is split between both tails: 95% confidence gives 0.025 on each side.
            Dim Risk As Double = (1 - CDbl(CDec(.Conf))) / 2
            ' The tiny addition lets a limit that lies exactly at the precision pass despite
            ' rounding.
            Dim pHat As Double = x / n_, Prec As Double = CDbl(CDec(.PrecThresh)) + 0.0000000001
            ' The limits come back as error counts and are turned into rates over N. For example,
            ' an upper count of 80 in 1,000 against a sample rate of 0.05 lies 0.03 above it.
            Return UpperLimitCount(x, N, n_, Risk) / N - pHat <= Prec AndAlso pHat - LowerLimitCount(x, N, n_, Risk) / N <= Prec
        End With
    End Function

#End Region

#Region " Evaluation "

    ''' <summary>
    ''' A two-step sample is evaluated as the combined sample of both steps. Limits at a confidence are
    ''' one-sided for Upper-only or Lower-only and split the risk in two for Both; the achieved
    ''' confidence for typed limits is one minus the risks beyond them.
    ''' </summary>
    Private Function bEvaluateAttributeSample() As Boolean
        Try
            Dim sMsg As String = String.Empty
            SEv = New AttEv
            With SEv
                bReadUniverse(txtEvalUnvItems, .UnvSize, sMsg)
                If rbtEvalOneStep.Checked Then
                    .SmpSize = StringToInt(txtEvalSamSize.Text.Replace(",", ""))
                    .Occur = StringToInt(txtEvalErrors.Text)
                    ' An empty errors box is reported rather than being read as a count.
                    If txtEvalErrors.Text.Trim = String.Empty And sMsg = String.Empty Then sMsg = "Enter the number of errors found in the sample."
                Else
                    .SmpSize1 = StringToInt(txtEvalSamSize1.Text.Replace(",", "")) : .SmpSize2 = StringToInt(txtEvalSamSize2.Text.Replace(",", ""))
                    .Occur1 = StringToInt(txtEvalErrors1.Text) : .Occur2 = StringToInt(txtEvalErrors2.Text)
                    ' The two steps are evaluated as one sample, using their combined size and
                    ' combined errors.
                    .SmpSize = .SmpSize1 + .SmpSize2 : .Occur = .Occur1 + .Occur2
                    If (txtEvalErrors1.Text.Trim = String.Empty Or .SmpSize1 <= 0) And sMsg = String.Empty Then sMsg = "Enter the step 1 sample size and errors found."
                    If .Occur2 > .SmpSize2 And sMsg = String.Empty Then sMsg = "The step 2 errors cannot exceed the step 2 sample size."
                End If
                If sMsg = String.Empty Then
                    If .SmpSize <= 0 Or .SmpSize > .UnvSize Then
                        sMsg = "The sample size must be more than 0 and no more than the number of universe items."
                    ElseIf .Occur > .SmpSize Then
                        sMsg = "The number of errors cannot exceed the sample size."
                    End If
                End If
                ' Index 1 drops the lower limit and index 2 drops the upper; any other index keeps
                ' both.
                Dim bUp As Boolean = cmbLimits.SelectedIndex <> 2, bLo As Boolean = cmbLimits.SelectedIndex <> 1
                If rbtAchievedLimits.Checked Then
                    bReadPct(txtSpecConf, "confidence", .SpecConf, sMsg)
                Else
                    ' Only the limits in use are read.
                    If bLo Then bReadLimit(txtSpecLoLim, "lower limit", .SpecLimLo, sMsg)
                    If bUp Then bReadLimit(txtSpecUpLim, "upper limit", .SpecLimHi, sMsg)
                End If
                If sMsg <> String.Empty Then
                    Display_Dialog(sMsg, "", "/O")
                    Return False
                End If

                Dim N As Long = .UnvSize, n_ As Long = .SmpSize, x As Long = .Occur
                ' The checks above keep n_ above zero and x no larger than n_.
                .SmpRate = CSng(x / n_)
                If rbtAchievedLimits.Checked Then
                    ' When both limits are used they share the risk: 95% gives 0.025 per side,
                    ' while a single limit gets 0.05.
                    Dim Risk As Double = If(bUp And bLo, (1 - .SpecConf) / 2, 1 - .SpecConf)
                    ' A limit that was not asked for is shown as 0% (lower) or 100% (upper).
                    .AchvdLimLo = If(bLo, CSng(LowerLimitCount(x, N, n_, Risk) / N), 0)
                    .AchvdLimHi = If(bUp, CSng(UpperLimitCount(x, N, n_, Risk) / N), 1)
                    .AchvdConf = .SpecConf
                Else
                    Dim dRisk As Double = 0
                    ' Typed limits become error counts by multiplying by N and rounding; 8% of
                    ' 1,000 is 80. The risks are the chance of x or fewer errors at the upper
                    ' count and of x or more at the lower count.
                    If bUp Then dRisk += HypCdf(x, N, CLng(Math.Round(.SpecLimHi * N)), n_)
                    If bLo Then dRisk += 1 - HypCdf(x - 1, N, CLng(Math.Round(.SpecLimLo * N)), n_)
                    ' Held at zero or above when the two risks add up to more than 1.
                    .AchvdConf = CSng(Math.Max(0, 1 - dRisk))
                    .AchvdLimLo = .SpecLimLo : .AchvdLimHi = .SpecLimHi
                End If
                lblSmpRate.Text = (.SmpRate * 100).ToString("0.00")
                lblLoPrecLim.Text = (.AchvdLimLo * 100).ToString("0.00")
                lblUpPrecLim.Text = (.AchvdLimHi * 100).ToString("0.00")
                lblAchvdConf.Text = (.AchvdConf * 100).ToString("0.00")
            End With
            UpdateSamplePlan_AttEvaluation()
            ShowEvalReport()
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bEvaluateAttributeSample")
            Return False
        End Try
    End Function

    Private Function bReadLimit(ByVal TBox As TextBox, ByVal sName As String, ByRef dFrac As Single, ByRef sMsg As String) As Boolean
        Dim d As Double
        ' Unlike bReadPct, this accepts 0 and 100.
        If Not Double.TryParse(TBox.Text, d) OrElse d < 0 OrElse d > 100 Then
            If sMsg = String.Empty Then sMsg = "The " & sName & " must be from 0 to 100 percent."
            Return False
        End If
        dFrac = CSng(d / 100)
        Return True
    End Function

#End Region

#Region " Random numbers "

    ''' <summary>
    ''' Sets of numbers, one per range, from Unifrm started at the random start. Without duplicates a
    ''' set that repeats an earlier one is drawn again.
    ''' </summary>
    Private Function bGenerateRandomNumbers() As Boolean
        Try
            Dim sMsg As String = String.Empty
            Dim iCount As Integer = StringToInt(txtNumber.Text.Replace(",", ""))
            Dim iSets As Integer = CInt(UpDown_NumPerSet.Value)
            Dim Lo() As TextBox = {txtRng_1_Lo, txtRng_2_Lo, txtRng_3_Lo, txtRng_4_Lo}
            Dim Hi() As TextBox = {txtRng_1_Hi, txtRng_2_Hi, txtRng_3_Hi, txtRng_4_Hi}
            ' As in the sizing, only the first problem found is reported, but every range is still
            ' stored.
            If iCount <= 0 Then sMsg = "The number of random numbers must exceed zero."
            ReDim RanSetParms(iSets - 1)
            FullRange = 1
            For j As Integer = 0 To iSets - 1
                Dim lLo, lHi As Long
                ' Both ends must parse as whole numbers.
                If sMsg = String.Empty AndAlso Not (Long.TryParse(Lo(j).Text.Replace(",", ""), lLo) And Long.TryParse(Hi(j).Text.Replace(",", ""), lHi)) Then
                    sMsg = "Enter the low and high ends of each range as whole numbers."
                ElseIf sMsg = String.Empty AndAlso lHi < lLo Then
                    sMsg = "The high end of a range cannot be less than its low end."
                End If
                RanSetParms(j).LowEnd = lLo
                ' Range counts both ends, so 1 to 500 gives 500.
                RanSetParms(j).Range = lHi - lLo + 1
                ' FullRange is the number of distinct sets, the product of the ranges. It is
                ' computed in Double and capped at 1E18 so it fits in a Long; ranges of 500 and 12
                ' give 6,000.
                FullRange = CLng(Math.Min(CDbl(FullRange) * RanSetParms(j).Range, 1.0E+18))
            Next
            ' Without duplicates, more numbers than distinct sets could never be drawn, and the
            ' redraw loop below would not end.
            If sMsg = String.Empty AndAlso Not chkAllowDups.Checked AndAlso iCount > FullRange Then
                sMsg = "Without duplicates, no more than " & FullRange.ToString("#,##0") & " random numbers can be drawn from the range(s)."
            End If
            If sMsg <> String.Empty Then
                Display_Dialog(sMsg, "", "/O")
                Return False
            End If

            ' An empty, zero or unreadable start gets a generated one, shown in the box.
            Dim RanStart As Integer = 0
            Integer.TryParse(txtRanStart.Text, RanStart)
            If RanStart <= 0 Then
                RanStart = BuildRandomStart()
                txtRanStart.Text = RanStart.ToString
            End If
            ' Stored so the plan and the report title can show it.
            Samp_Inf.RandomStart = RanStart

            Dim Seed As Integer = RanStart
            ' Each set is keyed by its numbers joined with spaces, so 1 23 and 12 3 stay distinct.
            Dim Drawn As New System.Collections.Generic.HashSet(Of String)
            ReDim RandomNums(iCount - 1, iSets - 1)
            For i As Integer = 0 To iCount - 1
                Dim sKey As String
                Do
                    sKey = String.Empty
                    For j As Integer = 0 To iSets - 1
                        ' For a value of Unifrm in [0, 1), this gives LowEnd to LowEnd + Range -
                        ' 1. For example, LowEnd 1, Range 500 and 0.3 give 151.
                        RandomNums(i, j) = CLng(RanSetParms(j).LowEnd + Int(Unifrm(Seed) * RanSetParms(j).Range))
                        sKey &= RandomNums(i, j).ToString & " "
                    Next
                Loop Until chkAllowDups.Checked OrElse Drawn.Add(sKey)
            Next
            UpdateSamplePlan_RandomNumbers()
            ShowRandomNumbersReport()
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bGenerateRandomNumbers")
            Return False
        End Try
    End Function

#End Region

#Region " Report grid "

    Private Sub ShowSizerReport()
        Dim Rows As New System.Collections.Generic.List(Of String())
        With AttSSz
            ' The sample type follows the radio buttons; if none of the first three is checked,
            ' the type is estimation.
            Dim sType As String = If(rbtSizerDisc.Checked, "Discovery", If(rbtSizerOneStep.Checked, "One-step acceptance", If(rbtSizerTwoStep.Checked, "Two-step acceptance", "Estimation")))
            Rows.Add({"Type of sample", sType})
            Rows.Add({"Universe items", FormatNumText(.UnvSize.ToString, 0, True)})
            If rbtSizerEst.Checked Then
                Rows.Add({"Expected error rate (%)", (.UnvErrRateGuess * 100).ToString("0.00")})
                Rows.Add({"Confidence (two-sided, %)", (.Conf * 100).ToString("0.00")})
                Rows.Add({"Precision range (+/- %)", (.PrecThresh * 100).ToString("0.00")})
                Rows.Add({"Sample size", FormatNumText(.SmpSize1.ToString, 0, True)})
            Else
                Rows.Add({"Critical error rate (%)", (.CERate * 100).ToString("0.00")})
                ' The risk row takes its title from the label on the form.
                Rows.Add({label_GovRisk.Text, (.CERisk * 100).ToString("0.00")})
                If Not rbtSizerDisc.Checked Then
                    Rows.Add({"False alarm rate (%)", (.FARate * 100).ToString("0.00")})
                    Rows.Add({"Risk of false alarm (%)", (.FARisk * 100).ToString("0.00")})
                End If
                Rows.Add({If(rbtSizerTwoStep.Checked, "Step 1 sample size", "Sample size"), FormatNumText(.SmpSize1.ToString, 0, True)})
                Rows.Add({If(rbtSizerTwoStep.Checked, "Step 1 acceptance number", "Acceptance number"), .AccNum1.ToString})
                If rbtSizerTwoStep.Checked Then
                    Rows.Add({"Step 2 sample size", FormatNumText(.SmpSize2.ToString, 0, True)})
                    Rows.Add({"Step 2 acceptance number (both steps)", .AccNum2.ToString})
                End If
            End If
        End With
        FillReportGrid("Attribute Sample Size", "ATT SIZER", Rows)
    End Sub

    Private Sub ShowEvalReport()
        Dim Rows As New System.Collections.Generic.List(Of String())
        With SEv
            Rows.Add({"Universe items", FormatNumText(.UnvSize.ToString, 0, True)})
            If rbtEvalTwoStep.Checked Then
                Rows.Add({"Step 1 sample size", FormatNumText(.SmpSize1.ToString, 0, True)})
                Rows.Add({"Step 1 errors", .Occur1.ToString})
                Rows.Add({"Step 2 sample size", FormatNumText(.SmpSize2.ToString, 0, True)})
                Rows.Add({"Step 2 errors", .Occur2.ToString})
            End If
            Rows.Add({"Sample size", FormatNumText(.SmpSize.ToString, 0, True)})
            Rows.Add({"Errors found", .Occur.ToString})
            Rows.Add({"Sample error rate (%)", lblSmpRate.Text})
            Rows.Add({"Limit(s)", cmbLimits.Text})
            ' The limit rows follow which limit panels are visible.
            If pnlLoPrecLim.Visible Or pnlSpecLoLim.Visible Then Rows.Add({"Lower precision limit (%)", lblLoPrecLim.Text})
            If pnlUpPrecLim.Visible Or pnlSpecUpLim.Visible Then Rows.Add({"Upper precision limit (%)", lblUpPrecLim.Text})
            Rows.Add({If(rbtAchievedConf.Checked, "Achieved confidence (%)", "Confidence (%)"), lblAchvdConf.Text})
        End With
        FillReportGrid("Attribute Sample Evaluation", "ATT EVAL", Rows)
    End Sub

    Private Sub FillReportGrid(ByVal sTitle As String, ByVal sRptType As String, ByVal Rows As System.Collections.Generic.List(Of String()))
        With spdShow_Sheet1
            ' All counts are set to zero first so nothing from an earlier report remains.
            .RowCount = 0 : .ColumnCount = 0 : .RowHeaderColumnCount = 0 : .ColumnHeaderRowCount = 0
            .ColumnHeaderRowCount = 1 : .RowHeaderColumnCount = 1
            .ColumnCount = 1 : .RowCount = Rows.Count
            ApplySpreadTemplate_General(spdShow, spdShow_Sheet1)
            ' Text cells are used because every value arrives already formatted.
            .Cells(0, 0, .RowCount - 1, 0).CellType = New FarPoint.Win.Spread.CellType.TextCellType
            .Cells(0, 0, .RowCount - 1, 0).Locked = True
            .Cells(0, 0, .RowCount - 1, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .RowHeader.Columns(0).Width = 340
            .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(0).Width = 180
            .ColumnHeader.Cells(0, 0).Text = "Value"
            For i As Integer = 0 To Rows.Count - 1
                .RowHeader.Cells(i, 0).Text = Rows(i)(0)
                .Cells(i, 0).Text = Rows(i)(1)
            Next
        End With
        ShowReport(sTitle, sRptType)
    End Sub

    Private Sub ShowRandomNumbersReport()
        ' There is one column per range, taken from the second dimension of RandomNums.
        Dim iSets As Integer = RandomNums.GetLength(1)
        With spdShow_Sheet1
            .RowCount = 0 : .ColumnCount = 0 : .RowHeaderColumnCount = 0 : .ColumnHeaderRowCount = 0
            .ColumnHeaderRowCount = 1 : .RowHeaderColumnCount = 1
            .ColumnCount = iSets : .RowCount = RandomNums.GetLength(0)
            ApplySpreadTemplate_General(spdShow, spdShow_Sheet1)
            Dim CT As New FarPoint.Win.Spread.CellType.NumberCellType
            CT.DecimalPlaces = 0
            ' No group separators, so the numbers appear exactly as drawn.
            CT.ShowSeparator = False
            .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).CellType = CT
            .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).Locked = True
            For j As Integer = 0 To iSets - 1
                .ColumnHeader.Cells(0, j).Text = If(iSets = 1, "Random Number", "Range " & (j + 1).ToString)
                .Columns(j).Width = 140
            Next
            For i As Integer = 0 To .RowCount - 1
                .RowHeader.Cells(i, 0).Text = (i + 1).ToString
                For j As Integer = 0 To iSets - 1
                    .Cells(i, j).Value = RandomNums(i, j)
                Next
            Next
        End With
        Dim sRanges As String = String.Empty
        For j As Integer = 0 To iSets - 1
            ' The high end is rebuilt as LowEnd + Range - 1.
            sRanges &= If(j = 0, "", ",  ") & RanSetParms(j).LowEnd.ToString & " to " & (RanSetParms(j).LowEnd + RanSetParms(j).Range - 1).ToString
        Next
        ShowReport("Random Numbers (random start " & Samp_Inf.RandomStart.ToString & ")" & vbCrLf & "Range(s):  " & sRanges, "RANDOM NUMBERS")
    End Sub

    Private Sub ShowReport(ByVal sTitle As String, ByVal sRptType As String)
        lbl_spdShow.Text = sTitle
        lblRptType.Text = sRptType
        ' Only the first line of the title, before vbCr, is used for the tag and the new worksheet
        ' name.
        OGenrl.Tag = sTitle.Split(CChar(vbCr))(0)
        sNewWSname = sTitle.Split(CChar(vbCr))(0)
        AppDateTime = Now.ToString
    End Sub

#End Region

End Class
