' Splits the audit universe into a high-dollar stratum and a remaining sampling universe, then
' sets the sampling parameters and draws the sample. btnOK_HiDollar_Click checks the input for
' whichever of four modes is selected and passes it to AutoHi, AutoSmpHi, ThreshAmtHi or
' ThreshPctHi. Each of those walks InRecord in Sort_Index order, moves records into the
' high-dollar stratum until its stopping rule holds, refreshes the count and amount labels, and
' stores the split in Samp_Inf. btnOK_SampParms_Click later reads SamplingUniverseItems,
' SamplingUniverseAmt and SampleSize_Recommended from Samp_Inf, so a high-dollar step must succeed
' first. Validation messages are built in sTmp, which some helpers fill by reference, and an empty
' sTmp means the step passed.
Partial Public Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form

#Region " Next Steps: Select Sample / Review & Revise Parms "

    ''' <summary>
    ''' Runs the high-dollar method that matches the checked radio button. Each branch either writes
    ''' a message into sTmp or calls a helper. Only an empty sTmp at the end unlocks the sampling
    ''' parameters through EnableSamplingParms, so any message blocks the next step.
    ''' </summary>
    Private Sub btnOK_HiDollar_Click(sender As Object, e As EventArgs) Handles btnOK_HiDollar.Click
        '   Define high dollar stratum.

        Try
            Dim ReviewItems As Integer = 0
            Dim ThreshAmt_Desired As Double = 0.0
            Dim ThreshPct_Desired As Single = 0.0
            Dim sTmp As String = String.Empty
            Dim sTmp1 As String = "In defining the high dollar stratum," & vbCrLf

            ' Set before validation, so any attempt to redefine the stratum marks the sample as
            ' needed until btnOK_SampParms_Click selects one successfully.
            ProcFlags.NeedToSample = True

            If rbtn_Auto_ReviewItems.Checked Then
                If Integer.TryParse(txtSmpParms_Hi_ReviewItems.Text, ReviewItems) Then
                    If ReviewItems <= 0 Then
                        sTmp = sTmp1 & "the number of review items must exceed zero."
                    ElseIf ReviewItems > Universe.Items_Number Then
                        sTmp = sTmp1 & "the number of review items cannot exceed the number of universe items (" & Universe.Items_Number.ToString & ")."
                    Else
                        ' AutoHi takes no sTmp, so this branch leaves sTmp empty and always goes
                        ' on to EnableSamplingParms.
                        AutoHi(ReviewItems)
                    End If
                Else
                    sTmp = sTmp1 & "the number of review items must be an integer."
                End If
            ElseIf rbtn_Auto_SampleItems.Checked Then
                ' Commas are stripped so a value with thousands separators, such as "1,250", still
                ' parses as 1250.
                If Integer.TryParse(txtSmpParms_Hi_SampleSize.Text.Replace(",", ""), ReviewItems) Then
                    If ReviewItems <= 0 Then
                        sTmp = sTmp1 & "the number of sample items must exceed zero."
                    ElseIf ReviewItems >= Universe.Items_Number Then
                        sTmp = sTmp1 & "the number of sample items must be less than the number of universe items (" & Universe.Items_Number.ToString & ")."
                    Else
                        AutoSmpHi(ReviewItems, sTmp, sTmp1)
                    End If
                Else
                    sTmp = sTmp1 & "the number of sample items must be an integer."
                End If
            ElseIf rbtn_ThresholdAmt.Checked Then
                ' A failed parse leaves ThreshAmt_Desired at 0, which passes the check below; with
                ' a zero threshold ThreshAmtHi takes every record and reports that the threshold
                ' is too low.
                Double.TryParse(txtSmpParms_Hi_ThreshAmt.Text, ThreshAmt_Desired)
                If ThreshAmt_Desired < 0 Then
                    sTmp = sTmp1 & "the threshold amount must exceed zero."
                Else
                    ThreshAmtHi(ThreshAmt_Desired, sTmp, sTmp1)
                End If
            ElseIf rbtn_ThresholdPct.Checked Then
                ' A failed parse leaves 0 here too, and ThreshPctHi then stops at the first record
                ' with a nonzero amount.
                Single.TryParse(txtSmpParms_Hi_ThreshPct.Text, ThreshPct_Desired)
                If ThreshPct_Desired > 100 Then
                    sTmp = sTmp1 & "the percentage (of universe amount) must be less than 100."
                Else
                    ThreshPctHi(ThreshPct_Desired, sTmp, sTmp1)
                End If
            Else
                ' Reached only when none of the four mode buttons is checked.
                sTmp = sTmp1 & "there is an unknown error."
            End If

            If String.IsNullOrEmpty(sTmp) Then
                EnableSamplingParms()
            Else
                Dim sTmp2 As String = " "
                Dim sTmp3 As String = "/O"
                Call Display_Dialog(sTmp, sTmp2, sTmp3)
            End If

        Catch ex As Exception
            Dim ErrorMessage As String = ex.Message
            Dim ErrNumber As Integer = Err.Number
            Dim ErrFunction As String = "btnOK_HiDollar_Click"
            Call Display_Error(ErrorMessage, ErrNumber, ErrFunction)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the sample size (threshold modes only), the strata count and the random start, then
    ''' builds strata and selects the sample. In the two automatic modes the sample size is not read
    ''' here, because AutoHi or AutoSmpHi has already stored it in Samp_Inf.SampleSize.
    ''' </summary>
    Private Sub btnOK_SampParms_Click(sender As Object, e As EventArgs) Handles btnOK_SampParms.Click

        Try
            Dim SampSize As Integer = 0
            Dim RanStart As Integer = 0
            Dim sTmp As String = String.Empty
            Dim sTmp1 As String = "In setting the sampling parameters," & vbCrLf

            ProcFlags.NeedToSample = True

            ' ThreshAmtHi and ThreshPctHi only recommend a size, so in these modes the user's
            ' value is checked against the sampling universe and stored here.
            If rbtn_ThresholdAmt.Checked Or rbtn_ThresholdPct.Checked Then
                Integer.TryParse(txtSmpParms_SampSize.Text, SampSize)
                If SampSize <= 0 Then
                    sTmp = sTmp1 & "the sample size must exceed zero."
                ElseIf SampSize >= Samp_Inf.SamplingUniverseItems Then
                    sTmp = sTmp1 & "the sample size cannot exceed the number of sampling universe items (" & Samp_Inf.SamplingUniverseItems.ToString & ")."
                Else
                    ' Example: a sampling universe amount of 50,000 with SampSize 20 shows 2,500
                    ' per sample item.
                    lblSmpParms_AmtPerSampItem.Text = FormatNumText(CStr(Samp_Inf.SamplingUniverseAmt / SampSize), Universe.DP_Amt, True)
                    ' A size above the recommendation only triggers a note, except when
                    ' Samp_Inf.bDUSsngl is set: then the click ends before SampleSize is stored.
                    If SampSize > Samp_Inf.SampleSize_Recommended Then
                        If Samp_Inf.bDUSsngl Then
                            Call SSDusTooBigNote()
                            Exit Sub
                        End If
                        Call SSTooBigNote()
                    End If

                    Samp_Inf.SampleSize = SampSize
                End If
            End If

            ' With bDUSsngl set the strata box is ignored and one stratum is forced; otherwise
            ' SampSize is reused to hold the strata count, which must be 1 through 10.
            If Samp_Inf.bDUSsngl Then
                Samp_Inf.NumberOfStrata = 1
            Else
                SampSize = 0
                Integer.TryParse(txtSmpParms_SampStrata.Text, SampSize)
                If SampSize <= 0 Then
                    sTmp = sTmp1 & "the number of sampling strata must exceed zero."
                ElseIf SampSize > 10 Then
                    sTmp = sTmp1 & "the number of sampling strata cannot exceed 10."
                Else
                    Samp_Inf.NumberOfStrata = SampSize
                End If
            End If

            ' Messages from both the sample-size and strata checks arrive here, and the random
            ' start is read only when both have passed.
            If String.IsNullOrEmpty(sTmp) Then
                Integer.TryParse(txtSmpParms_RanStart.Text, RanStart)
                ' A blank, unparsable, zero or negative start is replaced by a generated one,
                ' which is written back to the box so the value used shows on the form.
                If RanStart <= 0 Then
                    Samp_Inf.RandomStart = BuildRandomStart()
                    txtSmpParms_RanStart.Text = Samp_Inf.RandomStart.ToString
                Else
                    Samp_Inf.RandomStart = RanStart
                End If
                RanStart = Samp_Inf.RandomStart

                btnOK_SampParms.Visible = False
            Else
                Dim sTmp2 As String = " "
                Dim sTmp3 As String = "/O"
                Call Display_Dialog(sTmp, sTmp2, sTmp3)
                Exit Sub
            End If

            ' Selection runs only if the strata were set, and the flags change only if selection
            ' succeeds, so a failure leaves NeedToSample True.
            If SetSamplingStrata() Then
                If SelectSample(RanStart) Then
                    ProcFlags.NeedToSample = False
                    ProcFlags.NeedToSave = True
                    Call UpdateSamplePlan_SamplingParms()
                End If
            End If

        Catch ex As Exception
            Dim ErrorMessage As String = ex.Message
            Dim ErrNumber As Integer = Err.Number
            Dim ErrFunction As String = "btnOK_SampParms_Click"
            Call Display_Error(ErrorMessage, ErrNumber, ErrFunction)
        End Try

    End Sub

