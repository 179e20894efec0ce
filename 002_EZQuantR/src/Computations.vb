Imports System.Math
Imports FarPoint.Win
Imports FarPoint.CalcEngine

Module Computations

    Friend bSingular As Boolean
    Friend bRegressErr As Boolean
    Friend bCompPrecRegresErr As Boolean
    Friend bRegressErrRsq As Boolean

    Friend dZ(,) As Double
    Private dC(,) As Double
    Private dB() As Double
    Friend dCorr(,) As Double

    Friend Sub PrelimCalc()

        '******************************************************************************
        '* Procedure initiating the projection arrays and the case weights.           *
        '******************************************************************************
        Dim d, dSum As Double
        Dim l, k, i As Integer

        'Label arrays used in spread sheet and side displays.
        ReDim dProjData(iVarNum)
        ReDim sProjInput(iVarNum)

        'Calc case weights and move these into the dData array.
        dSum = 0
        For i = 0 To lCases - 1
            ' Every case gets weight 1; after normalizing, each is 1/lCases, so the weighted
            ' sums elsewhere become plain averages.
            dData(i, 0) = 1
            dSum += dData(i, 0)
        Next
        For k = 1 To iVarNum
            Vbl(k).dAvg = 0
            Vbl(k).dMaxVal = dData(0, k)
            Vbl(k).dMinVal = dData(0, k)
            Vbl(k).dStdDev = 0
        Next

        'Normalize the weights to sum to 1.0, then find value maxima and minima.
        For l = 0 To lCases - 1
            dData(l, 0) /= dSum
            For i = 1 To iVarNum
                ' ElseIf is enough because max and min start at the first case's value, and no
                ' value can exceed the max and fall below the min at once.
                If dData(l, i) > Vbl(i).dMaxVal Then
                    Vbl(i).dMaxVal = dData(l, i)
                ElseIf dData(l, i) < Vbl(i).dMinVal Then
                    Vbl(i).dMinVal = dData(l, i)
                End If
            Next
        Next

    End Sub

    '******************************************************************************
    '************************Main Program Part 1***********************************
    '******************************************************************************
    '* Computation of weighted, transformed, cross-products, correlation
    ' coefficients, and standard deviations of the variables; this
    '* data may be displayed or proceeds directly to phase 2.
    '******************************************************************************

    Friend Sub CalcCorrCoeffMat(ByRef bCorrCoeff As Boolean)

        '******************************************************************************
        '* Procedure computing the correlation coefficient matrix.            *
        '******************************************************************************
        Dim j, m, z1 As Integer
        Dim l1, l2, l3, a1 As Integer

        Dim y, w, u, s, s1, s2 As Double
        Dim bClearOnly As Boolean

        '******************************************************************************

        'Dimensions for the matrix arrays.
        ReDim dZ(iVarNum, iVarNum)
        ReDim dC(iVarNum, iVarNum)
        ReDim dB(iVarNum)

        bClearOnly = bCorrCoeff Or Not EZQforms.RegressForm.fmeChooseCrv.Visible
        SetTransform(bClearOnly)    'Sets needed variable transformations.
        ' Row and column 0 stand for the constant term. The weights sum to 1, so the
        ' constant's average is 1 and dZ(0, k) is the mean of variable k.
        dZ(0, 0) = 1.0
        dC(0, 0) = 1.0
        dB(0) = 0.0

        '******************************************************************************
        'Loop to compute the values of Y*1, then X1*1, X2*1, ...
        ' then update the standard deviations.

        For l1 = 1 To iVarNum
            dZ(l1, 0) = 0
            For l2 = 0 To lCases - 1
                s = dData(l2, l1)
                If Tran(l1).bLog Then
                    s = Math.Log(s)
                ElseIf Tran(l1).bInv Then
                    s = 1 / s
                End If
                ' Every pass uses the same transform order: log takes precedence, and inverse
                ' applies only when log is off.
                dZ(l1, 0) += s * dData(l2, 0)
            Next
            dZ(0, l1) = dZ(l1, 0)
            dC(l1, 0) = dZ(l1, 0)
            dC(0, l1) = dZ(l1, 0)
        Next

        'Calculate the rest of the cross-products matrix.
        'Outer Loop

        For j = 1 To iVarNum
            s2 = 0
            For m = j To iVarNum
                ' Cross products are raw (uncentered) averages, filled only for m >= j and
                ' mirrored into the lower triangle.
                dZ(j, m) = 0
                For l2 = 0 To lCases - 1
                    'Statements to incorporate case weights.
                    s = dData(l2, j)
                    If Tran(j).bLog Then
                        s = Math.Log(s)
                    ElseIf Tran(j).bInv Then
                        s = 1 / s
                    End If
                    s1 = dData(l2, m)
                    If Tran(m).bLog Then
                        s1 = Math.Log(s1)
                    ElseIf Tran(m).bInv Then
                        s1 = 1 / s1
                    End If
                    dZ(j, m) += s * s1 * dData(l2, 0)
                    If m = j Then
                        ' This uses dZ(0, j), the weighted mean from the first loop, so all
                        ' means must be complete before this loop starts.
                        s2 += (s - dZ(0, j)) * (s - dZ(0, j)) * dData(l2, 0)
                    End If
                Next
                dZ(m, j) = dZ(j, m)
                dC(j, m) = dZ(j, m)
                dC(m, j) = dZ(j, m)
            Next
            ' With weights 1/n, s2 ends as the sample variance divided by n, so dB(j) is the
            ' sample standard deviation over sqrt(n). Example: 2, 4, 6 gives (8/3)/2 = 4/3, dB
            ' ≈ 1.155, and dB·sqrt(3) = 2.
            s2 = s2 / (lCases - 1)
            'Regression StdErr of estimate will be used by CalcRegCoeff, but
            'Y Var arrays can be overwritten.
            If s2 > 0.0 Then
                dB(j) = Math.Sqrt(s2)
            Else
                dB(j) = 0.0
            End If
            If Not bCorrCoeff Then
                ' iPtr(iVarNum) is the dependent variable throughout this module. Multiplying
                ' by sqrt(lCases) turns dB back into its sample standard deviation.
                If j = iPtr(iVarNum) Then
                    RegStats.dStdDevY = dB(j) * Math.Sqrt(lCases)
                End If
            End If
        Next

        '**********************************************************************
        'Loops to calc correlation coefficient matrix is only if we need this
        ' for display purposes (bCorrCoeff = True).
        '**********************************************************************
        If bCorrCoeff Then

            ' ReDim zeroes dCorr, which the += below relies on. The diagonal is computed too,
            ' so a variable's self-correlation comes out 1, or 0 when its dB is 0.
            ReDim dCorr(iVarNum, iVarNum)
            u = 0
            For l1 = 1 To iVarNum
                For l3 = l1 To iVarNum
                    For l2 = 0 To lCases - 1
                        w = dData(l2, l1)
                        If Tran(l1).bLog Then
                            w = Log(w)
                        ElseIf Tran(l1).bInv Then
                            w = 1 / w
                        End If
                        y = dData(l2, l3)
                        If Tran(l3).bLog Then
                            y = Log(y)
                        ElseIf Tran(l3).bInv Then
                            y = 1 / y
                        End If
                        dCorr(l1, l3) += (w - dZ(0, l1)) * (y - dZ(0, l3)) * dData(l2, 0)
                    Next
                    ' u = (n-1)·dB1·dB3 equals (n-1)·sd1·sd3/n. The accumulated sum is already
                    ' divided by n through the weights, so the quotient is Pearson's r.
                    u = (lCases - 1) * dB(l1) * dB(l3)
                    If u <> 0 Then
                        dCorr(l1, l3) /= u
                        ' Rounding can push r slightly past ±1; values within 1e-6 are snapped
                        ' to exactly ±1.
                        If dCorr(l1, l3) > 0.999999 Then
                            dCorr(l1, l3) = 1
                        ElseIf dCorr(l1, l3) < -0.999999 Then
                            dCorr(l1, l3) = -1
                        End If
                    Else
                        dCorr(l1, l3) = 0
                    End If
                    dCorr(l3, l1) = dCorr(l1, l3)
                Next
                Vbl(l1).dStdDev = dB(l1) * Sqrt(lCases)
                Vbl(l1).dAvg = dZ(l1, 0)
            Next
            ProcFlags.CorrAgain = False

        End If

    End Sub

    '******************************************************************************

    Private Sub SetTransform(ByRef bClearOnly As Boolean)

        Dim i, j As Integer

        For j = 0 To iVarNum
            ' All flags are cleared first, so a bClearOnly call leaves every variable
            ' untransformed.
            Tran(j).bLog = False
            Tran(j).bInv = False
        Next
        If bClearOnly Then Exit Sub

        Dim bUseInverse, bIndVarUseLogs As Boolean
        i = 0

        '*************************************************************************************
        'First, find last independent variable included in regression (If none, then i = 0)
        ' and see whether inverses are to be used in the regression.
        For j = 1 To iVarNum - 1
            If chkVar(iPtr(j) - 1).CheckState = CheckState.Checked Then
                i = iPtr(j)
            End If
        Next j

        ' If the option for the current curve index is not checked, the code falls back to
        ' curve 0 below without setting any logs.
        bUseInverse = Not optCrv(giCrvNdx).Checked

        '*************************************************************************************
        'If we're still going, then determine if log transforms are required.
        If Not bUseInverse Then

            Select Case giCrvNdx
                ' Curve 1 logs only Y. Curve 2 logs Y and only the last checked independent
                ' variable i.
                Case 1
                    bUseInverse = Not Tran(iPtr(iVarNum)).bCanLog
                    If Not bUseInverse Then
                        Tran(iPtr(iVarNum)).bLog = True
                    End If

                Case 2
                    bUseInverse = Not (Tran(iPtr(iVarNum)).bCanLog And Tran(i).bCanLog)
                    If Not bUseInverse Then
                        Tran(iPtr(iVarNum)).bLog = True
                        Tran(i).bLog = True
                    End If

            End Select

        End If
        '*************************************************************************************
        'If bUseInverse is now true, then regenerate the display then return.
        If bUseInverse Then
            ' The fallback resets the choice to curve 0 and sets RegressAgain.
            optCrv(0).Checked = True
            ProcFlags.RegressAgain = True
            giCrvNdx = 0
        End If

    End Sub

    '******************************************************************************
    '********************Main Program Part 1 Extension ****************************
    '******************************************************************************
    'Regression and Error Analysis computation procedure.
    '******************************************************************************

    Friend Sub CalcRegCoeff()

        '******************************************************************************
        '* Procedure calculating the Regression Coefficients and Statistics. *
        '******************************************************************************
        Dim j, m As Integer
        Dim n As Integer

        'I10 - Independent Var 1 row index.
        'I13 - Dependent1 var row index.
        Dim l1, l4, l5, l9 As Integer
        'J1 - Independent1 variable column index.
        '(If J1 = I10 then we are dealing with the inverse cossproduct matrix.
        Dim l2 As Integer
        'J2 - Independent2 variable column index.

        Dim CrProdMat(,) As Double
        Dim X1PX2Bar(,) As Double
        Dim X1PYBar, z9, sumSqRes, z0, z1 As Double

        Dim bStdCoeff As Boolean

        Try
            ReDim X1PX2Bar(iVarNum, iVarNum)
            '****************************************************************************

            bStdCoeff = False
            bSingular = False
            bRegressErr = False
            bCompPrecRegresErr = False
            bRegressErrRsq = False
            ' AppDateTime stays empty on the too-few-data exit and on an exception. Every
            ' other exit, singular and precision exits included, goes through
            ' Flag_RegressFinish, which stamps it.
            AppDateTime = String.Empty
            SetPointers()
            ' Rebuilds dZ and dC with the current transforms; the elimination below overwrites
            ' dZ, so this must run first on every pass.
            CalcCorrCoeffMat(False)
            ClearProj()
            RegStats.iInc = 0

            For l1 = 0 To iVarNum - 1
                l4 = iPtr(l1)
                Vbl(l4).bInc = (chkVar(l1).CheckState = CheckState.Checked)
                'Determine whether scrolling var reg is required.
                If Vbl(l4).bInc Then
                    RegStats.iInc += 1
                End If
                Vbl(l4).dCoeff = 0
                Vbl(l4).bDispLnCoeff = False
            Next

            ' There must be more cases than included terms. Example: 5 cases with 5 included
            ' terms are rejected.
            If dData.GetUpperBound(0) + 1 - RegStats.iInc < 1 Then
                bRegressErr = True
                Display_Dialog("Data points are too few to perform this regression", "EZ-Quant Regression Analysis", "/O")
                Exit Sub
            End If

            '******************************************************************************
            '* Calculation of the regression coefficients by "completing the square". *
            '******************************************************************************
            'Set up expanded cross products matrix and set regression coefficients.
            For l1 = 0 To iVarNum - 1
                l4 = iPtr(l1)
                If Vbl(l4).bInc Then
                    Vbl(l4).dCoeff = dC(l4, iPtr(iVarNum))
                    If bStdCoeff Then
                        Vbl(l4).dCoeff /= Sqrt(dC(l4, l4))
                    End If
                    For l2 = 0 To iVarNum - 1
                        l5 = iPtr(l2)
                        If Vbl(l5).bInc Then
                            dZ(l4, l5) = dC(l4, l5)
                            If bStdCoeff Then
                                dZ(l4, l5) /= (Sqrt(dC(l4, l4)) * Sqrt(dC(l5, l5)))
                            End If
                        End If
                    Next
                End If
            Next

            'Set up an identity matrix using varbs included in the regression analysis.
            For l1 = 0 To iVarNum - 1
                l4 = iPtr(l1)
                If Vbl(l4).bInc Then
                    For l2 = 0 To iVarNum - 1
                        l5 = iPtr(l2)
                        If Vbl(l5).bInc Then
                            If l4 = l5 Then
                                X1PX2Bar(l4, l5) = 1
                            Else
                                X1PX2Bar(l4, l5) = 0
                            End If
                        End If
                    Next
                End If
            Next

            'Find the Regression Coefficients.
            For l1 = 0 To iVarNum - 1
                l4 = iPtr(l1)
                If Vbl(l4).bInc Then
                    ' Each pivot is a diagonal entry after the earlier eliminations. A value
                    ' under 1e-10 means this variable is (nearly) a linear combination of the
                    ' earlier ones.
                    If dZ(l4, l4) < 0.0000000001 Then
                        bSingular = True
                        n = l4
                        Exit For
                    Else

                        Vbl(l4).dCoeff /= dZ(l4, l4)
                        For l2 = 0 To iVarNum - 1
                            l5 = iPtr(l2)
                            If Vbl(l5).bInc Then
                                X1PX2Bar(l4, l5) /= dZ(l4, l4)
                                If Not l4 = l5 Then
                                    dZ(l4, l5) /= dZ(l4, l4)
                                End If
                            End If
                        Next
                        ' The pivot row is scaled with the pivot itself skipped, since it is
                        ' the divisor; only then is the pivot set to 1.
                        dZ(l4, l4) = 1

                        For m = 0 To iVarNum - 1
                            l5 = iPtr(m)
                            If Vbl(l5).bInc Then
                                If Not l5 = l4 Then
                                    Vbl(l5).dCoeff -= dZ(l5, l4) * Vbl(l4).dCoeff
                                    For l2 = 0 To iVarNum - 1
                                        l9 = iPtr(l2)
                                        If Vbl(l9).bInc Then
                                            X1PX2Bar(l5, l9) -= dZ(l5, l4) * X1PX2Bar(l4, l9)
                                            If Not l9 = l4 Then
                                                dZ(l5, l9) -= dZ(l5, l4) * dZ(l4, l9)
                                            End If
                                        End If
                                    Next
                                    ' Column l4 is cleared only after the row update, because
                                    ' dZ(l5, l4) is the multiplier used throughout the inner
                                    ' loop.
                                    dZ(l5, l4) = 0
                                End If
                            End If
                        Next
                    End If
                End If
            Next

            If Not Vbl(1).bInc Then
                Vbl(1).dCoeff = 0
            End If
            If bSingular Then
                l1 = n
                Flag_RegressFinish()
                Exit Sub
            End If

            '******************************************************************************
            '* Calculation of Regression Analysis Statistics. *
            '******************************************************************************
            'Calculate sums of squares, and check for precision defects.
            X1PYBar = dC(iPtr(iVarNum), iPtr(iVarNum))
            ' Starts from y'y and subtracts b'X'y, giving the residual sum of squares as a
            ' per-case average (SSE/n).
            sumSqRes = X1PYBar
            For l1 = 0 To iVarNum - 1
                l4 = iPtr(l1)
                If Vbl(l4).bInc Then
                    If bStdCoeff Then
                        Vbl(l4).dCoeff /= Sqrt(dC(l4, l4))
                    End If
                    sumSqRes -= Vbl(l4).dCoeff * dC(l4, iPtr(iVarNum))
                End If
            Next

            'Detect and handle computational defects.
            If Str(X1PYBar) = Str(X1PYBar + sumSqRes) Then
                sumSqRes = 0
            ElseIf sumSqRes < 0 Then
                bCompPrecRegresErr = True
                Flag_RegressFinish()
                Exit Sub
            End If

            ' Both terms are per-case averages: sumSqRes is SSE/n and dB squared is the sample
            ' variance over n. So this reduces to 1 - SSE/SST, and it needs dB(iPtr(iVarNum))
            ' to be nonzero.
            RegStats.dRsq = 1 - sumSqRes / (lCases - 1) / dB(iPtr(iVarNum)) / dB(iPtr(iVarNum))

            'Detect and handle negative R squared result.  This is the case when an intercept is
            'not included but at least one independent variable is included in the regression.
            If RegStats.dRsq < 0 Then
                If Vbl(iPtr(0)).bInc Then
                    bCompPrecRegresErr = True
                Else
                    bRegressErrRsq = True
                End If
                Flag_RegressFinish()
                Exit Sub
            ElseIf RegStats.dRsq >= 1 Then
                RegStats.dRsq = 1
            End If

            ' DFRes is the case count minus every included term, the intercept included.
            ' DFParm counts only the included terms other than index 0.
            RegStats.DFRes = lCases
            RegStats.DFParm = 0
            For l1 = 0 To iVarNum - 1
                l4 = iPtr(l1)
                If Vbl(l4).bInc Then
                    RegStats.DFRes -= 1
                    If l4 > 0 Then
                        RegStats.DFParm += 1
                    End If
                End If
            Next

            If RegStats.DFRes > 0 Then
                ' z1 = SSE/(n·DFRes) because sumSqRes is an average; multiplying by n gives s
                ' = sqrt(SSE/DFRes). dRsqAdj then equals 1 - (SSE/DFRes)/(SST/(n-1)).
                z1 = sumSqRes / RegStats.DFRes
                RegStats.dStdErr = Math.Sqrt(z1 * lCases)
                RegStats.dRsqAdj = 1 - (RegStats.dStdErr / RegStats.dStdDevY) ^ 2

                For l1 = 0 To iVarNum - 1
                    l4 = iPtr(l1)
                    If Vbl(l4).bInc Then
                        For l2 = 0 To iVarNum - 1
                            l5 = iPtr(l2)
                            If Vbl(l5).bInc Then
                                If bStdCoeff Then
                                    X1PX2Bar(l4, l5) /= (Sqrt(dC(l4, l4)) * Sqrt(dC(l5, l5)))
                                End If
                                ' The inverse of the averaged moment matrix is n(X'X)^-1.
                                ' Multiplied by z1 = SSE/(n·DFRes), it becomes s²(X'X)^-1, the
                                ' coefficient covariance matrix. dZ keeps the unscaled inverse
                                ' for ComputeStdErrProj, and holds it only when DFRes > 0.
                                dZ(l4, l5) = X1PX2Bar(l4, l5)
                                X1PX2Bar(l4, l5) *= z1
                            End If
                        Next
                    End If
                Next
            End If

            If RegStats.DFParm > 0 And RegStats.dRsq > 0 And RegStats.DFRes > 0 Then
                If RegStats.dRsq = 1.0# Then
                    RegStats.dFCalc = 9999.9999
                Else
                    ' Example: R squared 0.8 with DFRes 10 and DFParm 2 gives 4·5 = 20. An
                    ' exact fit and any larger value are capped at 9999.9999.
                    RegStats.dFCalc = (RegStats.dRsq / (1 - RegStats.dRsq)) * (RegStats.DFRes / RegStats.DFParm)
                    If RegStats.dFCalc > 9999.9999 Then RegStats.dFCalc = 9999.9999
                End If

                RegStats.CompAssure = FCumP(RegStats.DFParm, RegStats.DFRes, RegStats.dFCalc)

                For l1 = 0 To iVarNum - 1
                    l4 = iPtr(l1)
                    If Vbl(l4).bInc Then
                        ' Abs keeps rounding noise on the diagonal from producing NaN.
                        Vbl(l4).dStdErrCoeff = Math.Sqrt(Math.Abs(X1PX2Bar(l4, l4)))
                        If Vbl(l4).dStdErrCoeff > 0 Then
                            Vbl(l4).dTCalc = Vbl(l4).dCoeff / Vbl(l4).dStdErrCoeff
                        ElseIf Vbl(l4).dCoeff = 0 Then
                            Vbl(l4).dTCalc = 0
                        Else
                            Vbl(l4).dTCalc = 9999.9999
                        End If
                        If Vbl(l4).dTCalc > 9999.9999 Then Vbl(l4).dTCalc = 9999.9999

                        ' A t value squared follows F with 1 and DFRes degrees of freedom, so
                        ' the same FCumP serves both tests.
                        Vbl(l4).InclAssure = FCumP(1, RegStats.DFRes, (Vbl(l4).dTCalc) ^ 2)
                    End If
                Next

            Else

                For l1 = 1 To iVarNum
                    Vbl(l1).dTCalc = 0
                    Vbl(l1).InclAssure = 0
                Next
                RegStats.CompAssure = 0

            End If

            '******************************************************************************

            If giCrvNdx = 1 Or giCrvNdx = 2 Then
                For l1 = 0 To iVarNum - 1
                    l4 = iPtr(l1)
                    If Vbl(l4).bInc Then
                        If giCrvNdx = 1 Then
                            Vbl(l4).bDispLnCoeff = bDispLnCoeff(Vbl(l4).dCoeff)
                            If Not Vbl(l4).bDispLnCoeff Then
                                Vbl(l4).dCoeff = Exp(Vbl(l4).dCoeff)
                            End If
                        ElseIf giCrvNdx = 2 Then
                            If l4 = 0 Then
                                Vbl(l4).bDispLnCoeff = bDispLnCoeff(Vbl(l4).dCoeff)
                                If Not Vbl(l4).bDispLnCoeff Then
                                    Vbl(l4).dCoeff = Math.Exp(Vbl(l4).dCoeff)
                                End If
                            End If
                        End If
                    Else
                        ' An excluded intercept becomes 1, the neutral factor for the
                        ' multiplicative forms.
                        If l4 = 0 Then
                            Vbl(l4).dCoeff = 1
                        End If
                    End If
                Next
            End If


            ' For a one-variable curved fit, the log-scale error is kept in dStdErrLogs.
            ' dStdErr is then recomputed from residuals in original Y units via YPred.
            If RegStats.iInc = 1 Or (RegStats.iInc = 2 And Vbl(iPtr(0)).bInc) Then
                If giCrvNdx = 1 Or giCrvNdx = 2 Then
                    RegStats.dStdErrLogs = RegStats.dStdErr
                    sumSqRes = 0
                    For l9 = 0 To lCases - 1
                        l2 = 0
                        For l1 = 1 To iVarNum - 1
                            If Vbl(iPtr(l1)).bInc Then
                                l2 += 1
                                ' dProjData is packed here: slot 1 onward holds the included
                                ' variables in iPtr order, as YPred reads it.
                                dProjData(l2) = dData(l9, iPtr(l1))
                            End If
                        Next
                        sumSqRes += (dData(l9, iPtr(iVarNum)) - YPred(dProjData)) ^ 2
                    Next
                    RegStats.dStdErr = Math.Sqrt(sumSqRes / RegStats.DFRes)
                End If
            End If

            '******************************************************************************

            Flag_RegressFinish()

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "CalcRegCoeff")
            bRegressErr = True
        End Try
    End Sub

    Private Sub Flag_RegressFinish()
        ProcFlags.RegressAgain = False
        AppDateTime = Date.Now.ToString
    End Sub

    '******************************************************************************

    Friend Function bDispLnCoeff(ByVal dLogVal As Double) As Boolean
        ' The kept range is ln(0.00001) ≈ -11.51 to ln(1e12) ≈ 27.63. Outside it, the
        ' coefficient is kept and shown as a log.
        bDispLnCoeff = dLogVal < Math.Log(0.00001) Or dLogVal > Math.Log(1000000000000.0#)
    End Function


    '******************************************************************************

    Friend Function YPred(ByRef dDat() As Double) As Double

        'Given a full set of values for the independent variables, this function
        ' returns the Y value predicted by the model.  The log transform is used
        ' if this is indicated.
        Dim z1 As Double
        Dim j, i As Integer
        Dim l1, l3, l4 As Integer
        Dim bCoeffLog, bLog As Boolean

        Try
            z1 = 0
            Dim sAlert As String = String.Empty
            bCoeffLog = False
            ' If any coefficient was left in log form, the whole prediction is summed on the
            ' log scale and exponentiated at the end. Otherwise the multiplicative forms are
            ' built directly.
            If giCrvNdx = 1 Or giCrvNdx = 2 Then
                For l3 = 0 To iVarNum
                    If Vbl(l3).bDispLnCoeff Then
                        bCoeffLog = True
                        Exit For
                    End If
                Next
            End If

            ' Starting value: the intercept if it is included; else 1 for the multiplicative
            ' curves and 0 for linear.
            If Vbl(iPtr(0)).bInc Then
                z1 = Vbl(iPtr(0)).dCoeff
            ElseIf giCrvNdx = 1 Or giCrvNdx = 2 Then
                z1 = 1
            Else
                z1 = 0
            End If

            j = 0

            ' dDat is read packed: j counts included independents from 1, so callers must fill
            ' dDat in that order.
            For l1 = 1 To iVarNum - 1
                l4 = iPtr(l1)
                If Vbl(l4).bInc Then
                    j += 1

                    'Set up the projection sum for the curve adjusted transformations.
                    If giCrvNdx = 1 Then
                        If bCoeffLog Then
                            If Vbl(l4).bDispLnCoeff Then
                                z1 += Vbl(l4).dCoeff * dDat(j)
                            Else
                                z1 += Math.Log(Vbl(l4).dCoeff) * dDat(j)
                            End If
                        Else
                            ' Curve 1 example: a = 2, b = 3, X = 2 gives 2·3^2 = 18.
                            z1 *= (Vbl(l4).dCoeff) ^ (dDat(j))
                        End If

                    ElseIf giCrvNdx = 2 Then
                        If bCoeffLog Then
                            z1 += Math.Log(dDat(j)) * Vbl(l4).dCoeff
                        Else
                            ' Curve 2 example: a = 2, b = 0.5, X = 16 gives 2·16^0.5 = 8.
                            z1 *= (dDat(j) ^ Vbl(l4).dCoeff)
                        End If
                        'Add linear terms with adjusted coefficients.
                    Else
                        z1 += Vbl(l4).dCoeff * dDat(j)
                    End If

                End If
            Next

            'Adjust the projection if logs were used for curve transformations.
            If bCoeffLog Then
                z1 = Math.Exp(z1)
            End If

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "YPred")
        End Try

        YPred = z1

    End Function

    '******************************************************************************

    Friend Sub SingularMessage()
        'This message is displayed if singularity is encountered.

        Dim sMsg As String = "There is perfect (or almost so) linear correlation between one selected " & Environment.NewLine & _
                               "independent variable and one (or more) of the other selected independent " & Environment.NewLine & _
                               "variables.  As a result, it is impossible to calculate regression " & Environment.NewLine & _
                              "coefficients using all the selected independent variables at one time."

        Display_Dialog(sMsg, "", "/O")

    End Sub

    Friend Sub ComputationPrecisionMessage()
        'This message is displayed if computational precision isn't sufficient to compute
        'estimates of the regression coefficients.
        Dim sMsg As String = "The nature of the data for one or more of the variables in the regression " & Environment.NewLine & _
                            "is such that computational precision is insufficient to reliably compute " & Environment.NewLine & _
                            "regression coefficients for them."
        Display_Dialog(sMsg, "", "/O")
    End Sub

    Friend Sub NegativeRsqMessage()
        'This message is displayed if an intercept is not included in the regression
        'but at least one independent variable is included.

        Dim sMsg As String = "For the specified curve type and variables included in the regression, " & Environment.NewLine & _
                             "exclusion of an intercept produces unreliable regression results."
        Display_Dialog(sMsg, "", "/O")
    End Sub

    '*************************************************************************************

    Private Function ComputeStdErrProj(ByRef StdErrProj As Double, ByRef Args() As Object, ByRef iArg As Integer) As Boolean

        '*************************************************************************************
        'Does needed procedures for StdErrProj function.
        'iArg (IN/OUT) = 0 if called from Limits, otherwise 3.  iArg is incremented by the number
        '                of projection values collected from the Args array.
        '*************************************************************************************
        Try

            Dim i, l4, l5, lCalc, m1 As Integer
            Dim dVal As Double

            For l4 = 1 To RegStats.iVarNum - 1
                lCalc = iPtr(l4)
                If Vbl(lCalc).bInc Then

                    'Check arg validity.  Note that iArg is incremented for the return value below, since
                    ' Args indexing is 0-based.
                    iArg += 1
                    If Not CalcConvert.IsNumber(Args(iArg)) Then
                        Return False
                    End If
                    dVal = CalcConvert.ToDouble(Args(iArg))
                    ' In log-log coordinates the model's X is ln X, so nonpositive values are
                    ' rejected. Curve 1 logs only Y and keeps X as given.
                    If giCrvNdx = 2 Then    'If the regression is in log-log coordinates.
                        If dVal > 0 Then
                            dProjData(lCalc) = Math.Log(dVal)
                        Else
                            Return False
                        End If
                    Else
                        dProjData(lCalc) = dVal
                    End If
                Else
                    ' Unlike YPred, dProjData is indexed here by variable pointer, and
                    ' excluded variables get 0.
                    dProjData(lCalc) = 0
                End If
            Next l4

            'The square of the stdErrProj projection value.
            dVal = 0

            ' Setting the constant term's slot to 1 brings the intercept row and column into
            ' the quadratic form.
            dProjData(iPtr(0)) = 1.0#
            For l4 = 0 To RegStats.iVarNum
                lCalc = iPtr(l4)
                If Vbl(lCalc).bInc Then
                    For m1 = 0 To RegStats.iVarNum
                        i = iPtr(m1)
                        If Vbl(i).bInc Then
                            dVal += dProjData(lCalc) * dProjData(i) * dZ(lCalc, i)
                        End If
                    Next m1
                End If
            Next l4

            If giCrvNdx = 0 Then
                ' With dZ holding n times the inverse of X'X, this is s·sqrt(1 + x'(X'X)^-1
                ' x), the standard error for a new observation at x. Example: n = 10,
                ' quadratic form 5, s = 2 gives sqrt(15)·2/sqrt(10) ≈ 2.45.
                dVal = Math.Sqrt(dVal + RegStats.lCases) * RegStats.dStdErr / Math.Sqrt(RegStats.lCases)
            Else
                ' Curved fits use the log-scale error saved in dStdErrLogs, so the result is
                ' on the log scale.
                dVal = Math.Sqrt(dVal + RegStats.lCases) * RegStats.dStdErrLogs / Math.Sqrt(RegStats.lCases)
            End If
            StdErrProj = dVal
            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ComputeStdErrProj")
            Return False

        End Try

    End Function

    '*    'Function to calculate projected values for Y.     *
    Public Class Projections_FunctionInfo
        Inherits FunctionInfo

        Public Overrides Function Evaluate(ByVal Args() As Object) As Object

            'USAGE: =PROJ(bCapture, X1, X2,..., Xn) (list unselected variables last)
            'bCapture If True, the function collects values and does not return a Y value
            '        (Default is True.)
            'X1, X2, ... Xn are the values of the independent variables to be projected.
            'Y1, Y2 ... are the predicted values for dependent variables corresponding
            '        to the analysis case(s) specified if the bCapture parameter is True.
            '        If bCapture is set to False (or omitted), then the function returns
            '        the projected mean value for Y.
            'Projection values need to be given for all included selected independent
            ' variables in the analysis in the order in which they have been chosen.
            '     The function returns a #Value synatax is incorrect or invalid number
            '              of arguments is given.
            '     The function returns an empty cell if required data for the regression
            '              are not available.

            Dim j As Integer = 1

            Dim dY, dP As Double
            Dim y, y_X As Integer
            Dim bOK As Boolean = False

            ' Fewer than two arguments, or a missing first value, returns an empty string.
            If Args.Length < 2 Then Return String.Empty    'Do not include the Calculate flag
            If IsNothing(Args(1)) Then Return String.Empty  '   in this count

            Dim s As String = CalcConvert.ToString(Args(0))
            ' In "contrib" mode, Args(1) is P and Args(2) the second factor. The result is P·Y
            ' for linear, P^Y for curve 1 and Y^P for curve 2.
            If s.ToLower.IndexOf("contrib") >= 0 Then   'Return the contribution to Y 
                dP = CalcConvert.ToDouble(Args(1))    ' from indep var X given projection P

                If Args.Length = 2 Then
                    Return dP
                Else
                    If IsNothing(Args(2)) Then Return String.Empty
                    dY = CalcConvert.ToDouble(Args(2))
                    Select Case giCrvNdx
                        Case 0
                            Return dP * dY
                        Case 1
                            Return dP ^ dY
                        Case 2
                            Return dY ^ dP
                        Case Else
                            Return String.Empty
                    End Select
                End If

            ElseIf s.ToLower.IndexOf("multi") >= 0 Then  'Multipicative projection

                'Check to see if any of the args is Nothing.
                For j = 1 To Args.Length - 1    'Note indexing for args list.
                    If IsNothing(Args(j)) Then Return String.Empty
                Next

                j = 0
                For y_X = 0 To RegStats.iVarNum
                    y = iPtr(y_X)
                    If Vbl(y).bInc AndAlso y > 0 Then

                        ' Args are consumed in iPtr order of the included independents,
                        ' skipping index 0, so sheet arguments must follow that order.
                        j += 1          'Increment column counter for row of selected ind vars
                        dY = CalcConvert.ToDouble(Args(j))
                        Select Case giCrvNdx
                            Case 0
                                bOK = True
                                dProjData(j) = dY
                            Case 1
                                bOK = True
                                dProjData(j) = dY
                                Return YPred(dProjData)
                            Case 2
                                If dY > 0 Then
                                    bOK = True
                                    dProjData(j) = dY
                                    Return YPred(dProjData)
                                Else
                                    bOK = False
                                    Return String.Empty
                                End If
                            Case Else
                                bOK = False
                                Return String.Empty
                        End Select
                    End If
                Next

                If giCrvNdx = 0 And bOK Then
                    'Computes prediction for mean value of dependent variable.
                    Return YPred(dProjData)
                Else
                    'giCrvNdx = 1 or 2 case handled above.
                    Return String.Empty     'Return a #Value error.
                End If
            Else
                Return String.Empty
            End If
        End Function

        Public Overrides ReadOnly Property MaxArgs() As Integer
            Get
                ' Six arguments allow the mode string plus up to five values.
                Return 6
            End Get
        End Property

        Public Overrides ReadOnly Property MinArgs() As Integer
            Get
                Return 2
            End Get
        End Property

        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Projections"
            End Get
        End Property

    End Class

    Public Class Limits_FunctionInfo
        Inherits FunctionInfo

        Public Overrides Function Evaluate(ByVal Args() As Object) As Object
            '*********************************************************************************
            'Cases exist where Args(0) determines uses of the function.
            '1. "tval(x,y)" - Returns software calc'd Student's T value for 95% confidence
            '   intervals, for x variates and Y degrees of freedom.
            '2. "std(...)" - Returns the standard error of the projection.
            '3. "Lower(Coeff, c, SE, DF, T_c) and Upper(...)" - Returns lower and upper
            '   confidence limits based on the parameters as shown.
            'Args(0) is the string with the word "upper" or "lower".
            'Coeff is the regression coefficient.
            'C is the confidence limit width factor.
            'SE is the standard error.
            'DF is the number of degrees of freedom.
            'T_c is the "Student's T" value at the confidence limit specified, with
            '    df degrees of freedom.
            '*********************************************************************************
            Dim Coeff As Double = 0
            Dim c As Double = 0
            Dim SE As Double = 0

            Dim Multiplier As Double = 1
            Dim z1 As String

            z1 = CalcConvert.ToString(Args(0))

            If z1.ToLower.IndexOf("tval") >= 0 Then
                'Case 1: Compute the "Student's T" value given the confidence level and df.
                Dim dConfidenceLevel As Single = CalcConvert.ToDouble(Args(1))
                If Not CalcConvert.IsNumber(Args(2)) Then
                    Return String.Empty
                End If
                Dim df As Single = CalcConvert.ToDouble(Args(2))
                If df <= 0 Then Return String.Empty

                dProjData(iPtr(iPtr(0))) = df

                'Student T factor
                Return StudentT(dConfidenceLevel, df)

            ElseIf z1.ToLower.IndexOf("std") >= 0 Then    'Case 2: Compute std err of projection.
                Dim iArg As Integer = 0
                If ComputeStdErrProj(SE, Args, iArg) Then  'Returns in variable SE
                    Return SE
                Else
                    Return String.Empty
                End If

            ElseIf z1.ToLower.IndexOf("up") >= 0 Or z1.ToLower.IndexOf("lo") >= 0 Then  'Case 3: Compute upper/lower limits on the regression
                'Check syntax.
                If Not CalcConvert.IsNumber(Args(1)) Then Return String.Empty
                Coeff = CalcConvert.ToDouble(Args(1))   'Coefficient value dependent on log/inverse transform.
                If Not CalcConvert.IsNumber(Args(2)) Then Return String.Empty
                c = CalcConvert.ToDouble(Args(2))       'confidence limit value
                If c <= 0 Then Return String.Empty
                'Standard error, computed from the projection values if not given.
                If CalcConvert.ToString(Args(3)) = String.Empty Then
                    ' A blank SE argument makes the X values start at Args(4).
                    If Not ComputeStdErrProj(SE, Args, 3) Then Return String.Empty
                Else
                    SE = CalcConvert.ToDouble(Args(3))
                End If
                If SE < 0 Then Return String.Empty

                ' Any mode string containing "lo" gives the lower limit, even if it also
                ' contains "up".
                If z1.ToLower.IndexOf("lo") >= 0 Then
                    Multiplier = -1 * Multiplier
                End If
                If giCrvNdx = 1 Or giCrvNdx = 2 Then    'Log used in regression.
                    If Coeff <= 0 Then Return String.Empty
                    ' Limits are taken on the log scale: exp(ln Coeff ± c·SE) =
                    ' Coeff·e^(±c·SE). Example: Coeff 10, c 2, SE 0.1 gives upper ≈ 12.21 and
                    ' lower ≈ 8.19, so these limits stay positive and are asymmetric.
                    Return Exp(Log(Coeff) + c * SE * Multiplier)
                Else
                    ' The same numbers give 10 ± 0.2 here.
                    Return Coeff + c * SE * Multiplier
                End If
            Else
                Return String.Empty
            End If

        End Function

        Public Overrides ReadOnly Property MaxArgs() As Integer
            Get
                ' Nine arguments allow the mode, coefficient, c and SE, then up to five X
                ' values.
                Return 9
            End Get
        End Property

        Public Overrides ReadOnly Property MinArgs() As Integer
            Get
                Return 2
            End Get
        End Property

        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Limits"
            End Get
        End Property

    End Class

End Module