''' <summary>
''' Splits the universe so that ReviewItems counts the high-dollar items plus the sample items. Each
''' record, in Sort_Index order, joins the stratum while its absolute amount is at least the
''' remaining absolute amount divided by the slots still open. Example: ReviewItems 5, total 1,000,
''' amounts 400, 150, 100. 400 &gt;= 1,000/5 = 200 is taken; 150 &gt;= 600/4 = 150 is taken; 100
''' &lt; 450/3 = 150 stops. The result is 2 high-dollar items, a sample size of 3, and 150 per
''' sample item.
''' </summary>
Private Sub AutoHi(ReviewItems As Integer)
    Dim sampSize As Long = 0
    Dim hi_amount As Decimal = 0.0
    ' hi_net sums the signed amounts, so offsetting debits and credits can leave it below
    ' hi_amount, which sums absolute values.
    Dim hi_net As Decimal = 0.0
    Dim sampAmount As Decimal = New Decimal(Universe.AbsoluteAmounts_Total)
    Dim sampCount As Long = Universe.Items_Number
    Dim Jndx As Long = 0

    Try
        ' The other inputs are cleared so that only the mode just used keeps the user's value;
        ' this method refills them with derived values.
        txtSmpParms_Hi_SampleSize.Text = String.Empty
        txtSmpParms_Hi_ThreshAmt.Text = String.Empty
        txtSmpParms_Hi_ThreshPct.Text = String.Empty
        txtSmpParms_SampSize.Text = String.Empty
        lblSmpParms_AmtPerSampItem.Text = String.Empty

        Do While (Math.Abs(InRecord(Sort_Index(Jndx)).Amt) >= (sampAmount / (ReviewItems - sampSize)))
            sampAmount -= Math.Abs(InRecord(Sort_Index(Jndx)).Amt)
            sampCount -= 1
            hi_amount += Math.Abs(InRecord(Sort_Index(Jndx)).Amt)
            hi_net += InRecord(Sort_Index(Jndx)).Amt
            sampSize += 1
            Jndx += 1

            ' Stops at the end of InRecord so that Sort_Index(Jndx) is never read past the last
            ' record.
            If Jndx > (InRecord.Length - 1) Then Exit Do
            ' This exit is needed before the next test, because once sampSize equals ReviewItems
            ' the divisor ReviewItems - sampSize would be zero and the Decimal division would
            ' throw.
            If sampSize = ReviewItems Then
                Exit Do
            End If
        Loop

        lblHiDollar_count.Text = FormatNumText(sampSize.ToString, 0, True)
        lblHiDollar_amount.Text = FormatNumText(hi_amount.ToString, Universe.DP_Amt, True)
        lblSampUniverse_count.Text = FormatNumText(sampCount.ToString, 0, True)
        lblSampUniverse_amount.Text = FormatNumText(sampAmount.ToString, Universe.DP_Amt, True)

        ' The open slots become the sample size; in the example, 5 - 2 = 3.
        txtSmpParms_Hi_SampleSize.Text = (ReviewItems - sampSize).ToString
        txtSmpParms_SampSize.Text = txtSmpParms_Hi_SampleSize.Text

        ' When no record qualified, the threshold shown is 0.01 above the first sorted record's
        ' absolute amount, and the percentage is zero.
        If sampSize = 0 Then
            '   We "snuck the first one in" and that's it.
            txtSmpParms_Hi_ThreshAmt.Text = FormatNumText((Math.Abs(InRecord(Sort_Index(0)).Amt) + 0.01), 2, True)
            txtSmpParms_Hi_ThreshPct.Text = "0.00"
            lblSmpParms_AmtPerSampItem.Text = FormatNumText((sampAmount / (ReviewItems - sampSize)).ToString,
                                                         Universe.DP_Amt, True)
        Else
            '   Calculate and display the threshold amount and the
            '   amount per sample item in the remaining sampling universe.
            If sampAmount <= 0.01 Then
                '   All universe items were selected for review (no sample)!
                Samp_Inf.SampleSize_Recommended = 0
                ' sampSize is at least 1 in this branch, so Sort_Index(sampSize - 1), the last
                ' record taken, is a valid index.
                txtSmpParms_Hi_ThreshAmt.Text = FormatNumText(Math.Abs(InRecord(Sort_Index(sampSize - 1)).Amt).ToString, Universe.DP_Amt, True)
                lblSmpParms_AmtPerSampItem.Text = String.Empty
            Else
                Samp_Inf.SampleSize_Recommended = ReviewItems - sampSize
                txtSmpParms_Hi_ThreshAmt.Text = FormatNumText(Math.Abs(InRecord(Sort_Index(sampSize - 1)).Amt).ToString, Universe.DP_Amt, True)
                lblSmpParms_AmtPerSampItem.Text = FormatNumText((sampAmount / (ReviewItems - sampSize)).ToString,
                                                         Universe.DP_Amt, True)
            End If

            ' Guarded so a zero total cannot divide by zero; the percentage is the stratum's share
            ' of the absolute total, e.g. 550 of 1,000 gives 55.00.
            If Universe.AbsoluteAmounts_Total > 0 Then
                txtSmpParms_Hi_ThreshPct.Text = FormatNumText(((hi_amount / Universe.AbsoluteAmounts_Total) * 100.0).ToString, Universe.DP_Amt, True)
            Else
                txtSmpParms_Hi_ThreshPct.Text = " "
            End If
        End If
        '   Save dollar amounts for later reference.
        Samp_Inf.SampleSize = ReviewItems - sampSize
        Samp_Inf.HiDollarStratumItems = sampSize
        Samp_Inf.HiDollarStratumAmt = hi_amount
        Samp_Inf.HiDollarStratumNet = hi_net
        ' SamplingUniverseItems and SamplingUniverseAmt are the limit and the per-item base that
        ' btnOK_SampParms_Click uses later.
        Samp_Inf.SamplingUniverseItems = sampCount
        Samp_Inf.SamplingUniverseAmt = sampAmount

    Catch ex As Exception
        Dim ErrorMessage As String = ex.Message
        Dim ErrNumber As Integer = Err.Number
        Dim ErrFunction As String = "AutoHi"
        Call Display_Error(ErrorMessage, ErrNumber, ErrFunction)
    End Try

End Sub
''' <summary>
''' Starts from a requested sample size. A record, in Sort_Index order, joins the stratum while its
''' absolute amount is strictly greater than the remaining absolute amount divided by SampleItems.
''' Example: SampleItems 3, total 1,000, amounts 500 then 120. 500 &gt; 333.33 is taken, and 120
''' &lt; 500/3 = 166.67 stops, giving 1 high-dollar item and 4 review items. Failures come back
''' through the ByRef sTmp.
''' </summary>
Private Sub AutoSmpHi(SampleItems As Integer, ByRef sTmp As String, ByRef sTmp1 As String)
    Dim sampSize As Long = 0
    Dim hi_amount As Decimal = 0.0
    Dim hi_net As Decimal = 0.0
    Dim sampAmount As Decimal = New Decimal(Universe.AbsoluteAmounts_Total)
    Dim sampCount As Long = Universe.Items_Number
    Dim Indx As Long = 0
    ' IndxMax caps the stratum so that at least SampleItems records stay outside it; Math.Max
    ' keeps the cap from going negative.
    Dim IndxMax As Long = Math.Max(Universe.Items_Number - SampleItems, 0)

    Try
        txtSmpParms_Hi_ReviewItems.Text = String.Empty
        txtSmpParms_Hi_ThreshAmt.Text = String.Empty
        txtSmpParms_Hi_ThreshPct.Text = String.Empty
        txtSmpParms_SampSize.Text = String.Empty
        lblSmpParms_AmtPerSampItem.Text = String.Empty

        ' A zero cap means the requested sample would take every record, so the method reports
        ' this and returns before changing Samp_Inf.
        If IndxMax = 0 Then
            sTmp = sTmp1 & "the specified number of sample items is too large."
            sTmp &= vbCrLf & "(it included all audit universe items)"
            Exit Sub
        End If

        Do While Math.Abs(InRecord(Sort_Index(Indx)).Amt) > (sampAmount / SampleItems)
            sampSize += 1
            hi_amount += Math.Abs(InRecord(Sort_Index(Indx)).Amt)
            hi_net += InRecord(Sort_Index(Indx)).Amt
            sampAmount -= Math.Abs(InRecord(Sort_Index(Indx)).Amt)
            sampCount -= 1
            Indx += 1
            ' The second test stops the loop once IndxMax records have been taken.
            If Indx > (InRecord.Length - 1) Or Indx > (IndxMax - 1) Then Exit Do
        Loop

        lblHiDollar_count.Text = FormatNumText(sampSize.ToString, 0, True)
        lblHiDollar_amount.Text = FormatNumText(hi_amount.ToString, Universe.DP_Amt, True)
        lblSampUniverse_count.Text = FormatNumText(sampCount.ToString, 0, True)
        lblSampUniverse_amount.Text = FormatNumText(sampAmount.ToString, Universe.DP_Amt, True)

        ' The loop may take exactly Items_Number - SampleItems records, so this sum can reach the
        ' universe size. That case is rejected after the labels have been updated but before
        ' Samp_Inf is written.
        If (SampleItems + sampSize) >= Universe.Items_Number Then
            sTmp = sTmp1 & "the specified number of sample items is too large."
            sTmp &= vbCrLf & "(together with the high dollar stratum, it would include all audit universe items)"
            Exit Sub
        Else
            ' Review items are derived here as sample plus stratum, 3 + 1 = 4 in the example.
            txtSmpParms_Hi_ReviewItems.Text = FormatNumText((SampleItems + sampSize).ToString, 0, True)
        End If

        ' Uses the same display rules as AutoHi when no record qualified.
        If sampSize = 0 Then
            '   We "snuck the first one in" and that's it.
            txtSmpParms_Hi_ThreshAmt.Text = FormatNumText((Math.Abs(InRecord(Sort_Index(0)).Amt) + 0.01), 2, True)
            txtSmpParms_Hi_ThreshPct.Text = "0.00"
            lblSmpParms_AmtPerSampItem.Text = FormatNumText((sampAmount / SampleItems).ToString, Universe.DP_Amt, True)
        Else
            '   Calculate and display the threshold amount and the
            '   amount per sample item in the remaining sampling universe.
            If sampAmount <= 0.01 Then
                '   All universe items were selected for review (no sample)!
                txtSmpParms_Hi_SampleSize.Text = "0"
                txtSmpParms_Hi_ThreshAmt.Text = FormatNumText(Math.Abs(InRecord(Sort_Index(sampSize - 1)).Amt).ToString, Universe.DP_Amt, True)
                lblSmpParms_AmtPerSampItem.Text = String.Empty      '   ie, there are no records.
                Samp_Inf.SampleSize_Recommended = 0
            Else
                txtSmpParms_Hi_ThreshAmt.Text = FormatNumText(Math.Abs(InRecord(Sort_Index(sampSize - 1)).Amt).ToString, Universe.DP_Amt, True)
                lblSmpParms_AmtPerSampItem.Text = FormatNumText((sampAmount / SampleItems).ToString, Universe.DP_Amt, True)
                Samp_Inf.SampleSize_Recommended = SampleItems
            End If

            If Universe.AbsoluteAmounts_Total > 0 Then
                txtSmpParms_Hi_ThreshPct.Text = FormatNumText(((hi_amount / Universe.AbsoluteAmounts_Total) * 100.0).ToString, Universe.DP_Amt, True)
            Else
                txtSmpParms_Hi_ThreshPct.Text = String.Empty
            End If
        End If
        '   Save dollar amounts for later reference.
        txtSmpParms_SampSize.Text = txtSmpParms_Hi_SampleSize.Text
        ' txtSmpParms_SampSize copies txtSmpParms_Hi_SampleSize, which still holds the user's
        ' input unless the zero-remaining case above set it to 0; SampleSize itself is always
        ' SampleItems.
        Samp_Inf.SampleSize = SampleItems
        Samp_Inf.HiDollarStratumItems = sampSize
        Samp_Inf.HiDollarStratumAmt = hi_amount
        Samp_Inf.HiDollarStratumNet = hi_net
        Samp_Inf.SamplingUniverseItems = sampCount
        Samp_Inf.SamplingUniverseAmt = sampAmount

    Catch ex As Exception
        Dim ErrorMessage As String = ex.Message
        Dim ErrNumber As Integer = Err.Number
        Dim ErrFunction As String = "AutoSmpHi"
        Call Display_Error(ErrorMessage, ErrNumber, ErrFunction)
    End Try

End Sub
''' <summary>
''' Takes each record, in Sort_Index order, whose absolute amount is at least Threshhold_Desired,
''' stopping at the first one below it. It only recommends a sample size, so Samp_Inf.SampleSize is
''' left for btnOK_SampParms_Click to set.
''' </summary>
Private Sub ThreshAmtHi(Threshhold_Desired As Double, ByRef sTmp As String, ByRef sTmp1 As String)
    Dim sampSize As Long = 0
    Dim hi_amount As Decimal = 0
    Dim hi_net As Decimal = 0
    Dim sampAmount As Decimal = New Decimal(Universe.AbsoluteAmounts_Total)
    Dim sampCount As Long = Universe.Items_Number
    Dim Indx As Long

    Try
        txtSmpParms_Hi_ReviewItems.Text = String.Empty
        txtSmpParms_Hi_SampleSize.Text = String.Empty
        txtSmpParms_Hi_ThreshPct.Text = String.Empty
        txtSmpParms_SampSize.Text = String.Empty
        lblSmpParms_AmtPerSampItem.Text = String.Empty

        Indx = 0
        ' Example: a threshold of 1,000 with amounts 2,500, 1,000, 999.99 takes the first two, and
        ' 999.99 ends the loop.
        Do While Math.Abs(InRecord(Sort_Index(Indx)).Amt) >= Threshhold_Desired
            sampSize += 1
            hi_amount += Math.Abs(InRecord(Sort_Index(Indx)).Amt)
            hi_net += InRecord(Sort_Index(Indx)).Amt
            sampAmount -= Math.Abs(InRecord(Sort_Index(Indx)).Amt)
            sampCount -= 1

            Indx += 1
            If Indx > (InRecord.Length - 1) Then Exit Do
        Loop

        lblHiDollar_count.Text = FormatNumText(sampSize.ToString, 0, True)
        lblHiDollar_amount.Text = FormatNumText(hi_amount.ToString, Universe.DP_Amt, True)
        lblSampUniverse_count.Text = FormatNumText(sampCount.ToString, 0, True)
        lblSampUniverse_amount.Text = FormatNumText(sampAmount.ToString, Universe.DP_Amt, True)

        ' Every record met the threshold, leaving no sampling universe; this is reported before
        ' Samp_Inf changes.
        If sampSize >= Universe.Items_Number Then
            sTmp = sTmp1 & "the specified dollar threshold is too low."
            sTmp &= vbCrLf & "(it implies review of all audit universe items)"
            Exit Sub
        End If

        If sampSize = 0 Then
            '   We "snuck the first one in" and that's it.
            txtSmpParms_Hi_ThreshPct.Text = "0.00"
            ' The recommendation divides the remaining amount by a value just above the first
            ' record's absolute amount and rounds down.
            Samp_Inf.SampleSize_Recommended = CInt(Math.Floor(CDbl(sampAmount) / (Math.Abs(InRecord(Sort_Index(0)).Amt) + 0.01)))
        Else
            If sampAmount <= 0.01 Then
                ' All of the absolute amount lies in the stratum, so the percentage shows 100 and
                ' the sample size is forced to 0.
                txtSmpParms_Hi_ThreshPct.Text = "100.00"
                txtSmpParms_Hi_SampleSize.Text = "0"
                txtSmpParms_SampSize.Text = txtSmpParms_Hi_SampleSize.Text
                Samp_Inf.SampleSize_Recommended = 0
            Else
                ' Sort_Index(sampSize) is the first record left out of the stratum. Example: with
                ' 4,500 remaining and that record at 999.99, floor(4,500 / 1,000) gives a
                ' recommendation of 4.
                Samp_Inf.SampleSize_Recommended = CInt(Math.Floor(CDbl(sampAmount) / (Math.Abs(InRecord(Sort_Index(sampSize)).Amt) + 0.01)))
            End If
            If Universe.AbsoluteAmounts_Total > 0 Then
                txtSmpParms_Hi_ThreshPct.Text = FormatNumText(((hi_amount / Universe.AbsoluteAmounts_Total) * 100.0).ToString, Universe.DP_Amt, True)
            Else
                txtSmpParms_Hi_ThreshPct.Text = " "
            End If
        End If
        Samp_Inf.HiDollarStratumItems = sampSize
        Samp_Inf.HiDollarStratumAmt = hi_amount
        Samp_Inf.HiDollarStratumNet = hi_net
        Samp_Inf.SamplingUniverseItems = sampCount
        Samp_Inf.SamplingUniverseAmt = sampAmount

    Catch ex As Exception
        Dim ErrorMessage As String = ex.Message
        Dim ErrNumber As Integer = Err.Number
        Dim ErrFunction As String = "ThreshAmtHi"
        Call Display_Error(ErrorMessage, ErrNumber, ErrFunction)
    End Try

End Sub
''' <summary>
''' Grows the stratum, in Sort_Index order, while the running absolute total plus the next record
''' stays within ThreshhPct_Desired percent of the universe absolute total. The first record that
''' would overshoot ends it. Example: a total of 10,000 at 25% gives a target of 2,500. Amounts
''' 1,500, 900, 600 take the first two (2,400) and stop at 3,000, so the threshold shown is 900.
''' </summary>
Private Sub ThreshPctHi(ThreshhPct_Desired As Single, ByRef sTmp As String, ByRef sTmp1 As String)
    Dim sampSize As Long = 0
    Dim hi_amount As Decimal = 0
    Dim hi_net As Decimal = 0
    Dim sampAmount As Decimal = New Decimal(Universe.AbsoluteAmounts_Total)
    Dim sampCount As Long = Universe.Items_Number
    Dim Indx As Long
    Dim threshold As Decimal = 0.0

    Try
        txtSmpParms_Hi_ReviewItems.Text = String.Empty
        txtSmpParms_Hi_SampleSize.Text = String.Empty
        txtSmpParms_Hi_ThreshAmt.Text = String.Empty
        txtSmpParms_SampSize.Text = String.Empty
        lblSmpParms_AmtPerSampItem.Text = String.Empty

        Dim FactorOfUniverse As Double = (ThreshhPct_Desired / 100.0F) * Universe.AbsoluteAmounts_Total
        Indx = 0
        Do While (hi_amount + Math.Abs(InRecord(Sort_Index(Indx)).Amt)) <= FactorOfUniverse
            hi_amount += Math.Abs(InRecord(Sort_Index(Indx)).Amt)
            hi_net += InRecord(Sort_Index(Indx)).Amt
            sampSize += 1
            sampAmount -= Math.Abs(InRecord(Sort_Index(Indx)).Amt)
            sampCount -= 1

            Indx += 1
            If Indx > (InRecord.Length - 1) Then Exit Do
        Loop

        lblHiDollar_count.Text = FormatNumText(sampSize.ToString, 0, True)
        lblHiDollar_amount.Text = FormatNumText(hi_amount.ToString, Universe.DP_Amt, True)
        lblSampUniverse_count.Text = FormatNumText(sampCount.ToString, 0, True)
        lblSampUniverse_amount.Text = FormatNumText(sampAmount.ToString, Universe.DP_Amt, True)

        ' Reachable when the target covers the whole total, e.g. at 100% every running total fits.
        If sampSize >= Universe.Items_Number Then
            sTmp = sTmp1 & "the specified threshold percentage is too high."
            sTmp &= vbCrLf & "(it implies review of all audit universe items)"
            Exit Sub
        End If

        If sampSize = 0 Then
            '   We "snuck the first one in" and that's it.
            threshold = Math.Abs(InRecord(Sort_Index(0)).Amt) + 0.01
            txtSmpParms_Hi_ThreshAmt.Text = FormatNumText(threshold.ToString, Universe.DP_Amt, True)
            ' As in ThreshAmtHi, the recommendation divides the remaining amount by the threshold
            ' and rounds down.
            Samp_Inf.SampleSize_Recommended = CInt(Math.Floor(sampAmount / threshold))
        Else
            ' The threshold shown is the last record taken, while the recommendation below uses
            ' the next record plus 0.01.
            threshold = Math.Abs(InRecord(Sort_Index(sampSize - 1)).Amt)
            txtSmpParms_Hi_ThreshAmt.Text = FormatNumText(threshold.ToString, Universe.DP_Amt, True)
            If sampAmount <= 0.01 Then
                txtSmpParms_Hi_SampleSize.Text = "0"
                txtSmpParms_SampSize.Text = txtSmpParms_Hi_SampleSize.Text
                Samp_Inf.SampleSize_Recommended = 0
            Else
                Samp_Inf.SampleSize_Recommended = CInt(Math.Floor(CDbl(sampAmount) / (Math.Abs(InRecord(Sort_Index(sampSize)).Amt) + 0.01)))
            End If
        End If
        Samp_Inf.HiDollarStratumItems = sampSize
        Samp_Inf.HiDollarStratumAmt = hi_amount
        Samp_Inf.HiDollarStratumNet = hi_net
        ' Gives the same value as sampCount, computed from the universe size instead of the
        ' running count.
        Samp_Inf.SamplingUniverseItems = Universe.Items_Number - sampSize
        Samp_Inf.SamplingUniverseAmt = sampAmount

    Catch ex As Exception
        Dim ErrorMessage As String = ex.Message
        Dim ErrNumber As Integer = Err.Number
        Dim ErrFunction As String = "ThreshPctHi"
        Call Display_Error(ErrorMessage, ErrNumber, ErrFunction)
    End Try

End Sub

#End Region

End Class
