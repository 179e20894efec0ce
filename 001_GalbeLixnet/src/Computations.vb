Imports System.Math
Imports FarPoint.CalcEngine

Module Computations

    Friend bSingular As Boolean
    Friend bRegressErr As Boolean
    Friend bCompPrecRegresErr As Boolean
    Friend bRegressErrRsq As Boolean

    ''' <summary>
    ''' Shared coefficient vector. Each fit resizes it with ReDim, and ReDim Preserve keeps earlier
    ''' estimates as starting values when the parameter count grows.
    ''' </summary>
    Friend Coeff() As Double

#Region "Define Projections function"

    ''' <summary>
    ''' Spreadsheet function Projections, taking 2 to 6 arguments.
    ''' </summary>
    Public Class Projections_FunctionInfo
        Inherits FarPoint.CalcEngine.FunctionInfo

        Public Sub New()

        End Sub

        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Projections"
            End Get
        End Property

        Public Overrides ReadOnly Property MinArgs() As Int32
            Get
                Return 2
            End Get
        End Property

        Public Overrides ReadOnly Property MaxArgs() As Int32
            Get
                Return 6
            End Get
        End Property

        ''' <summary>
        ''' Evaluates =Projections(name, p1, ...). The name selects the result. p1 is the slope B (a
        ''' percent for SlopeCoeff, or a segment number 1 to 3 for the design-change forms), p2 and
        ''' p3 are the lot's start and end units, and p4 and p5 depend on the name. Every invalid
        ''' input and every exception returns an empty string, so the cell shows blank rather than
        ''' an error.
        ''' </summary>
        Public Overrides Function Evaluate(ByVal Args() As Object) As Object

            Try
                Dim iWork As Integer
                Dim dWork As Double = 0.0
                Dim dVal As Double = 0.0
                Dim dBrk As Double
                Dim dB As Double
                Dim lBgn As Double
                Dim lEnd As Double
                Dim lPrds As Double
                ' The model number is read once from ImpCrv_Inf. All stored coefficients come from
                ' ICStats of that model.
                Dim iModel As Integer = ImpCrv_Inf.Model
                Dim lAppId As Integer = ImpCrv_Inf.AppId
                Dim bTotals As Boolean
                Dim s As String

                If Args.Length < 2 Then Return String.Empty
                If IsNothing(Args(1)) Then Return String.Empty

                'define function value
                s = CalcConvert.ToString(Args(0)).ToLower
                ' Names are matched as substrings of the lowercased first argument, so a longer
                ' name has to be tested before any shorter name it contains. This is why
                ' "midpointdes" precedes "midpoint" and "lottotdeschg" precedes "lottot". Any name
                ' containing "t1" is taken as T1.
                bTotals = False
                If s.IndexOf("midpointdes") >= 0 Then 'need to check this first because "midpointdes" also contains "midpoint"
                    s = "MidPointDesChg"
                    If Args.Length < 4 Then Return String.Empty
                ElseIf s.IndexOf("midpoint") >= 0 Then
                    s = "MidPoint"
                    If Args.Length < 5 Then Return String.Empty
                ElseIf s.IndexOf("t1") >= 0 Then
                    s = "T1"
                    If Args.Length < 5 Then Return String.Empty
                ElseIf s.IndexOf("lotavg") >= 0 Then
                    s = "LotAvg"
                    If Args.Length < 6 Then Return String.Empty
                ElseIf s.IndexOf("lottotdeschg") >= 0 Then
                    s = "LotTotDesChg"
                    If Args.Length < 4 Then Return String.Empty
                ElseIf s.IndexOf("lottot") >= 0 Then
                    s = "LotTot"
                    If Args.Length < 6 Then Return String.Empty
                ElseIf s.IndexOf("slopecoeff") >= 0 Then
                    s = "SlopeCoeff"
                    If Args.Length < 2 Then Return String.Empty
                ElseIf s.IndexOf("unitsdes") >= 0 Then
                    s = "UnitsDesChg"
                    If Args.Length < 4 Then Return String.Empty
                Else
                    Return String.Empty 'invalid first parm of function
                End If

                'retrieve the function parameters
                For j As Integer = 1 To Args.Length - 1
                    If IsNothing(Args(j)) Then Return String.Empty
                    ' After the loop, dVal still holds the last argument read. T1 uses it as the
                    ' lot's observed average, and the model-6 forms multiply it by C.
                    dVal = CalcConvert.ToDouble(Args(j))
                    If j = 1 Then 'B param
                        If s = "LotTotDesChg" Or s = "MidPointDesChg" Or s = "UnitsDesChg" Then
                            iWork = CInt(dVal) 'model number
                            If iWork < 1 Or iWork > 3 Then Return String.Empty
                        ElseIf s = "SlopeCoeff" Then
                            ' A percent slope becomes the exponent B = log2(pct/100); 90 gives
                            ' -0.152 and 80 gives -0.322. Model 1 rejects values under 50, because
                            ' 50 gives B = -1 and its cumulative total is raised to B + 1.
                            If iModel = 1 Then If dVal < 50.0 Then Return String.Empty
                            If dVal <= 0.0 Then Return String.Empty
                            dB = System.Math.Log(dVal / 100.0) / System.Math.Log(2.0)
                        Else
                            dB = dVal
                        End If
                    ElseIf j = 2 Then 'Lot Bgn
                        If dVal < 0.0 Then Return String.Empty
                        lBgn = dVal
                    ElseIf j = 3 Then 'Lot End
                        ' lEnd must exceed lBgn, which keeps every lEnd - lBgn divisor below
                        ' positive.
                        If dVal <= lBgn Then Return String.Empty
                        lEnd = dVal
                    ElseIf j = 4 Then 'Prds or bTotals flag
                        If s = "MidPoint" Then
                            bTotals = dVal <> 0.0
                        ElseIf s = "T1" Then

                        ElseIf dVal <= 0.0 Then
                            Return String.Empty
                        Else
                            lPrds = dVal
                        End If
                    ElseIf j = 5 Then '6-parm form of function
                        ' For model 6 the sixth argument is not a flag. It is the quantity
                        ' multiplied by C below.
                        If iModel <> 6 Then bTotals = dVal <> 0.0
                    End If
                Next

                'compute function value
                If s = "SlopeCoeff" Then
                    ' Besides returning B, SlopeCoeff writes it into the current model's
                    ' statistics, so later fits and projections pick up this slope.
                    ICStats(iModel).B = dB
                    dWork = dB
                ElseIf s = "LotTotDesChg" Or s = "MidPointDesChg" Or s = "UnitsDesChg" Then

                    ' Segments split the lot at BrkPnt. Example: with BrkPnt = 100 and a lot from
                    ' 80 to 150, segment 1 covers 80 to 100 (20 units, scaled by A). Segment 2
                    ' covers 100 to 150 (50 units, scaled by A2). Segment 3 covers the same 50
                    ' units counted from 0 at the break, using slope B2 and scale A3. A segment
                    ' the lot does not reach leaves the result at 0.
                    If iWork = 1 Then
                        If lBgn < ICStats(iModel).BrkPnt Then
                            dBrk = ICStats(iModel).BrkPnt
                            If dBrk > lEnd Then dBrk = lEnd
                            If s = "LotTotDesChg" Then
                                dWork = LotTotal_Scaled(ICStats(iModel).B, lBgn, dBrk) * ICStats(iModel).A
                            ElseIf s = "MidPointDesChg" Then
                                dWork = LotMidPoint(ICStats(iModel).B, lBgn, dBrk)
                            Else '"UnitsDesChg"
                                dWork = dBrk - lBgn
                            End If
                        End If
                    ElseIf iWork = 2 Then
                        If lEnd > ICStats(iModel).BrkPnt Then
                            dBrk = ICStats(iModel).BrkPnt
                            If dBrk < lBgn Then dBrk = lBgn
                            If s = "LotTotDesChg" Then
                                dWork = LotTotal_Scaled(ICStats(iModel).B, dBrk, lEnd) * ICStats(iModel).A2
                            ElseIf s = "MidPointDesChg" Then
                                dWork = LotMidPoint(ICStats(iModel).B, dBrk, lEnd)
                            Else '"UnitsDesChg"
                                dWork = lEnd - dBrk
                            End If
                        End If
                    ElseIf iWork = 3 Then
                        If ICStats(iModel).A3 > 0.0 Then
                            If lEnd > ICStats(iModel).BrkPnt Then
                                dBrk = ICStats(iModel).BrkPnt
                                If dBrk < lBgn Then dBrk = lBgn
                                If s = "LotTotDesChg" Then
                                    ' The second curve restarts at the break, so its units are
                                    ' measured from BrkPnt: 100 to 150 becomes 0 to 50.
                                    dWork = LotTotal_Scaled(ICStats(iModel).B2, dBrk - ICStats(iModel).BrkPnt, lEnd - ICStats(iModel).BrkPnt) * ICStats(iModel).A3
                                ElseIf s = "MidPointDesChg" Then
                                    dWork = LotMidPoint(ICStats(iModel).B2, dBrk - ICStats(iModel).BrkPnt, lEnd - ICStats(iModel).BrkPnt)
                                Else '"UnitsDesChg"
                                    dWork = lEnd - dBrk
                                End If
                            End If
                        End If
                    End If

                Else 'all other functions

                    ' MidPoint uses the slope passed as p1, not the stored B.
                    If s = "MidPoint" Then
                        Select Case iModel
                            Case 2, 5, 6
                                dWork = LotMidPoint(dB, lBgn, lEnd)
                            Case 1
                                dWork = DerivedMidPointCA(dB, lBgn, lEnd)
                            Case 3
                                If bTotals Then
                                    ' Model 3 shifts both bounds up by C only when the flag is
                                    ' nonzero. Model 4 shifts them down by C only for lots that
                                    ' start at or after the break point.
                                    dWork = LotMidPoint(dB, lBgn + ICStats(iModel).C, lEnd + ICStats(iModel).C)
                                Else
                                    dWork = LotMidPoint(dB, lBgn, lEnd)
                                End If
                            Case 4
                                If lBgn >= ICStats(iModel).BrkPnt And bTotals Then
                                    dWork = LotMidPoint(dB, lBgn - ICStats(iModel).C, lEnd - ICStats(iModel).C)
                                Else
                                    dWork = LotMidPoint(dB, lBgn, lEnd)
                                End If
                        End Select

                    Else

                        ' dTot is the lot total for a first-unit value of 1, so it has to be
                        ' multiplied by the scale (lPrds) or divided into an observed total.
                        Dim dTot As Double = 0.0
                        Select Case iModel
                            Case 2, 5, 6
                                dTot = LotTotal_Scaled(dB, lBgn, lEnd)
                            Case 1
                                dTot = LotTotal_CA_Scaled(dB, lBgn, lEnd)
                            Case 3
                                If bTotals Then
                                    dTot = LotTotal_Scaled(dB, lBgn + ICStats(iModel).C, lEnd + ICStats(iModel).C)
                                Else
                                    dTot = LotTotal_Scaled(dB, lBgn, lEnd)
                                End If
                            Case 4
                                If lBgn >= ICStats(iModel).BrkPnt And bTotals Then
                                    dTot = LotTotal_Scaled(dB, lBgn - ICStats(iModel).C, lEnd - ICStats(iModel).C)
                                Else
                                    dTot = LotTotal_Scaled(dB, lBgn, lEnd)
                                End If
                        End Select

                        If s = "T1" Then
                            If dTot > 0.0 And dVal > 0.0 Then
                                ' First-unit value = observed average × units / scaled total.
                                ' Example: an average of 50 over units 0 to 4, with a scaled total
                                ' of 2.5, gives 80.
                                dWork = dVal * (lEnd - lBgn) / dTot
                                ' For applications 1 and 2 the result is also stored as the
                                ' model's A, so later projections use it.
                                If lAppId = 1 Or lAppId = 2 Then ICStats(iModel).A = dWork 'save A value for curve solution
                            End If

                        ElseIf s = "LotTot" Then
                            dWork = lPrds * dTot
                            ' Model 6 adds the fixed term C × (sixth argument) to the curve total.
                            ' LotAvg spreads the same term over the lot's units.
                            If iModel = 6 Then dWork += ICStats(iModel).C * dVal

                        ElseIf s = "LotAvg" Then

                            If lEnd > lBgn Then
                                If iModel = 6 Then
                                    dWork = (lPrds * dTot + ICStats(iModel).C * dVal) / (lEnd - lBgn)
                                Else
                                    dWork = lPrds * dTot / (lEnd - lBgn)
                                End If
                            End If
                        End If
                    End If

                End If

                ' Zero means the lot does not reach the requested segment, or A3 is zero for
                ' segment 3. The midpoint form reports this as "n/a", while the totals and units
                ' forms return 0.
                If s = "MidPointDesChg" And dWork = 0.0 Then
                    Return "n/a"
                Else
                    Return dWork
                End If

            Catch

            End Try
            Return String.Empty

        End Function

    End Class

#End Region

#Region "Subs and Functions"

    ''' <summary>
    ''' Lot total for model Mdl from its coefficient vector. The layout differs by model: Coeff(0)
    ''' and Coeff(1) are always A and B, and the higher indices hold the multipliers and second
    ''' slopes named in each case. A nonzero Offset marks a lot at or after the break point, or the
    ''' periods for model 6. An unknown model returns False with Tot at 0.
    ''' </summary>
    Private Function ComputeLotTotal_NL(ByRef Tot As Double _
                                        , ByVal Mdl As Integer _
                                        , ByVal F As Double _
                                        , ByVal L As Double _
                                        , ByVal Coeff() As Double _
                                        , Optional ByVal Offset As Double = 0.0) As Boolean

        Try

            Tot = 0.0
            Select Case Mdl
                Case 1

                    'Crawford added
                    Tot = LotTotal_CA_Scaled(Coeff(1), F, L) * Coeff(0)

                Case 2, 5
                    Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0)

                    'Original Stanton-Rutherford
                Case 3
                    Tot = LotTotal_Scaled(Coeff(1), F + Coeff(2), L + Coeff(2)) * Coeff(0)
                Case 4
                    If Offset > 0.0 Then
                        ' Model 4 evaluates lots after the break at units shifted down by C, and
                        ' earlier lots on the unshifted curve.
                        Tot = LotTotal_Scaled(Coeff(1), F - Coeff(2), L - Coeff(2)) * Coeff(0)
                    Else
                        Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0)
                    End If
                Case 6
                    Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0) + Offset * Coeff(2)

                    'Modified Stanton-Rutherford (Ritz/Thompson)
                Case 7, 8
                    Tot = LotTotal_Scaled(Coeff(1), F, L)
                    ' For models 7 and 8 the break only changes the multiplier. The slope and unit
                    ' numbering are the same on both sides.
                    If Offset = 0.0 Then
                        Tot = Tot * Coeff(0)               'base case cost
                    ElseIf Mdl = 7 Then
                        Tot = Tot * (Coeff(0) * Coeff(2))  'complete and adjust base case cost
                    Else 'Mdl = 8
                        Tot = Tot * Coeff(2)               'complete base case cost
                    End If

                    'single Knee-Point (mods to basic Stanton-Rutherford formulation)
                Case 9, 11
                    Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0)
                    If Offset > 0.0 Then
                        If Mdl = 9 Then
                            ' The second curve starts at the break, so it is evaluated at F -
                            ' Offset and L - Offset and added to the first curve's total.
                            Tot = Tot + LotTotal_Scaled(Coeff(1), F - Offset, L - Offset) * Coeff(0) * Coeff(2)
                        Else
                            Tot = Tot + LotTotal_Scaled(Coeff(2), F - Offset, L - Offset) * Coeff(0) * Coeff(3)
                        End If
                    End If
                Case 10, 12
                    Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0)
                    If Offset > 0.0 Then
                        If Mdl = 10 Then
                            Tot = Tot + LotTotal_Scaled(Coeff(1), F - Offset, L - Offset) * Coeff(2)
                        Else
                            Tot = Tot + LotTotal_Scaled(Coeff(3), F - Offset, L - Offset) * Coeff(2)
                        End If
                    End If

                    '(mods to modified Stanton-Rutherford formulation)
                Case 13
                    If Offset > 0.0 Then
                        Dim wtot As Double = LotTotal_Scaled(Coeff(1), F, L)
                        Tot = wtot * Coeff(0) * Coeff(2) + LotTotal_Scaled(Coeff(1), F - Offset, L - Offset) * Coeff(0) * Coeff(3)
                    Else
                        Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0)
                    End If
                Case 14
                    If Offset > 0.0 Then
                        Dim wtot As Double = LotTotal_Scaled(Coeff(1), F, L)
                        Tot = wtot * Coeff(2) + LotTotal_Scaled(Coeff(1), F - Offset, L - Offset) * Coeff(0) * Coeff(3)
                    Else
                        Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0)
                    End If

                    'dual Knee-Point (mods to basic Stanton-Rutherford formulation)
                Case 15, 19
                    Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0)
                    If Offset > 0.0 Then
                        If Mdl = 15 Then
                            Tot *= Coeff(3)
                            Tot += LotTotal_Scaled(Coeff(1), F - Offset, L - Offset) * Coeff(2)
                        Else
                            Tot *= Coeff(4)
                            Tot += LotTotal_Scaled(Coeff(3), F - Offset, L - Offset) * Coeff(2)
                        End If
                    End If

                    '(mods to modified Stanton-Rutherford formulation)
                Case 16, 20
                    Dim wtot As Double = LotTotal_Scaled(Coeff(1), F, L)
                    If Offset > 0.0 Then
                        Tot = wtot * Coeff(2)
                        If Mdl = 16 Then
                            Tot += LotTotal_Scaled(Coeff(1), F - Offset, L - Offset) * Coeff(3)
                        Else
                            Tot += LotTotal_Scaled(Coeff(4), F - Offset, L - Offset) * Coeff(3)
                        End If
                    Else
                        Tot = wtot * Coeff(0)
                    End If
                Case 17
                    Tot = LotTotal_Scaled(Coeff(1), F, L) * Coeff(0)
                    If Offset > 0.0 Then
                        Tot *= Coeff(3)
                        Tot += LotTotal_Scaled(Coeff(2), F - Offset, L - Offset) * Coeff(4)
                    End If
                Case 18
                    Dim wtot As Double = LotTotal_Scaled(Coeff(1), F, L)
                    If Offset > 0.0 Then
                        Tot = wtot * Coeff(2) + LotTotal_Scaled(Coeff(3), F - Offset, L - Offset) * Coeff(0) * Coeff(4)
                    Else
                        Tot = wtot * Coeff(0)
                    End If

                    'pass an invalid model number ... should never come here
                Case Else
                    Return False

            End Select

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ComputeLotTotal_Scaled, Model " & Mdl.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Average per unit of the lot total. L must exceed F, because the total is divided by L - F.
    ''' </summary>
    Friend Function CalcLotAvg(ByRef Value As Double _
                                , ByVal Mdl As Integer _
                                , ByVal Coeff() As Double _
                                , ByVal F As Double _
                                , ByVal L As Double _
                                , Optional ByVal Offset As Double = 0.0) As Boolean

        'compute the unit average for the given lot segment 
        '  Mdl = the model number
        '  Coeff() = the "a" and "b", and sometimes the "c", coefficients in the model
        '  F = the begination unit
        '  L = the ending unit
        '  Offset = unit offset, if required
        '  Value = value returned from this sub

        Try
            If ComputeLotTotal_NL(Value, Mdl, F, L, Coeff, Offset) = False Then Return False
            Value = Value / (L - F)

            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcLotAvg")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Derivative of LotTotal_Scaled with respect to B. It has the same layout, with each unit term
    ''' x^B replaced by ln(x)·x^B. NLRegress divides it by the lot total to get the B column of the
    ''' log-form Jacobian.
    ''' </summary>
    Private Function ScaledLotTotDeriv(ByVal B As Double _
                                        , ByVal F As Double _
                                        , ByVal L As Double) As Double

        'modified 5/12/2012 to ensure accuracy of derivative in general situation
        '  to avoid potential accuracy problem, the derivative is computed in two 
        '  segments:  the first k units (summed unit by unit), and the segment
        '  from "k" to "L" (with a continuous integral approximation)

        Const k As Double = 50.0 'this value should be approximately equal to  B / (Log(L) + 1 / B)

        'translate model function to zero-based form
        Dim Fnew As Double = Int(F) + 1.0
        Dim Lnew As Double = Int(L) + 1.0
        'transform slope parameter
        Dim B2 As Double = 1.0 + B
        Dim RcpB2 As Double = 1.0 / B2
        Dim cuBdry As Double
        Dim clBdry As Double

        'compute the integral (from 0 to F), and subtract this value from the integral (from 0 to L)
        Dim dTot As Double = (Fnew - F) * Log(Fnew) * Fnew ^ B
        While Fnew < Lnew
            Fnew += 1.0
            'compute integral approximation between bounds when upper bound is greater than k
            If Fnew > k Then
                cuBdry = Fnew - 0.5
                clBdry = Lnew + 0.5
                ' Closed form of the integral of x^B·ln x, taken over the same ±0.5 bounds as the
                ' total: x^(B+1)/(B+1)·(ln x - 1/(B+1)). B must not be -1.
                dTot += clBdry ^ B2 * RcpB2 * (Log(clBdry) - RcpB2) - cuBdry ^ B2 * RcpB2 * (Log(cuBdry) - RcpB2)
                Fnew = Lnew
            Else
                ' Unit 1 adds nothing here, because ln 1 = 0.
                dTot += Log(Fnew) * Fnew ^ B
            End If
        End While

        'subtract the unit interval left of the lower bound
        dTot -= (Lnew - L) * Log(Lnew) * Lnew ^ B

        'return value
        Return dTot
    End Function

    ''' <summary>
    ''' Sums the scaled unit values x^B for units LotBgn+1 through LotEnd, so A times the result is
    ''' the lot total. LotBgn is the last unit before the lot. A fractional bound counts only the
    ''' fraction of its unit that lies inside the lot. Example: B = -0.152, 0 to 3 gives 1 + 2^B +
    ''' 3^B = 2.75, and 2.5 to 4 gives 0.5·3^B + 4^B.
    ''' </summary>
    Friend Function LotTotal_Scaled(ByVal B As Double _
                                    , ByVal LotBgn As Double _
                                    , ByVal LotEnd As Double) As Double

        'returns the accumulated lot total, based on the Stanton-Rutherford model
        '          T(X) = A(X**B)
        'but normalized, as follows:
        '                 Tot(X) / A = X**B
        'so, this function returns the accumulated lot total based on a scaled
        'version of the Stanton-Rutherford model.

        Dim RetVal As Double

        Try

            'translate model function to zero-based form
            Dim Fnew As Double = Int(LotBgn) + 1.0
            ' Fnew and Lnew are the integer units that hold the two bounds. The sum starts with
            ' the part of unit Fnew above LotBgn, adds every unit after it up to Lnew, and then
            ' removes the part of unit Lnew above LotEnd.
            Dim Lnew As Double = Int(LotEnd) + 1.0
            'transform slope parameter
            Dim B2 As Double = B + 1.0

            'compute the integral (from 0 to Bgn), and subtract this value from the integral (from 0 to End)
            RetVal = (Fnew - LotBgn) * Fnew ^ B
            While Fnew < Lnew
                Fnew += 1.0
                'compute integral approximation between bounds when upper bound is greater than 50
                If Fnew > 50.0 Then
                    ' Once the running unit passes 50, the rest of the sum is replaced by the
                    ' integral of x^B from Fnew-0.5 to Lnew+0.5, which is ((Lnew+0.5)^(B+1) -
                    ' (Fnew-0.5)^(B+1)) / (B+1). B must not be -1 here, because B2 would then be
                    ' zero.
                    RetVal += ((Lnew + 0.5) ^ B2 - (Fnew - 0.5) ^ B2) / B2
                    ' Setting Fnew to Lnew ends the loop, because the integral has already covered
                    ' every remaining unit.
                    Fnew = Lnew
                Else
                    RetVal += Fnew ^ B
                End If
            End While
            'subtract the unit interval left of the lower bound
            RetVal -= (Lnew - LotEnd) * Lnew ^ B

            Return RetVal
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "LotTotal_Scaled")
            Return 0.0
        End Try

    End Function


    ''' <summary>
    ''' Returns the unit x whose curve value x^B equals the lot's average scaled value, that is
    ''' (total/units)^(1/B). Example: B = -1 over units 0 to 4 gives a total of 2.083 and an average
    ''' of 0.521, so x = 1.92 rather than the arithmetic 2.
    ''' </summary>
    Friend Function LotMidPoint(ByVal B As Double _
                                , ByVal LotBgn As Double _
                                , ByVal LotEnd As Double) As Double

        Try
            ' With B = 0 every unit has the same value, so any unit fits the average and the
            ' arithmetic midpoint is returned. Without this branch the power 1/B would divide by
            ' zero.
            If B = 0.0 Then
                Return (LotBgn + LotEnd) / 2.0
            End If
            'fix problem when LotEnd becomes very large... the LotTotal_Scaled function recognizes this condition
            ' and computes an approximation using an integral.  Inverting this function when LotEnd < exp(46/|B|)
            '  and integer units method of computing both total_scaled and derived_midpoint_ca gets err
            If Log(LotEnd) > 46.0 / Abs(B) Then
                ' When |B|·ln(LotEnd) exceeds 46, the arithmetic midpoint is returned instead of
                ' inverting the lot total.
                Return (LotBgn + LotEnd) / 2.0
            Else
                Return (LotTotal_Scaled(B, LotBgn, LotEnd) / (LotEnd - LotBgn)) ^ (1 / B)
            End If

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "LotMidPoint")
            Return 0.0
        End Try

    End Function

    ''' <summary>
    ''' Under the cumulative-average model the average of the first N units is N^B, so their total
    ''' is N^(B+1). Example: B = -0.152 and N = 2 gives 1.80.
    ''' </summary>
    Friend Function CumTotal_CA_Scaled(ByVal B As Double _
                                        , ByVal CumUnits As Double) As Double

        Return CumUnits ^ (B + 1.0)

    End Function


    ''' <summary>
    ''' A lot's total is the difference of two cumulative totals. B must stay above -1, or the total
    ''' no longer grows with N.
    ''' </summary>
    Friend Function LotTotal_CA_Scaled(ByVal B As Double _
                                        , ByVal LotBgn As Double _
                                        , ByVal LotEnd As Double) As Double

        Return CumTotal_CA_Scaled(B, LotEnd) - CumTotal_CA_Scaled(B, LotBgn)

    End Function

#Region  "Sub to compute preliminary variables based on model 2"

    ''' <summary>
    ''' Must run before any fit. It sets each lot's weight Wt = Units / total units, so the weights
    ''' sum to 1. It also sets the weighted mean and variance of log average hours (AvgLogY, SSTL)
    ''' and of average hours (AvgY, SST). Example: lots of 10 and 30 units get weights 0.25 and
    ''' 0.75. The total units must be positive and every AvgHrs must be positive for the log.
    ''' </summary>
    Friend Function PrelimCalc() As Boolean

        Try
            Dim SumUnits As Double = 0.0
            Dim i As Integer
            For i = 0 To ICLotData.Length - 1
                SumUnits += ICLotData(i).Units
            Next

            Dim XbarL As Double = 0.0
            Dim ssXprime As Double = 0.0
            Dim Xbar As Double = 0.0
            Dim ssX As Double = 0.0
            Dim x As Double = 0.0
            For i = 0 To ICLotData.Length - 1
                ICLotData(i).Wt = ICLotData(i).Units / SumUnits
                x = Log(ICLotData(i).AvgHrs)
                XbarL += x * ICLotData(i).Wt
                ssXprime += x * x * ICLotData(i).Wt
                x = ICLotData(i).AvgHrs
                Xbar += x * ICLotData(i).Wt
                ssX += x * x * ICLotData(i).Wt
            Next
            'Note:  Compensation Assurance variables are based on Log of Average Hours
            YStats.AvgLogY = XbarL
            YStats.AvgY = Xbar
            ' Variance written as E[x²] - E[x]², which works directly because the weights sum to
            ' 1.
            YStats.SSTL = ssXprime - XbarL * XbarL
            YStats.SST = ssX - Xbar * Xbar 'SST is based on actual hours
            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "PrelimCalc")
            Return False
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Returns the midpoint unit for the current model and sets dPredY to the predicted average
    ''' there. dXoffset returns the unit shift applied (+C for model 3, -C for model 4 after its
    ''' break), and 0 otherwise.
    ''' </summary>
    Friend Function dMP(ByRef dPredY As Double _
                        , ByRef dXoffset As Double _
                        , ByVal dBgn As Double _
                        , ByVal dEnd As Double _
                        , ByVal dPrds As Double) As Double

        'This function computes the midpoint of the function corresponding to the Model number.
        'This value is returned as the function value.
        '  starting and ending units for the data unit is specified by dBgn and dEnd.
        '   if dBgn is an integer, it is assumed to be the prior unit of the first unit.
        'In addition, since some models use midpoint units, these values plus their dPredY 
        '   are returned in the parameters dXoffset and dPredY.

        Dim dMP2 As Double
        Dim dMdl As Integer
        Dim dMP0 As Double

        dMdl = ImpCrv_Inf.Model
        dXoffset = 0.0
        Select Case dMdl
            Case 1
                dMP0 = DerivedMidPointCA(ICStats(dMdl).B, dBgn, dEnd)
                dPredY = ICStats(dMdl).A * LotTotal_CA_Scaled(ICStats(dMdl).B, dBgn, dEnd) / (dEnd - dBgn)
            Case 2, 5
                dMP0 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)
                dPredY = ICStats(dMdl).A * dMP0 ^ ICStats(dMdl).B
            Case 3
                dMP0 = LotMidPoint(ICStats(dMdl).B, dBgn + ICStats(dMdl).C, dEnd + ICStats(dMdl).C)
                dPredY = ICStats(dMdl).A * dMP0 ^ ICStats(dMdl).B
                dXoffset = ICStats(dMdl).C
            Case 4
                If dBgn >= ICStats(dMdl).BrkPnt Then
                    dMP0 = LotMidPoint(ICStats(dMdl).B, dBgn - ICStats(dMdl).C, dEnd - ICStats(dMdl).C)
                    dXoffset = -ICStats(dMdl).C
                Else
                    dMP0 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)
                End If
                dPredY = ICStats(dMdl).A * dMP0 ^ ICStats(dMdl).B
            Case 6
                dMP0 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)
                ' Model 6 adds the fixed term C spread over the lot's units.
                dPredY = ICStats(dMdl).A * dMP0 ^ ICStats(dMdl).B + ICStats(dMdl).C * dPrds / (dEnd - dBgn)
            Case 7 To 20

                dPredY = 0.0
                If dBgn >= ICStats(dMdl).BrkPnt Then

                    If ICStats(dMdl).A2 > 0.0 Then
                        dMP0 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)
                        dPredY = ICStats(dMdl).A2 * dMP0 ^ ICStats(dMdl).B
                    End If
                    If ICStats(dMdl).A3 > 0.0 Then
                        ' When the second curve is present, its midpoint is measured from BrkPnt
                        ' and moved back to the unit scale. The first and second curve midpoints
                        ' are then averaged, and the predicted averages are added together.
                        dMP2 = LotMidPoint(ICStats(dMdl).B2, dBgn - ICStats(dMdl).BrkPnt, dEnd - ICStats(dMdl).BrkPnt)
                        dPredY += ICStats(dMdl).A3 * dMP2 ^ ICStats(dMdl).B2
                        dMP2 += ICStats(dMdl).BrkPnt
                        dMP0 = (dMP0 + dMP2) / 2
                    End If

                Else

                    dMP0 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)
                    dPredY = ICStats(dMdl).A * dMP0 ^ ICStats(dMdl).B

                End If
        End Select
        Return dMP0

    End Function

    Friend Function dMidPoint(ByRef PredY As Double _
                                , ByVal Lot As Integer) As Double
        Dim MP As Double
        Dim MP0 As Double
        ' The offset returned by dMP is not used here.
        MP0 = dMP(PredY, MP, ICLotData(Lot).Bgn, ICLotData(Lot).Ennd, ICLotData(Lot).Prds)
        Return MP0

    End Function

    ''' <summary>
    ''' Midpoint only, for the chart. For model 4 after the break, C is added back so the result is
    ''' in the lot's own unit numbering.
    ''' </summary>
    Friend Function MidPointForGraph(ByVal dBgn As Double _
                        , ByVal dEnd As Double) As Double

        'This function computes the midpoint of the function corresponding to the Model number.
        'This value is returned as the function value.
        '  starting and ending units for the data unit is specified by dBgn and dEnd.
        '   if dBgn is an integer, it is assumed to be the prior unit of the first unit.
        'This is simplified version of dMP which only returns the midpoint value of the
        '   curve function at dBgn, dEnd

        Dim dMP1 As Double
        Dim dMP2 As Double
        Dim dMdl As Integer

        dMdl = ImpCrv_Inf.Model

        Select Case dMdl
            Case 1 'Crawford Added
                dMP1 = DerivedMidPointCA(ICStats(dMdl).B, dBgn, dEnd)

            Case 2
                dMP1 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)

                'Original Stanton-Rutherford
            Case 3
                dMP1 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)

            Case 4
                If dBgn >= ICStats(dMdl).BrkPnt Then
                    dMP1 = LotMidPoint(ICStats(dMdl).B, dBgn - ICStats(dMdl).C, dEnd - ICStats(dMdl).C)
                    dMP1 += ICStats(dMdl).C
                Else
                    dMP1 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)
                End If

            Case 6
                dMP1 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)

            Case 7 To 20

                If dBgn >= ICStats(dMdl).BrkPnt Then

                    If ICStats(dMdl).A2 > 0.0 Then
                        dMP1 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)
                    End If
                    If ICStats(dMdl).A3 > 0.0 Then
                        dMP2 = LotMidPoint(ICStats(dMdl).B2, dBgn - ICStats(dMdl).BrkPnt, dEnd - ICStats(dMdl).BrkPnt)
                        dMP2 += ICStats(dMdl).BrkPnt
                        dMP1 = (dMP1 + dMP2) / 2
                    End If

                Else

                    dMP1 = LotMidPoint(ICStats(dMdl).B, dBgn, dEnd)

                End If
        End Select
        Return dMP1

    End Function

#Region "Function to Compute DerivedMidPoint for Crawford Added Model"
    ''' <summary>
    ''' Finds, by bisection, the unit whose own value under the cumulative-average model equals the
    ''' lot's average value. The bisection assumes unit values fall as the unit number rises. Lots
    ''' ending at or before unit 1 return 1. If an exception occurs, the arithmetic midpoint
    ''' assigned first is returned.
    ''' </summary>
    Function DerivedMidPointCA(ByVal dB As Double, ByVal LotBgn As Double, ByVal LotEnd As Double) As Double

        Dim TotY As Double, AvgY As Double
        Dim Mid As Double

        DerivedMidPointCA = (LotEnd + LotBgn) / 2.0
        Try

            If LotEnd <= 1.0 Then
                DerivedMidPointCA = 1.0
                Exit Function
            End If

            AvgY = LotTotal_CA_Scaled(dB, LotBgn, LotEnd) / (LotEnd - LotBgn)

            'midpoint must be "within" small (or narrow) lotsegments before the algorithm can be used
            If Int(LotEnd) = Int(LotBgn) Then
                LotEnd = Int(LotEnd) + 1.0
            ElseIf LotEnd - LotBgn <= 1.0 AndAlso Int(LotEnd) <> LotEnd Then
                LotEnd = Int(LotEnd) + 1
            End If

            'convergence criteria
            Dim dYdiff As Double = AvgY * 0.00001
            ' The loop stops when the unit value is within 0.001% of the lot average, or when the
            ' bracket is narrower than 0.1% of its starting width.
            Dim dXdiff As Double = (LotEnd - LotBgn) * 0.001

            'adjust parameter value for derivative calculation
            dB += 1
            Do
                'compute midpoint of interval
                Mid = (LotEnd + LotBgn) / 2.0
                'compute average Y value for unit Mid
                If Mid < 1.0 Then
                    ' Below unit 1 the unit value Mid^(B+1)/Mid is used, which equals Mid^B.
                    ' Subtracting (Mid - 1)^(B+1) would need a negative base.
                    TotY = Mid ^ dB / Mid
                Else
                    TotY = Mid ^ dB - (Mid - 1.0) ^ dB
                End If
                ' A unit value above the average means the matching unit lies later, so the lower
                ' bound moves up.
                If TotY > AvgY Then
                    LotBgn = Mid
                ElseIf TotY < AvgY Then
                    LotEnd = Mid
                Else
                    LotBgn = Mid
                    LotEnd = Mid
                End If
            Loop While (Math.Abs(TotY - AvgY) > dYdiff And Math.Abs(LotEnd - LotBgn) > dXdiff)
            DerivedMidPointCA = (LotBgn + LotEnd) / 2.0
        Catch
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Model fitted by the log-log regression. A = exp(mean log Y - B × mean log X). SSEL is the
    ''' log-scale residual, floored at 0. R² divides by SSTL, so the lots' averages must not all be
    ''' equal.
    ''' </summary>
    Friend Function CalcStdUnitCrv(ByVal Mdl As Integer) As Boolean

        Try
            ClearImprovementModelStats(Mdl)
            ShowProgress()

            Dim Beta As Double
            Dim SSR As Double
            Dim XbarL As Double
            If ICRegression(0.0, 0.0, Beta, SSR, XbarL) = False Then Return False
            ICStats(Mdl).B = Beta
            ICStats(Mdl).Alog = YStats.AvgLogY - Beta * XbarL
            ICStats(Mdl).A = Math.Exp(ICStats(Mdl).Alog)
            ICStats(Mdl).A_DisplayLog = bDispLnCoeff(ICStats(Mdl).Alog)
            If YStats.SSTL > SSR Then
                ICStats(Mdl).SSEL = YStats.SSTL - SSR
            Else
                ICStats(Mdl).SSEL = 0.0
            End If
            ICStats(Mdl).Rsq = 1 - ICStats(Mdl).SSEL / YStats.SSTL
            ICStats(Mdl).DFParm = 1 'only 1 parameter fit beyond the mean
            ICStats(Mdl).DFRes = ICLotData.Length - 2
            If ICStats(Mdl).DFRes > 0 Then
                If ICStats(Mdl).SSEL > 0.0 Then
                    ICStats(Mdl).FCalc = SSR / ICStats(Mdl).DFParm / (ICStats(Mdl).SSEL / ICStats(Mdl).DFRes)
                    ' F is capped at 9999.9999 before FCumP. A perfect fit (SSEL = 0) is given
                    ' 10000, and fewer than three lots give 0.
                    If ICStats(Mdl).FCalc > 9999.9999 Then ICStats(Mdl).FCalc = 9999.9999 'avoid f funct overflow upon occasion
                Else
                    ICStats(Mdl).FCalc = 10000.0
                End If
            Else
                ICStats(Mdl).FCalc = 0.0
            End If
            ICStats(Mdl).CompAssure = FCumP(ICStats(Mdl).DFParm, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc)
            ICStats(Mdl).DateTime = Now
            ICStats(Mdl).RegressAgain = False
            ICStats(Mdl).Err = 0

            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcStdUnitCrv")
            Return False
        Finally
            ShowProgress(True) 'turn progressbar off
        End Try

    End Function

    ''' <summary>
    ''' Log-log regression of average hours on lot midpoint. The first pass uses the arithmetic
    ''' midpoint. Each later pass uses the curve midpoint for the previous slope, for at most 11
    ''' passes, stopping when the slope moves less than 1e-7. B, SSR and XbarL are returned by
    ''' reference.
    ''' </summary>
    Private Function ICRegression(ByVal BrkPnt As Double _
                                  , ByVal Offset As Double _
                                  , ByRef B As Double _
                                  , ByRef SSR As Double _
                                  , ByRef XbarL As Double) As Boolean

        'perform regression using XPRIME, knee points, and break points
        '   BrkPnt = the improvement curve break points or 0
        '   Offset = the number of complete units prior to the lot from which the lot was started
        'compute slope, intercept, SSE, etc. for line:
        '   Y = B*X + Alog:
        '           Y = Log(ICLotData.AvgHrs)
        '           X = Log((ICLotData.Bgn + ICLotData.Ennd) /2)  for midpoint model, or
        '           X = Log(P)*(ICLotData.Ennd**B-ICLotData.Bgn**B)/(ICLotData.Ennd-ICLotData.Bgn)

        Dim B0 As Double
        Dim SSR0 As Double

        Try

            If ICRegressIteration(BrkPnt, Offset, 0.0, B, SSR, XbarL) = False Then Return False
            For i As Integer = 0 To 10 'iterate to obtain a solution
                If ICRegressIteration(BrkPnt, Offset, B, B0, SSR0, XbarL) = False Then Return False
                If Math.Abs(B - B0) < 0.0000001 Then
                    Exit For
                Else
                    B = B0
                    SSR = SSR0
                End If
            Next

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ICRegression")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' One weighted least-squares pass. Because the weights sum to 1, the sums are weighted means,
    ''' the slope is cov(X, Y)/var(X), and SSR = slope² × var(X).
    ''' </summary>
    Private Function ICRegressIteration(ByVal BrkPnt As Double _
                                         , ByVal Offset As Double _
                                         , ByVal BIn As Double _
                                         , ByRef BOut As Double _
                                         , ByRef SSR As Double _
                                         , ByRef XbarL As Double) As Boolean

        Try
            ShowProgress() 'show progress

            Dim X As Double
            Dim wk As Double
            Dim KneeBreakOffset As Double
            Dim ssxbarL As Double 'ssx based on X of mean unit of lot
            Dim sumYbarL As Double
            Dim sumXbaryL As Double
            Dim XbarL0 As Double
            For i As Integer = 0 To ICLotData.Length - 1

                'Step 1 - Compute X
                If ICLotData(i).Bgn >= BrkPnt Then
                    KneeBreakOffset = Offset
                Else
                    KneeBreakOffset = 0.0
                End If

                If BIn = 0.0 Then 'this is the XPrime value, use the midpoint of the lot
                    X = Math.Log((ICLotData(i).Bgn + ICLotData(i).Ennd) / 2.0 + KneeBreakOffset)
                Else 'this is the derived midpoint, use an iterative approach
                    X = Math.Log(LotMidPoint(BIn, ICLotData(i).Bgn + KneeBreakOffset, ICLotData(i).Ennd + KneeBreakOffset))
                End If

                wk = X * ICLotData(i).Wt
                XbarL0 += wk
                ssxbarL += wk * X
                sumYbarL += Math.Log(ICLotData(i).AvgHrs) * ICLotData(i).Wt
                sumXbaryL += wk * Math.Log(ICLotData(i).AvgHrs)
            Next

            wk = ssxbarL - XbarL0 * XbarL0
            ' When every lot has the same X there is no spread to fit, so the slope and SSR are
            ' set to 0 rather than divided by zero.
            If wk > 0.0 Then
                BOut = (sumXbaryL - XbarL0 * sumYbarL) / wk
                SSR = BOut ^ 2 * wk
            Else
                BOut = 0.0
                SSR = 0.0
            End If
            XbarL = XbarL0

            'Step 3:  Return Results
            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ICRegressIterationn")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Cumulative-average fit by a coarse-to-fine search over B. It walks upward in steps of 0.1
    ''' while SSE falls, backs off two steps, and repeats with the step cut tenfold until the step
    ''' is 1e-6. B never drops below -0.999999, so B + 1 stays positive.
    ''' </summary>
    Friend Function CalcStdCACrv(ByVal Mdl As Integer) As Boolean

        Try
            ClearImprovementModelStats(Mdl)
            ShowProgress()

            Dim Delta As Double = 0.1
            Dim LowB As Double = -0.999999
            Dim MinB As Double = LowB
            ' The threshold starts 5% above the total variance, so the first minimum found is
            ' always accepted.
            Dim MinSSE As Double = YStats.SSTL * 1.05
            Dim B As Double = MinB
            Dim LowLogA As Double
            Dim LowSSE As Double
            Dim HighLogA As Double
            Dim HighSSE As Double

            While Delta > 0.000001

                If CalcStdCACrvGivenSlope(B, LowLogA, LowSSE) = False Then Return False

                Do
                    ' HighLogA holds the SSE from the previous slope, not a log A. The walk stops
                    ' at the first slope whose SSE is not lower.
                    HighLogA = LowSSE
                    B += Delta
                    If CalcStdCACrvGivenSlope(B, LowLogA, LowSSE) = False Then Return False
                    ShowProgress()
                Loop While LowSSE < HighLogA

                If HighLogA < MinSSE Then MinSSE = HighLogA : MinB = (B - Delta)

                B -= 2.0 * Delta
                If B < LowB Then B = LowB

                Delta /= 10.0
            End While

            'since B is always incremented or decremented by "Delta", 
            'assume the min slope is the last lowest value of B minus Delta.
            'Now use MinB as the minimum slope value for the curve, and in
            'doing so, re-compute associated A and predicted SSE measure
            If CalcStdCACrvGivenSlope(MinB, LowLogA, HighSSE) = False Then Return False

            ICStats(Mdl).B = MinB
            ICStats(Mdl).A = Math.Exp(LowLogA)
            ICStats(Mdl).SSEL = HighSSE
            ICStats(Mdl).Rsq = 1 - ICStats(Mdl).SSEL / YStats.SSTL

            ICStats(Mdl).DFParm = 1 'only 1 parameter fit beyond the mean
            ICStats(Mdl).DFRes = ICLotData.Length - 2
            If ICStats(Mdl).DFRes > 0 Then
                ICStats(Mdl).FCalc = (YStats.SSTL - HighSSE) / ICStats(Mdl).DFParm / (ICStats(Mdl).SSEL / ICStats(Mdl).DFRes)
            Else
                ICStats(Mdl).FCalc = 0.0
            End If
            ICStats(Mdl).CompAssure = FCumP(ICStats(Mdl).DFParm, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc)
            ICStats(Mdl).DateTime = Now
            ICStats(Mdl).RegressAgain = False
            ICStats(Mdl).Err = 0
            Return True
        Catch ex As Exception
            ICStats(Mdl).Err = -1
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcStdCACrv")
            Return False
        Finally
            ShowProgress(True) 'turn progressbar off
        End Try

    End Function

    ''' <summary>
    ''' Searches for the retained-units parameter C. Steps of a tenth of the largest lot end unit
    ''' are tried until EqUnitSlope is no longer negative. Bisection then runs between the last two
    ''' steps, down to a width of Delta = 10^-(iDpX+2); iDpX = 2 gives 0.0001. If the first trial at
    ''' C = 0 already passes, C stays 0.
    ''' </summary>
    Friend Function CalcRetndExpCrv(ByVal Mdl As Integer) As Boolean

        'This function computes the retained yield calculation when the EqUnitSlope is decreasing.
        'A derived parameter  (of No. Of equivalent units of improvement retained from the 
        'precursor model) given by the symbol "C", is computed

        Try
            Dim iResM0 As Integer = ImpCrv_Inf.PrecursorModel
            'fix a bug (occurs when one or more improvement models is saved as control model)
            If ICStats(iResM0).RegressAgain Then CalcStdUnitCrv(iResM0)

            ClearImprovementModelStats(Mdl)
            ShowProgress()

            Dim LogA As Double
            Dim B As Double
            Dim SSE As Double
            Dim XbarL As Double
            Dim c As Double
            Dim MaxUnitIncr As Double
            For i As Integer = 0 To ICLotData.Length - 1
                If ICLotData(i).Ennd > MaxUnitIncr Then MaxUnitIncr = ICLotData(i).Ennd
            Next
            MaxUnitIncr = MaxUnitIncr / 10.0
            Dim Delta As Double = 1.0 / 10.0 ^ (iDpX + 2)

            Dim sse0 As Double
            Dim SSE0L As Double
            c = -MaxUnitIncr
            Do
                c += MaxUnitIncr

                ICRegression(0.0, c, B, SSE0L, XbarL)
                LogA = YStats.AvgLogY - B * XbarL
                ' The fit stops with an error dialog when LogA exceeds 300, rather than taking its
                ' exponential.
                If LogA > 300.0 Then
                    ShowProgress(True) 'turn progressbar off in order to display error message
                    Display_Dialog("Unable to compute equivalent units of retained improvement", "", "/O")
                    ICStats(Mdl).Err = -1
                    c = 0.0
                    Return False
                End If
                sse0 = Math.Exp(LogA)

            Loop While EqUnitSlope(0.0, sse0, B, c) < 0.0

            'need to hunt for an improvement parameter "c" value 
            Dim LowC As Double
            Dim HighC As Double
            Dim sse1 As Double
            If c > 0.0 Then

                LowC = c - MaxUnitIncr
                HighC = c
                Do
                    c = (HighC + LowC) / 2.0

                    ' SSE0L receives the regression sum of squares from ICRegression. It is
                    ' compared with the value at C + Delta/100; if it falls as C grows, the best C
                    ' lies below and the upper bound moves down.
                    ICRegression(0.0, c, B, SSE0L, XbarL)
                    sse0 = Math.Exp(YStats.AvgLogY - B * XbarL)

                    ICRegression(0.0, c + Delta / 100.0, B, SSE, XbarL)
                    sse1 = SSE0L - SSE
                    If sse1 > 0.0 Then
                        HighC = c
                    ElseIf sse1 < 0.0 Then
                        LowC = c
                    Else
                        HighC = c
                        LowC = c
                    End If
                Loop While HighC - LowC > Delta
                c = (HighC + LowC) / 2.0
                ICRegression(0.0, c, B, SSE0L, XbarL)
                sse0 = Math.Exp(YStats.AvgLogY - B * XbarL)
            End If

            ICStats(Mdl).B = B
            ICStats(Mdl).A = sse0
            ICStats(Mdl).C = c
            ICStats(Mdl).SSEL = YStats.SSTL - SSE0L
            ICStats(Mdl).Rsq = 1 - ICStats(Mdl).SSEL / YStats.SSTL

            ICStats(Mdl).DFParm = 2
            ICStats(Mdl).DFRes = ICLotData.Length - 3
            If ICStats(Mdl).DFRes > 0 Then
                ICStats(Mdl).FCalc = SSE0L / ICStats(Mdl).DFParm / (ICStats(Mdl).SSEL / ICStats(Mdl).DFRes)
            Else
                ICStats(Mdl).FCalc = 0.0
            End If
            ICStats(Mdl).CompAssure = FCumP(ICStats(Mdl).DFParm, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc)

            'bug fix (1/25/2012)
            ICStats(Mdl).CompAssure2 = FCumPRsq(ICStats(iResM0).Rsq, ICStats(Mdl).Rsq, ICStats(iResM0).DFRes, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc2)

            ICStats(Mdl).DateTime = Now
            ICStats(Mdl).RegressAgain = False
            ICStats(Mdl).Err = 0
            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcRetndExpCrv")
            Return False
        Finally
            ShowProgress(True) 'turn progressbar off
        End Try

    End Function

    ''' <summary>
    ''' Weighted sum used only for its sign, which tells which way C should move. Lots before BrkPnt
    ''' are left out. Any exception returns 0, which also stops the stepping loop in
    ''' CalcRetndExpCrv.
    ''' </summary>
    Friend Function EqUnitSlope(ByVal BrkPnt As Double _
                                , ByVal A As Double _
                                , ByVal B As Double _
                                , ByVal C As Double) As Double

        Try
            EqUnitSlope = 0.0 'necessary to trap for validity of function value
            Dim wtot1 As Double 'bug fix 12/6/2010
            Dim wtotb1 As Double
            For i As Integer = 0 To ICLotData.Length - 1
                If ICLotData(i).Bgn >= BrkPnt Then
                    wtot1 = LotTotal_Scaled(B - 1.0, ICLotData(i).Bgn + C, ICLotData(i).Ennd + C) 'bug fix 12/6/2010
                    wtotb1 = LotTotal_Scaled(B, ICLotData(i).Bgn + C, ICLotData(i).Ennd + C) 'bug fix 12/6/2010
                    EqUnitSlope -= ICLotData(i).Wt * Math.Log(ICLotData(i).AvgHrs * ICLotData(i).Units / A / wtotb1) * B * wtot1 / wtotb1
                End If
            Next
        Catch ex As Exception
            EqUnitSlope = 0.0
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "EqUnitSlope")
        End Try
    End Function

    ''' <summary>
    ''' Break-point fit. A shift C between 0 and BrkPnt is bisected for lots after the break, driven
    ''' by the sign of EqUnitSlope. When the unshifted slope is not positive, C stays 0 and the
    ''' unshifted fit is kept. SSE here holds the regression sum of squares.
    ''' </summary>
    Friend Function CalcProdnBrkCrv(ByVal Mdl As Integer) As Boolean

        Try
            Dim iResM0 As Integer
            iResM0 = ImpCrv_Inf.PrecursorModel
            'fix a bug (occurs when one or more improvement models is saved as control model)
            If ICStats(iResM0).RegressAgain Then CalcStdUnitCrv(iResM0)

            ' BrkPnt is read before the stats are cleared and written back at the end, so the
            ' user's break point survives the refit.
            Dim BrkPnt As Double = ICStats(Mdl).BrkPnt 'preserve break point unit
            ClearImprovementModelStats(Mdl)
            ShowProgress()

            Dim LogA As Double
            Dim B As Double
            Dim SSE As Double
            Dim XbarL As Double
            Dim c As Double
            Dim Delta As Double = 1.0 / 10.0 ^ (iDpX + 2)

            'need to compute an approximation of the equivalent units of yield
            ICRegression(BrkPnt, 0.0, B, SSE, XbarL)
            LogA = YStats.AvgLogY - B * XbarL
            Dim dEqUnitSlp0 As Double = EqUnitSlope(BrkPnt, Math.Exp(LogA), B, 0.0)
            If dEqUnitSlp0 > 0.0 Then

                'need to hunt for an improvement parameter "c" value 
                'when the slope of the curve (=Ka(Kb-1)) = 0. 
                Dim LowC As Double = 0.0
                Dim HighC As Double = BrkPnt
                Dim SSE0 As Double
                Dim dEqUnitSlp As Double
                Do
                    c = (HighC + LowC) / 2.0
                    ICRegression(BrkPnt, -c, B, SSE, XbarL)
                    LogA = YStats.AvgLogY - B * XbarL
                    SSE0 = Math.Exp(LogA)

                    dEqUnitSlp = EqUnitSlope(BrkPnt, SSE0, B, -c)
                    If dEqUnitSlp < 0.0 Then
                        HighC = c
                    ElseIf dEqUnitSlp > 0.0 Then
                        LowC = c
                    Else 'dEqUnitSlp = 0.0, so set High = Low = c (breaks Do loop condition)
                        HighC = c
                        LowC = c
                    End If

                Loop While HighC - LowC > Delta
                c = (HighC + LowC) / 2.0
                ICRegression(BrkPnt, -c, B, SSE, XbarL)
                LogA = YStats.AvgLogY - B * XbarL
                SSE0 = Math.Exp(LogA)
            End If

            ICStats(Mdl).B = B
            ICStats(Mdl).A = Math.Exp(LogA)
            ICStats(Mdl).C = c
            ICStats(Mdl).BrkPnt = BrkPnt
            ICStats(Mdl).SSEL = YStats.SSTL - SSE
            ICStats(Mdl).Rsq = 1 - ICStats(Mdl).SSEL / YStats.SSTL

            ICStats(Mdl).DFParm = 2 'two parameters beyond the mean
            ICStats(Mdl).DFRes = ICLotData.Length - 3
            If ICStats(Mdl).DFRes > 0 Then
                ICStats(Mdl).FCalc = SSE / ICStats(Mdl).DFParm / (ICStats(Mdl).SSEL / ICStats(Mdl).DFRes)
            Else
                ICStats(Mdl).FCalc = 0.0
            End If
            ICStats(Mdl).CompAssure = FCumP(ICStats(Mdl).DFParm, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc)

            'bug fix (1/25/2012)
            ICStats(Mdl).CompAssure2 = FCumPRsq(ICStats(iResM0).Rsq, ICStats(Mdl).Rsq, ICStats(iResM0).DFRes, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc2)

            ICStats(Mdl).DateTime = Now
            ICStats(Mdl).RegressAgain = False
            ICStats(Mdl).Err = 0
            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcProdnBrkCrv")
            Return False
        Finally
            ShowProgress(True) 'turn progressbar off
        End Try

    End Function

#Region "Functions to Compute the Fixed Level of Effort Model"

    ''' <summary>
    ''' Coeff is first sized for two entries to take the precursor's A and B, then grown to three
    ''' with ReDim Preserve before the model's own starting values are set. NLRegress then fits A, B
    ''' and C. The fit statistics use hours, not logs.
    ''' </summary>
    Friend Function CalcFxdLvlEffortMdl(ByVal Mdl As Integer) As Boolean
        ' This function is used to compute model number 3 (fixed breakpoint of yield, fixed
        ' level of effort).  It assumes that model 2 (standard Stanton-Rutherford) has already
        ' been calculated to get the final values of A and B to use here as initial
        ' estimates.  This function separates the original model into the non-decaying and
        ' decaying terms to do nonlinear least squares to obtain the maximum likelihood
        ' estimates.

        Try

            Dim Err0 As Integer
            Dim dSScrctns As Double
            Dim iRes_df As Integer
            Dim dTot_df As Double
            Dim dSSE As Double = 0.0
            Dim ResM0 As Integer = ImpCrv_Inf.PrecursorModel

            Dim Parms As Integer 'total number of parameters that are to be used
            Parms = 2
            ReDim Coeff(Parms - 1)

            'If Precursor model coefficients are not yet computed, then compute them here
            If ICStats(ResM0).RegressAgain Then
                If CalcStdUnitCrv_NonLog(ResM0) = False Then Return False
            Else
                'if there's no error in computing coefficients for the precursor model,
                'then set the initial estimates of the coefficients
                If ICStats(ResM0).Err = 0 Then
                    If InitializeParms(ResM0, -1, ICStats(ResM0).A, ICStats(ResM0).B, 0.0, 0.0, Coeff) = False Then Return False
                Else
                    EstimationErrorMsg(ResM0, ICStats(ResM0).Err)
                    Return False
                End If
            End If

            'first, obtain the SSE value from which the estimated curve explains a 
            'portion of it -- the quantity "dSScrctns"
            dSScrctns = ICStats(ResM0).SSE
            ShowProgress()
            ClearImprovementModelStats(Mdl)

            Parms = 3
            ReDim Preserve Coeff(Parms - 1)

            'initialize parameters for iterative/non-linear regression
            If InitializeParms(Mdl, ResM0, ICStats(ResM0).A, ICStats(ResM0).B, 0.0, 0.0, Coeff) = False Then Return False

            'now, compute estimates of A, B, and C
            If NLRegress(Mdl, Parms, Coeff, dSSE, Err0) = False Then
                ICStats(Mdl).Err = Err0
                If Err0 > 0 Then EstimationErrorMsg(Mdl, Err0)
                Return False
            End If

            'assign improvement 3 results to appropriate output variables
            ICStats(Mdl).A = Coeff(0)
            ICStats(Mdl).B = Coeff(1)
            ICStats(Mdl).C = Coeff(2)
            ICStats(Mdl).SSE = dSSE
            Dim dSSTL As Double = YStats.SST - ICStats(Mdl).SSE
            ICStats(Mdl).Rsq = dSSTL / YStats.SST
            ICStats(Mdl).DFParm = Parms - 1
            ICStats(Mdl).DFRes = ICLotData.Length - Parms
            'note, even though this might be a log curve, the SSE and SSTL used
            'here, are NOT in "log" units, but represent actual hour values
            If ICStats(Mdl).DFRes > 0 Then
                ICStats(Mdl).FCalc = dSSTL / ICStats(Mdl).DFParm / (ICStats(Mdl).SSE / ICStats(Mdl).DFRes)
            Else
                ICStats(Mdl).FCalc = 0.0
            End If
            ICStats(Mdl).CompAssure = FCumP(ICStats(Mdl).DFParm, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc)

            ' The precursor is credited with two degrees of freedom used, and its R² is rebuilt
            ' from its SSE. These let CompAssure2 test whether C adds explanatory power.
            iRes_df = ICLotData.Length - 2       'Subtract 1 for mean and 1 for derived slope of Model 3
            dTot_df = 1.0 - dSScrctns / YStats.SST
            'note, even though this might be a log curve, the SStot used
            'here, is NOT in "log" units, but represent actual hour values
            ICStats(Mdl).CompAssure2 = FCumPRsq(dTot_df, ICStats(Mdl).Rsq, iRes_df, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc2)

            ICStats(Mdl).DateTime = Now
            ICStats(Mdl).RegressAgain = False

            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcFxdLvlEffortMdl")
            Return False
        Finally
            ShowProgress(True) 'turn progressbar off
        End Try

    End Function

#End Region

#Region "Function to compute standard (NON-LOG) unit curve"

    ''' <summary>
    ''' Starts from the log-regression A and B and refines them with NLRegress. Whether residuals
    ''' are in logs or hours is decided by NLRegress from the model number.
    ''' </summary>
    Friend Function CalcStdUnitCrv_NonLog(ByVal Mdl As Integer) As Boolean
        'This function is identical to that of Model 2 except for the fact that
        'this function does NOT use logarithms to simplify calculations.
        'This function makes estimates of "A" and "B" directly and NOT "LogA" and "B"

        Try
            Dim Beta As Double
            Dim SSE As Double
            Dim SSR As Double
            Dim Err0 As Integer
            Dim XbarL As Double
            ClearImprovementModelStats(Mdl)
            ShowProgress()

            'first, get the linear regression estimates of "LogA" and "B" as initial estimates
            If ICRegression(0.0, 0.0, Beta, SSR, XbarL) = False Then Return False
            Dim Parms As Integer
            Parms = 2
            ReDim Coeff(Parms - 1)

            If InitializeParms(Mdl, -1, Math.Exp(YStats.AvgLogY - Beta * XbarL), Beta, 0.0, 0.0, Coeff) = False Then Return False
            If NLRegress(Mdl, Parms, Coeff, SSE, Err0) = False Then
                If Err0 > 0 Then EstimationErrorMsg(Mdl, Err0)
                Return False
            End If
            ICStats(Mdl).A = Coeff(0)
            ICStats(Mdl).B = Coeff(1)
            ICStats(Mdl).SSE = SSE
            'with only two parms, the parameter value Coeff(2) will not be set by the NLRegress func
            SSR = YStats.SST - ICStats(Mdl).SSE
            ICStats(Mdl).Rsq = SSR / YStats.SST
            ICStats(Mdl).DFParm = Parms - 1
            ICStats(Mdl).DFRes = ICLotData.Length - Parms

            'note, even though this is NOT a log curve, the SSE and SSTL used
            'here, is NOT in "log" units, but represent actual hour values
            If ICStats(Mdl).DFRes > 0 Then
                ICStats(Mdl).FCalc = SSR / ICStats(Mdl).DFParm / (ICStats(Mdl).SSE / ICStats(Mdl).DFRes)
            Else
                ICStats(Mdl).FCalc = 0.0
            End If
            ICStats(Mdl).CompAssure = FCumP(ICStats(Mdl).DFParm, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc)

            ICStats(Mdl).DateTime = Now
            ICStats(Mdl).RegressAgain = False

            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcStdUnitCrv_NonLog")
            Return False
        Finally
            ShowProgress(True) 'turn progressbar off
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Design-change fit. The standard curve (model 2) is refitted first if stale. When a precursor
    ''' is set, it is fitted with the same break point, and its estimates seed this model. The fit
    ''' fails with Err = -2 when its SSE exceeds model 2's SSEL.
    ''' </summary>
    Friend Function CalcDesignChangeMDL(ByVal Mdl As Integer) As Boolean

        'This function uses a model based on fixed level of effort, fixed break/knee point(s),
        'and decaying yield.  It is similar to functions 8 (fixed break point at desgn change
        'unit), but uses estimate of standard unit curve (typically model 2) as the precursor
        'curve. The parameters A2, A3, and B2 are estimated in this function prior to estimating
        'the A, B parameters of the standard unit curve.

        Try

            'a and b parameters for standard unit curve
            Dim ResM0 As Integer = 2

            ShowProgress()

            'If Standard Unit Curve coefficients are not yet computed, then compute them here
            If ICStats(ResM0).RegressAgain Then
                If CalcStdUnitCrv(ResM0) = False Then Return False
            End If

            'initialize important variables
            Dim Parms As Integer
            Dim Parms0 As Integer
            Dim SSE As Double

            Dim ResM As Integer = ImpCrv_Inf.PrecursorModel

            Dim Dfrm As Double
            Dim Dfrm0 As Double
            Dim Err0 As Integer

            If ResM > 0 Then

                ' iID(m, 0) is the length of Coeff and iID(m, 1) the number of entries iterated.
                ' Nonzero iID(m, 2) and iID(m, 3) read the unchanged and added work percentages
                ' from the form. Val takes the label's leading number, so "12.5" becomes 0.125.
                Parms = iID(ResM, 0)
                Parms0 = iID(ResM, 1)

                ReDim Coeff(Parms - 1)

                'Fix (during Feb/March, 2012)
                ICStats(ResM).BrkPnt = ICStats(Mdl).BrkPnt

                Dim dWorkAdd, dWorkPct As Double
                If iID(Mdl, 2) <> 0 Then
                    dWorkAdd = Val(EZQforms.ImpCrvForm.lblWorkPct_unchg.Text) / 100.0
                Else
                    dWorkAdd = 0.0
                End If
                If iID(Mdl, 3) <> 0 Then
                    dWorkPct = Val(EZQforms.ImpCrvForm.lblWorkPct_added.Text) / 100.0
                Else
                    dWorkPct = 0.0
                End If

                'Do an Iterative regression to get the fpr fixed break point Model a and b. 
                'Since the parm. values are entered as the L % of total elapsed lot time, L
                'will be equal to 1 for the given population of lots.
                InitializeParms(ResM, -1, ICStats(ResM0).A, ICStats(ResM0).B, dWorkAdd, dWorkPct, Coeff)
                ' The return values of NLRegress are not tested here; only Err0 is. It is still
                ' nonzero at this point unless the fit converged.
                NLRegress(ResM, Parms0, Coeff, Dfrm0, Err0)
                'The cont. model regression is not included in the df calc. as this is not
                'an iterative process
                ICStats(ResM).Err = Err0
                If Err0 <> 0 Then
                    ICStats(Mdl).Err = Err0
                    EstimationErrorMsg(ResM, Err0)
                    Return False
                End If


                'First we need an initial estimate of the b parms to compute w(j). We know that
                'for the knee-Point Model, b1 = b3 =b4 and that the a parm. for breakpoint models
                'is unaffected by the change in design. If we assume constant effort over the 
                'pre and post design intervals (the fixed break point model), sub is similar to 
                'the fixed knee point model. If the post design interval is short, sub differs
                'negligibly from the decaying yield-fixed break point model.

                Parms = iID(Mdl, 0)
                Parms0 = iID(Mdl, 1)

                ' ReDim Preserve keeps the precursor's fitted values. InitializeParms leaves them
                ' in place for the model pairs it recognises.
                ReDim Preserve Coeff(Parms - 1)

                'The ordinary curve value plus the variable values are output in this code for the 
                'fixed b/p - decaying yield model. In order, they are A, B, A2, B2, A3.  The
                'initial value of B2 should be equal to B.Output the iterated values to initialize
                'the fixed break point - decaying yield model.
                OutParmsDesChg(ResM, Coeff)
                If iID(Mdl, 2) <> 0 Then
                    dWorkAdd = Val(EZQforms.ImpCrvForm.lblWorkPct_unchg.Text) / 100.0
                Else
                    dWorkAdd = 0.0
                End If
                If iID(Mdl, 3) <> 0 Then
                    dWorkPct = Val(EZQforms.ImpCrvForm.lblWorkPct_added.Text) / 100.0
                Else
                    dWorkPct = 0.0
                End If
                InitializeParms(Mdl, ResM, ICStats(ResM0).A, ICStats(ResM0).B, dWorkAdd, dWorkPct, Coeff)

                'Do the regression using the initial values
                NLRegress(Mdl, Parms0, Coeff, Dfrm, Err0)
            Else
                Parms = iID(Mdl, 0)
                Parms0 = iID(Mdl, 1)

                ReDim Coeff(Parms - 1)
                'Initialize Values
                Dim dWorkAdd, dWorkPct As Double
                If iID(Mdl, 2) <> 0 Then
                    dWorkAdd = Val(EZQforms.ImpCrvForm.lblWorkPct_unchg.Text) / 100.0
                Else
                    dWorkAdd = 0.0
                End If
                If iID(Mdl, 3) <> 0 Then
                    dWorkPct = Val(EZQforms.ImpCrvForm.lblWorkPct_added.Text) / 100.0
                Else
                    dWorkPct = 0.0
                End If
                InitializeParms(Mdl, -1, ICStats(ResM0).A, ICStats(ResM0).B, dWorkAdd, dWorkPct, Coeff)
                NLRegress(Mdl, Parms0, Coeff, Dfrm, Err0)
            End If
            ICStats(Mdl).Err = Err0
            If Err0 <> 0 Then
                EstimationErrorMsg(Mdl, ICStats(Mdl).Err)
                Return False
            End If

            'Reset the case where RMSE > precursor
            If Dfrm > ICStats(ResM0).SSEL Then
                ICStats(Mdl).RegressAgain = False
                ICStats(Mdl).Err = -2
                Return False
            End If

            'Make sub call to print the results
            OutParmsDesChg(Mdl, Coeff)

            ICStats(Mdl).SSEL = Dfrm
            SSE = YStats.SSTL - ICStats(Mdl).SSEL
            ICStats(Mdl).Rsq = SSE / YStats.SSTL

            'if parms values against composite model, then this IS a 'log' curve
            ICStats(Mdl).DFParm = Parms0 - 1
            ICStats(Mdl).DFRes = ICLotData.Length - Parms0
            'note, even though this might be a log curve, the SSE and SSTL used
            'here, are NOT in "log" units, but represent actual hour values
            If ICStats(Mdl).DFRes > 0 Then
                ICStats(Mdl).FCalc = SSE / ICStats(Mdl).DFParm / (ICStats(Mdl).SSEL / ICStats(Mdl).DFRes)
            Else
                ICStats(Mdl).FCalc = 0.0
            End If
            ICStats(Mdl).CompAssure = FCumP(ICStats(Mdl).DFParm, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc)

            'compute the f-ratio to compare with "Mdl's" precursor's RMSE
            ICStats(Mdl).CompAssure2 = FCumPRsq(ICStats(ResM0).Rsq, ICStats(Mdl).Rsq, ICStats(ResM0).DFRes, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc2)

            If ResM > 0 Then

                ' Compares this fit against the precursor's own SSE, with the precursor's
                ' parameter count taken from iID.
                Dim iRes_df As Integer = ICLotData.Length - iID(ResM, 0) 'may need Model numbers or iID array for this value
                Dim dTot_df As Double = 1 - Dfrm0 / YStats.SSTL
                ICStats(Mdl).CompAssure3 = FCumPRsq(dTot_df, ICStats(Mdl).Rsq, iRes_df, ICStats(Mdl).DFRes, ICStats(Mdl).FCalc3)

            End If

            ICStats(Mdl).DateTime = Now
            ICStats(Mdl).RegressAgain = False

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcDesignChangeMDL " & Str(Mdl).Trim)
            Return False
        Finally
            ShowProgress(True) 'turn progressbar off
        End Try

    End Function

    ''' <summary>
    ''' Converts a fitted coefficient vector into the A, B, A2, A3 and B2 fields read by Projections
    ''' and dMP. A2 scales the first curve after the break. A3 and B2 scale and shape the second
    ''' curve, counted from BrkPnt. The defaults are A2 = A, A3 = 0 and B2 = B.
    ''' </summary>
    Private Sub OutParmsDesChg(ByVal Mdl As Integer, ByVal U() As Double)
        'A sub to re-format parms on the user screen
        Try

            ICStats(Mdl).A = U(0)
            ICStats(Mdl).B = U(1)
            '2nd model term
            ICStats(Mdl).A2 = U(0)
            ICStats(Mdl).A3 = 0.0
            ICStats(Mdl).B2 = U(1)
            Select Case Mdl
                Case 7
                    ICStats(Mdl).A2 = U(0) * U(2)
                Case 8
                    ICStats(Mdl).A2 = U(2)
                Case 9
                    ICStats(Mdl).A3 = U(0) * U(2)
                Case 10
                    ICStats(Mdl).A3 = U(2)
                Case 11
                    ICStats(Mdl).A3 = U(0) * U(3)
                    ICStats(Mdl).B2 = U(2)
                Case 12
                    ICStats(Mdl).A3 = U(2)
                    ICStats(Mdl).B2 = U(3)
                Case 13
                    ICStats(Mdl).A2 = U(0) * U(2)
                    ICStats(Mdl).A3 = U(0) * U(3)
                Case 14
                    ICStats(Mdl).A2 = U(2)
                    ICStats(Mdl).A3 = U(0) * U(3) 'bug fix - was U(2) * u(3)
                Case 15
                    ICStats(Mdl).A2 = U(0) * U(3)
                    ICStats(Mdl).A3 = U(2)
                Case 16
                    ICStats(Mdl).A2 = U(2)
                    ICStats(Mdl).A3 = U(3)
                Case 17
                    ICStats(Mdl).B2 = U(2)
                    ICStats(Mdl).A2 = U(0) * U(3)
                    ICStats(Mdl).A3 = U(0) * U(4)
                Case 18
                    ICStats(Mdl).A2 = U(2)
                    ICStats(Mdl).B2 = U(3)
                    ICStats(Mdl).A3 = U(0) * U(4)
                Case 19
                    ICStats(Mdl).A2 = U(0) * U(4)
                    ICStats(Mdl).A3 = U(2)
                    ICStats(Mdl).B2 = U(3)
                Case 20
                    ICStats(Mdl).A2 = U(2)
                    ICStats(Mdl).A3 = U(3)
                    ICStats(Mdl).B2 = U(4)
            End Select
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "OutParmsDesChg " & Str(Mdl).Trim)
        End Try
    End Sub

    ''' <summary>
    ''' 1000 means a message was already shown. Negative codes mean no estimate could be made.
    ''' Positive codes name the parameter whose column or pivot was zero.
    ''' </summary>
    Private Sub EstimationErrorMsg(ByVal iMdl As Integer, ByVal iVbl As Integer)


        Dim s As String

        'do nothing if error message was already displayed
        If iVbl = 1000 Then Return

        If iVbl < 0 Then
            s = "Unable to estimate improvement model" & Str(iMdl) & "."
            Display_Dialog(s, "", "/O")
        Else
            s = "Unable to estimate improvement model" & Str(iMdl) & "." &
                vbNewLine & vbLf & "Likely cause is parameter " & Str(iVbl) & "."
            Display_Dialog(s, "", "/O")
        End If

    End Sub

    ''' <summary>
    ''' Starting values for each model's coefficient vector. dU must already be long enough for the
    ''' highest index the model sets. When MdlPre is the model's own precursor (9 for 11, 10 for 12,
    ''' and so on), the precursor's fitted values are kept and only the added entries are set. A
    ''' second slope starts equal to the first.
    ''' </summary>
    Friend Function InitializeParms(ByVal Mdl As Integer _
                                    , ByVal MdlPre As Integer _
                                    , ByVal dA As Double _
                                    , ByVal dB As Double _
                                    , ByVal dPctU As Double _
                                    , ByVal dPctC As Double _
                                    , ByRef dU() As Double) _
                                    As Boolean
        'Set Initial estimates of the coefficients
        Try

            Select Case Mdl
                Case 1
                    dU(0) = dA
                    ' The cumulative-average model divides A by 1 + B. Example: A = 100 and B =
                    ' -0.152 start at 117.9.
                    If dB > -1.0 Then dU(0) /= (1.0 + dB) 'always assume decaying yield for Crawford mthd
                    dU(1) = dB
                Case 2
                    dU(0) = dA
                    dU(1) = dB
                Case 3, 4
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = dPctU
                Case 5
                    dU(0) = dA
                    dU(1) = dB
                Case 6
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = dPctU
                Case 7
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = dPctU
                Case 8
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = dA
                Case 9
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = dPctC
                Case 10
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = 0.1 * dA
                Case 11
                    If MdlPre <> 9 Then
                        dU(0) = dA
                        dU(1) = dB
                    End If
                    dU(2) = dU(1)
                    dU(3) = dPctC
                Case 12
                    If MdlPre <> 10 Then
                        dU(0) = dA
                        dU(1) = dB
                        dU(2) = 0.1 * dA
                    End If
                    dU(3) = dU(1)
                Case 13
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = dPctU
                    dU(3) = dPctC
                Case 14
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = dA
                    dU(3) = dPctC
                Case 15
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = 0.1 * dA
                    dU(3) = dPctU
                Case 16
                    dU(0) = dA
                    dU(1) = dB
                    dU(2) = dA
                    dU(3) = 0.1 * dA 'start with a 10% value
                Case 17
                    If MdlPre <> 13 Then
                        dU(0) = dA
                        dU(1) = dB
                    End If
                    dU(2) = dU(1)
                    dU(3) = dPctU
                    dU(4) = dPctC
                Case 18
                    If MdlPre <> 14 Then
                        dU(0) = dA
                        dU(1) = dB
                        dU(2) = dA
                    End If
                    dU(3) = dU(1)
                    dU(4) = dPctC
                Case 19
                    If MdlPre <> 15 Then
                        dU(0) = dA
                        dU(1) = dB
                        dU(2) = 0.1 * dA
                    End If
                    dU(3) = dU(1)
                    dU(4) = dPctU
                Case 20
                    If MdlPre <> 16 Then
                        dU(0) = dA
                        dU(1) = dB
                        dU(2) = 0.5 * dA
                        dU(3) = 0.5 * dA
                    End If
                    dU(4) = dU(1)
            End Select

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "InitializeParms")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Any exception in the progress display is swallowed, so updating the bar can never stop a
    ''' computation. Label1.Tag must hold the label text to restore when the bar is turned off.
    ''' </summary>
    Private Sub ShowProgress(Optional ByVal bTurnOff As Boolean = False)

        Try
            With EZQforms.ImpCrvForm

                If bTurnOff Then
                    .pnlProgressbar.Visible = False
                    .ProgressBar.Value = .ProgressBar.Minimum
                    .Label1.Text = CType(.Label1.Tag, String) 'restore pre-computation label value
                Else
                    If Not .pnlProgressbar.Visible Then
                        .pnlProgressbar.Visible = True
                        .ProgressBar.Value = .ProgressBar.Minimum
                        .Label1.Text = "Computing ..."
                    End If
                    .ProgressBar.Refresh()
                    .ProgressBar.Value += 1
                    If .ProgressBar.Value > .ProgressBar.Maximum Then
                        .ProgressBar.Value = .ProgressBar.Minimum
                    End If
                End If
            End With
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' For a fixed slope, the least-squares log A is the weighted mean of log(observed total /
    ''' scaled total). SSE is the weighted sum of squared log residuals around it.
    ''' </summary>
    Private Function CalcStdCACrvGivenSlope(ByVal B As Double _
                                            , ByRef LogA As Double _
                                            , ByRef SSE As Double) As Boolean

        Try
            LogA = 0.0
            For i As Integer = 0 To ICLotData.Length - 1
                LogA += ICLotData(i).Wt _
                        * Math.Log(ICLotData(i).Units * ICLotData(i).AvgHrs _
                            / LotTotal_CA_Scaled(B, ICLotData(i).Bgn, ICLotData(i).Ennd))
            Next
            SSE = 0.0
            For i As Integer = 0 To ICLotData.Length - 1
                SSE += ICLotData(i).Wt _
                        * (LogA + Math.Log(LotTotal_CA_Scaled(B, ICLotData(i).Bgn, ICLotData(i).Ennd) _
                                / ICLotData(i).Units / ICLotData(i).AvgHrs)) ^ 2
            Next

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "CalcStdCACrvGivenSlope")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Partial F test between two nested fits. F = ((R2 - R1)/(1 - R2)) × df2/(df1 - df2). Example:
    ''' R² of 0.80 and 0.90 with 10 and 8 residual df gives F = 4 on 2 and 8 df. Clamping R² to at
    ''' most 0.9999999 keeps 1 - R² away from zero.
    ''' </summary>
    Friend Function FCumPRsq(ByVal dRsq1 As Double _
                                , ByVal dRsq2 As Double _
                                , ByVal lDF1 As Integer _
                                , ByVal lDF2 As Integer _
                                , ByVal FCalc As Single) As Single

        FCumPRsq = 0.0
        If dRsq1 < 0.0 Then 'ensure dRsq1 always has a valid, non-negative value
            dRsq1 = 0.0
        ElseIf dRsq1 > 0.9999999 Then
            dRsq1 = 0.9999999
        End If

        If dRsq2 < 0.0 Then 'ensure dRsq2 always has a valid, non-negative value
            dRsq2 = 0.0
        ElseIf dRsq2 > 0.9999999 Then
            dRsq2 = 0.9999999
        End If

        lDF1 -= lDF2 'lDF1 is now the numerator degrees of freedom
        If lDF1 > 0 Then
            FCalc = ((dRsq2 - dRsq1) / (1 - dRsq2)) * lDF2 / lDF1
            FCumPRsq = FCumP(lDF1, lDF2, FCalc)
        Else
            ' When the fits have no df difference, the ratio of their unexplained variances is
            ' tested on equal df.
            FCalc = (1 - dRsq1) / (1 - dRsq2) 'both terms have same dfr
            FCumPRsq = FCumP(lDF2, lDF2, FCalc)
        End If

        Return FCumPRsq

    End Function

    Friend Function bDispLnCoeff(ByVal dLogVal As Double) As Boolean

        'Here we determine if the initial solution to the A parameter estimate
        'is within 1.0e-5 to 1.0e+12, out of this range, log form is used to display A estimate

        Try
            ' True when A lies outside 1e-5 to 1e12, which is the signal to display A in log form.
            Return dLogVal < System.Math.Log(0.00001) Or dLogVal > System.Math.Log(1000000000000.0)
        Catch
            Return False
        End Try

    End Function

#Region "Routine to fit Non-Linear Functions to given Lot data"

    ''' <summary>
    ''' Levenberg-Marquardt loop. Lamda starts at 0.001 and is divided by 10 at each pass while it
    ''' is above 1e-7. A trial step that raises SSE multiplies Lamda by 10, up to 1e7. Past that
    ''' limit the step itself is cut by 10 on each retry. Only the first Parms entries of U move;
    ''' later entries are carried unchanged in Uplus as fixed inputs.
    ''' </summary>
    Private Function NLRegress(ByVal Mdl As Integer _
                                , ByVal Parms As Integer _
                                , ByRef U() As Double _
                                , ByRef SSE As Double _
                                , ByRef iErr As Integer) As Boolean
        'Routine to do the Levenberg-Marguardt least-squares estimation
        'Parms = total number of parms that are being iterated. This is the total
        'number of parms. plus the intercept term.
        'U    A VECTOR OF ESTIMATES OF THE BETA PARAMETER VALUES, 
        'SSE    THE SUM OF SQUARES OF THE DIFFERENCE BETWEEN THE DATA 
        '        VALUES AND THE PREDICTED VALUES OF THE MODELS, 
        'iErr  Returns error indicator.  If negative indicates that results
        '      cannot be reported.  If positive, indicates possible problem

        Try
            Dim Delta(Parms - 1) As Double
            Dim B(Parms, Parms) As Double
            Dim Bii(Parms - 1) As Double
            Dim Uplus(U.Length - 1) As Double
            Dim Offset(ICLotData.Length - 1) As Double
            Dim NoChange As Boolean = False
            Dim Lamda As Double = 0.001
            Dim Eps2 As Double = 0.0000001
            Dim MaxLamda As Double = 10000000.0
            Dim FactorL As Double = 10.0
            Dim Eps As Double = 0.001
            Dim Sig As Double = 0.00001
            Dim bDoScale As Boolean
            Dim dCrit As Boolean
            Dim SSEIter As Double
            Dim dNLr_Start As DateTime
            Dim dNLr_Time As DateTime
            Dim iNLr_limit As Integer

            'Initializations here just before iterations.
            bDoScale = Not (Mdl = 5 Or Mdl = 6)

            'set the start time and the time limit (seconds)
            dNLr_Start = Now
            iNLr_limit = 15

            ' The loop runs until iErr is not negative. It ends at convergence (0), when
            ' ComputeBijMatrix or ComputeStepSize reports a zero pivot (a positive parameter
            ' code), or when the user declines to resume (1000). In every one of these cases the
            ' function still returns True, so callers must test iErr.
            iErr = -1 'will remain negative until convergence is attained

            'set all Offets to the correct offsets for each model
            Select Case Mdl
                ' Lots that start at or after the break point get BrkPnt as their offset, and
                ' earlier lots get 0. ComputeLotTotal_NL and the ParmsDeriv routines treat an
                ' offset of zero as "before the break". Model 6 passes each lot's Prds instead.
                Case 4, 7 To 20
                    For i As Integer = 0 To ICLotData.Length - 1
                        If ICLotData(i).Bgn < ICStats(Mdl).BrkPnt Then
                            Offset(i) = 0.0
                        Else
                            Offset(i) = ICStats(Mdl).BrkPnt
                        End If
                    Next
                Case 6 'precursor model must be model 2
                    For i As Integer = 0 To ICLotData.Length - 1
                        Offset(i) = ICLotData(i).Prds
                    Next

            End Select

            Dim K As Integer

            'Initial Estimate of the SSE vector
            If ComputeSSE(SSE, Mdl, U, Offset, bDoScale) = False Then Return False

            Do
                'Invert the Hessian matrix dF ( or second derivative with erespect to beta )
                If ComputeBijMatrix(Mdl, Parms _
                                    , U, Offset, B, Bii, bDoScale, iErr) = False Then Return False

                If Lamda > Eps2 Then
                    NoChange = False 'false => LAMDA did not change during prior iteration.
                    Lamda /= FactorL 'needed at start-up to "smooth" iterations
                Else
                    NoChange = True
                End If
                'Compute new increments of the parameter values
                If ComputeStepSize(Delta, Mdl, Parms _
                                    , Sig, Lamda, B, Bii, U, iErr) = False Then Return False

                For K = 0 To U.Length - 1
                    If K < Parms Then
                        Uplus(K) = U(K) + Delta(K)
                    Else
                        Uplus(K) = U(K)
                    End If
                Next K

                'Compute SSE(beta + delta)
                If ComputeSSE(SSEIter, Mdl, Uplus, Offset, bDoScale) = False Then Return False

                'once a change is identified, it stays in effect for current iteration of Lamda
                If NoChange = False Then
                    If SSEIter > SSE Then NoChange = True
                End If

                If NoChange Then
                    While SSEIter > SSE
                        If Lamda < MaxLamda Then
                            Lamda *= FactorL
                            If ComputeStepSize(Delta, Mdl, Parms _
                                                , Sig, Lamda, B, Bii, U, iErr) = False Then Return False
                        Else
                            For K = 0 To Parms - 1
                                Delta(K) /= FactorL
                            Next K
                        End If

                        For K = 0 To U.Length - 1
                            If K < Parms Then
                                Uplus(K) = U(K) + Delta(K)
                            Else
                                Uplus(K) = U(K)
                            End If
                        Next K

                        'Compute SSE(beta + delta)
                        If ComputeSSE(SSEIter, Mdl, Uplus, Offset, bDoScale) = False Then Return False
                    End While
                End If

                'check convergence criteria
                dCrit = True
                For K = 0 To Parms - 1
                    ' Convergence requires every step to be small relative to its parameter:
                    ' |Delta|/(0.001 + |U|) < 1e-5. For U = 100 a step under about 0.001 passes.
                    dCrit = dCrit And (Math.Abs(Delta(K)) / (Eps + Math.Abs(U(K))) < Sig)
                Next K

                If dCrit Then iErr = 0 'accept the convergence criterion value

                'update the estimates of the beta valuesT
                For K = 0 To Parms - 1
                    U(K) = Uplus(K)
                Next K

                SSE = SSEIter

                ShowProgress() 'added to show progress during lengthy iterations

                'stop calling this model if higher iterations are required to obtain convergence
                dNLr_Time = Now
                ' After 15 seconds the user is asked whether to continue. Answering No sets iErr
                ' to 1000, which ends the loop and tells EstimationErrorMsg not to show a second
                ' message.
                If (dNLr_Time - dNLr_Start).TotalSeconds > iNLr_limit Then

                    If Display_Dialog("Computation halted.  Computation time limit exceeded." & vbNewLine & vbLf _
                                    & "Reset timer and resume computation? (Y/N)", "", "/Y/n") = DialogResult.Yes Then
                        dNLr_Start = Now
                    Else
                        iErr = 1000 'set error indicator to avoid successive error message
                    End If
                End If

            Loop Until iErr >= 0

            SSE = SSEIter

            Return True

        Catch Ex As Exception
            Dim e As String = Ex.Message
            Display_Error(e, Err.Number, "NLRegress")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Weighted sum of squared residuals over all lots, in logs or in hours. In log form every
    ''' predicted average must be positive.
    ''' </summary>
    Private Function ComputeSSE(ByRef SSE As Double _
                                , ByVal Mdl As Integer _
                                , ByVal Coeffs() As Double _
                                , ByVal Offsets() As Double _
                                , Optional ByVal LogForm As Boolean = True) As Boolean


        'initializations 
        Try
            Dim AvgY As Double
            Dim Resid As Double
            SSE = 0.0 'initializations
            For i As Integer = 0 To ICLotData.Length - 1
                If CalcLotAvg(AvgY, Mdl, Coeffs, ICLotData(i).Bgn, ICLotData(i).Ennd, Offsets(i)) = False Then Return False
                'create SSE residual based on the "LogForm" flag value
                If LogForm Then
                    Resid = Math.Log(ICLotData(i).AvgHrs) - Math.Log(AvgY)
                Else
                    Resid = ICLotData(i).AvgHrs - AvgY
                End If
                SSE += Resid * Resid * ICLotData(i).Wt
            Next i
            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ComputeSSE")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the weighted normal equations J'J, with J'r in column iParms. Row i of J is sqrt(Wt)
    ''' times the parameter derivatives. The residual is the observed value minus Deriv(iParms),
    ''' which each ParmsDeriv routine fills with the model's prediction on the same scale (log
    ''' average, or hours for models 5 and 6).
    ''' </summary>
    Private Function ComputeBijMatrix(ByVal Mdl As Integer _
                                        , ByVal iParms As Integer _
                                        , ByVal U() As Double _
                                        , ByVal X() As Double _
                                        , ByRef B(,) As Double _
                                        , ByRef Bii() As Double _
                                        , ByVal LogForm As Boolean _
                                        , ByRef ierr As Integer) As Boolean

        'initializations
        Try
            ' Deriv needs iParms + 1 slots: iParms partial derivatives followed by the prediction.
            Dim Deriv(iParms) As Double
            Dim A(ICLotData.Length - 1, iParms) As Double
            Dim W As Double
            Dim W2 As Double
            For i As Integer = 0 To ICLotData.Length - 1
                If DerivativeOfParms(Deriv, Mdl, U, ICLotData(i).Bgn, ICLotData(i).Ennd, X(i)) = False Then Return False
                W = Math.Sqrt(ICLotData(i).Wt)
                For j As Integer = 0 To iParms - 1 'initialize residual vector to negative value of function
                    A(i, j) = W * Deriv(j)
                Next j
                If LogForm Then
                    W2 = Math.Log(ICLotData(i).AvgHrs) 'create "residual" based on whether "LogForm" is used
                Else
                    W2 = ICLotData(i).AvgHrs 'create "residual" based on whether "LogForm" is NOT used
                End If
                'initialize J-th column (differentiating function with respect to Uj
                A(i, iParms) = W * (W2 - Deriv(iParms))
            Next i
            'calculate bji=aji for j=i, salculate Bji=aji*aij for j is not equal i. Also
            'if Bii(J) (maximum value is(J,J)) is zero, set IERR=J and RETURN
            For J As Integer = 0 To iParms - 1
                For K As Integer = 0 To iParms
                    B(J, K) = 0.0
                    For I As Integer = 0 To ICLotData.Length - 1
                        B(J, K) += A(I, J) * A(I, K)
                    Next
                    B(K, J) = B(J, K)
                Next
                Bii(J) = B(J, J)
                ' A zero diagonal means the parameter has no effect on any lot. Its 1-based index
                ' is reported through ierr, and the scaling below is skipped because it would
                ' divide by zero.
                If Bii(J) = 0.0 Then
                    ierr = J + 1
                End If
            Next J
            If Not ierr > 0 Then
                ' Scales the matrix to unit diagonal (correlation form) by dividing each entry by
                ' sqrt(Bii(J)·Bii(K)). Example: diagonals 4 and 9 divide their cross term by 6.
                ' ComputeStepSize undoes this scaling on the result.
                For J As Integer = 0 To iParms - 1
                    For K As Integer = 0 To iParms - 1
                        B(J, K) /= Math.Sqrt(Bii(J))
                        B(J, K) /= Math.Sqrt(Bii(K))
                    Next
                    B(J, iParms) /= Math.Sqrt(Bii(J))
                Next
            End If

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ComputeBijMatrix")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Solves (B + Lda·I)·x = g by a Gauss-Jordan sweep on the scaled system, then divides by
    ''' sqrt(Bii) to return steps in the parameters' own units. A zero pivot sets iErr to its index
    ''' plus 2, and that column is skipped.
    ''' </summary>
    Private Function ComputeStepSize(ByRef Stp() As Double _
                                        , ByVal Mdl As Integer _
                                        , ByVal iParms As Integer _
                                        , ByVal Eps2 As Double _
                                        , ByVal Lda As Double _
                                        , ByVal B(,) As Double _
                                        , ByVal Bii() As Double _
                                        , ByVal U() As Double _
                                        , ByRef iErr As Integer) As Boolean

        Try
            Dim i, j, K As Integer
            Dim Bwk As Double
            Dim A(iParms, iParms) As Double 'Work Array
            'compute the parms increments and iteration and return result in the STP vector
            For i = 0 To iParms - 1
                For K = 0 To iParms - 1
                    A(i, K) = B(i, K)
                Next
                A(i, i) += Lda
                A(i, iParms) = B(i, iParms)
            Next
            'Sweep the matrix Bji
            For j = 0 To iParms - 1
                Bwk = A(j, j)
                If Bwk = 0.0 Then
                    iErr = j + 2
                Else
                    For K = 0 To iParms
                        A(j, K) /= Bwk  'finish the divide by Bkk
                    Next
                    For i = 0 To iParms - 1
                        If (i <> j) Then
                            Bwk = A(i, j)
                            For K = 0 To iParms
                                A(i, K) -= Bwk * A(j, K)
                            Next
                        End If
                    Next
                End If
            Next j

            For i = 0 To iParms - 1
                Stp(i) = A(i, iParms) / Math.Sqrt(Bii(i))
            Next i

            'find Stp(1) and correct its value per Hartley's algorithm.
            If U(0) + Stp(0) < Eps2 Then Stp(0) = Eps2 - U(0)

            'Now find Stp(3) and correct it's estimate value per hartley's algorithm.
            'Arith. deriv based fixed break point q/ decaying yld.
            Select Case Mdl
                ' For these models Coeff(2) is kept above the same floor. For model 4 it is also
                ' kept below BrkPnt - Eps2, because lots after the break are evaluated at units F
                ' - C, which must stay above zero.
                Case 3, 4, 8, 10, 12, 14, 15, 16, 18, 19, 20
                    If U(2) + Stp(2) < Eps2 Then Stp(2) = Eps2 - U(2)
                    'Model#4
                    If Mdl = 4 Then
                        If U(2) + Stp(2) > ICStats(Mdl).BrkPnt - Eps2 Then Stp(2) = (ICStats(Mdl).BrkPnt - Eps2 - U(2))
                    End If
            End Select
            'find Step(3) and correct it's value per Hartley's algorithm.
            Select Case Mdl
                Case 16, 20
                    If U(3) + Stp(3) < Eps2 Then Stp(3) = Eps2 - U(3)
            End Select

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ComputeStep")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills Deriv with the partial derivatives of the prediction, followed by the prediction
    ''' itself in the last slot. An unknown model returns False.
    ''' </summary>
    Private Function DerivativeOfParms(ByRef Deriv() As Double _
                                       , ByVal Mdl As Integer _
                                       , ByVal Coeff() As Double _
                                       , ByVal F As Double _
                                       , ByVal L As Double _
                                       , ByVal Offset As Double) As Boolean

        ' Derivative evaluation of model parameters
        Try
            Select Case Mdl
                Case 1 'Crawford model
                    If ParmsDeriv_Mdl1(Deriv, Coeff, F, L) = False Then Return False
                Case 2 'decaying yield model
                    If ParmsDeriv_Mdl2(Deriv, Coeff, F, L) = False Then Return False
                Case 3 'original S-R model
                    If ParmsDeriv_Mdl3(Deriv, Coeff, F, L) = False Then Return False
                Case 4 'fixed knee point model
                    If ParmsDeriv_Mdl4(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 5
                    If ParmsDeriv_Mdl5(Deriv, Coeff, F, L) = False Then Return False
                Case 6
                    If ParmsDeriv_Mdl6(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 7 'Ritz/Thompson model
                    If ParmsDeriv_Mdl7(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 8 'modified Ritz/Thompson
                    If ParmsDeriv_Mdl8(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 9
                    If ParmsDeriv_Mdl9(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 10
                    If ParmsDeriv_Mdl10(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 11
                    If ParmsDeriv_Mdl11(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 12
                    If ParmsDeriv_Mdl12(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 13
                    If ParmsDeriv_Mdl13(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 14
                    If ParmsDeriv_Mdl14(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 15
                    If ParmsDeriv_Mdl15(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 16
                    If ParmsDeriv_Mdl16(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 17
                    If ParmsDeriv_Mdl17(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 18
                    If ParmsDeriv_Mdl18(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 19
                    If ParmsDeriv_Mdl19(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case 20
                    If ParmsDeriv_Mdl20(Deriv, Coeff, F, L, Offset) = False Then Return False
                Case Else
                    Return False
            End Select

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "DerivativeOfParms")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Derivatives for the cumulative-average model. Cumulative totals at fractional units are
    ''' interpolated linearly between neighbouring whole units; L = 3.5 gives 0.5·3^(B+1) +
    ''' 0.5·4^(B+1). The FI &gt; 0 test keeps Log(0) out of the lower bound.
    ''' </summary>
    Private Function ParmsDeriv_Mdl1(ByRef Deriv() As Double _
                                    , ByVal Coeff() As Double _
                                    , ByVal F As Double _
                                    , ByVal L As Double) As Boolean

        'ParmsDeriv for the Crawford method (Mdl 1)

        Try
            'Redefine coefficients
            Dim c As Double
            Dim B1 As Double = Coeff(1) + 1.0  'bug fix 06/28/11
            Dim FI As Double = Int(F)
            Dim LI As Double = Int(L)
            Dim Fplus As Double = F - FI
            Dim Lplus As Double = L - LI

            c = (1.0 - Lplus) * LI ^ B1
            Deriv(1) = c * Math.Log(LI) 'eventually have to divide Deriv(1) by LotTotal

            If FI > 0.0 Then
                Dim dnom As Double = (1.0 - Fplus) * FI ^ B1
                c -= dnom
                Deriv(1) -= dnom * Math.Log(FI)
            End If

            If Lplus > 0.0 Then
                Dim dnom As Double = Lplus * (LI + 1.0) ^ B1
                c += dnom
                Deriv(1) += dnom * Math.Log(LI + 1.0)
            End If

            If Fplus > 0.0 Then
                Dim dnom As Double = Fplus * (FI + 1.0) ^ B1
                c -= dnom
                Deriv(1) -= dnom * Math.Log(FI + 1.0)
            End If
            'Derivative of the Intercept term a
            Deriv(0) = 1.0 / Coeff(0)
            'Complete the Deriv(1) value
            Deriv(1) /= c
            'Now Compute Deriv(2), wrt to coefficient Beta
            Deriv(2) = Math.Log(Coeff(0) * c) - Math.Log(L - F)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl1")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Log form: the A derivative is 1/A, the B derivative is d(lot total)/dB divided by the lot
    ''' total, and the last slot is the predicted log average.
    ''' </summary>
    Private Function ParmsDeriv_Mdl2(ByRef Deriv() As Double _
                                     , ByVal Coeff() As Double _
                                     , ByVal F As Double _
                                     , ByVal L As Double) As Boolean

        'ParmsDeriv for Decaying yield Model (Mdl 2)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)

            'Derivative of the Intercept term a
            Deriv(0) = 1.0 / Coeff(0)
            'Now Compute Deriv(1)
            Deriv(1) = Total / LotTot
            'Now Compute Deriv(2), wrt to coefficient Beta
            Deriv(2) = Math.Log(Coeff(0) * LotTot) - Math.Log(L - F)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl2")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl3(ByRef Deriv() As Double _
                                     , ByVal Coeff() As Double _
                                     , ByVal F As Double _
                                     , ByVal L As Double) As Boolean

        'ParmsDeriv for original Stanton-Rutherford Model (Mdl 3)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F + Coeff(2), L + Coeff(2))
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F + Coeff(2), L + Coeff(2))
            ' Shifting units by C gives d/dC of Σ(x+C)^B = B·Σ(x+C)^(B-1), which is why the total
            ' is evaluated at slope B - 1.
            Dim TotalC As Double = Coeff(1) * LotTotal_Scaled(Coeff(1) - 1.0, F + Coeff(2), L + Coeff(2))

            'Derivative of the Intercept term a
            Deriv(0) = 1.0 / Coeff(0)
            'Now Compute Deriv(1)
            Deriv(1) = Total / LotTot
            Deriv(2) = TotalC / LotTot
            'Now Compute Deriv(3), wrt to coefficient Beta
            Deriv(3) = Math.Log(Coeff(0) * LotTot) - Math.Log(L - F)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl3")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl4(ByRef Deriv() As Double _
                                     , ByVal Coeff() As Double _
                                     , ByVal F As Double _
                                     , ByVal L As Double _
                                     , ByVal Offset As Double) As Boolean

        'ParmsDeriv for fixed break point Stanton-Rutherford Model (Mdl 4)

        Try
            Dim LotTot As Double
            Dim Total As Double
            Dim TotalC As Double
            ' Lots before the break do not use C, so its derivative is 0 there. After the break,
            ' units are shifted down by C, which flips the sign.
            If Offset = 0.0 Then
                LotTot = LotTotal_Scaled(Coeff(1), F, L)
                Total = ScaledLotTotDeriv(Coeff(1), F, L)
                TotalC = 0.0
            Else
                LotTot = LotTotal_Scaled(Coeff(1), F - Coeff(2), L - Coeff(2))
                Total = ScaledLotTotDeriv(Coeff(1), F - Coeff(2), L - Coeff(2))
                TotalC = -Coeff(1) * LotTotal_Scaled(Coeff(1) - 1.0, F - Coeff(2), L - Coeff(2))
            End If

            'Derivative of the Intercept term a
            Deriv(0) = 1.0 / Coeff(0)
            'Now Compute Deriv(1)
            Deriv(1) = Total / LotTot
            Deriv(2) = TotalC / LotTot
            'Now Compute Deriv(3), wrt to coefficient Beta
            Deriv(3) = Math.Log(Coeff(0) * LotTot) - Math.Log(L - F)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl4")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl5(ByRef Deriv() As Double _
                                     , ByVal Coeff() As Double _
                                     , ByVal F As Double _
                                     , ByVal L As Double) As Boolean

        'ParmsDeriv for model 5 = PRODUCTION MEAN LOT CURVE (Mdl 5)

        Try
            ' Hours form for model 5: the prediction is A·T/N, and the derivatives are of the
            ' average itself, not its log.
            Dim Lot As Double = L - F
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)

            'Now Compute Deriv(1)
            Deriv(0) = LotTot / Lot
            Deriv(1) = Coeff(0) * ScaledLotTotDeriv(Coeff(1), F, L) / Lot
            Deriv(2) = Coeff(0) * LotTot / Lot

            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl5")
            Return False
        End Try

    End Function


    Private Function ParmsDeriv_Mdl6(ByRef Deriv() As Double _
                                     , ByVal Coeff() As Double _
                                     , ByVal F As Double _
                                     , ByVal L As Double _
                                     , ByVal Offset As Double) As Boolean

        'ParmsDeriv for model 6 = PRODUCTION/PREPRODUCTION MEAN LOT CURVE (Mdl 6)

        Try
            'initialize local variables
            Dim Lot As Double = L - F
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)

            'Now Compute Deriv(1)
            Deriv(0) = LotTot / Lot
            Deriv(1) = Coeff(0) * ScaledLotTotDeriv(Coeff(1), F, L) / Lot
            'two parameters in this part that are evaluated at Offset values
            Deriv(2) = Offset / Lot
            Deriv(3) = (Coeff(0) * LotTot + Coeff(2) * Offset) / Lot

            Return True
        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl6")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl7(ByRef Deriv() As Double _
                                   , ByVal Coeff() As Double _
                                   , ByVal F As Double _
                                   , ByVal L As Double _
                                   , ByVal Offset As Double) As Boolean

        'ParmsDeriv for Ritz/Thompson model (Improvement 7)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim ldf As Double = L - F 'lot intervals

            'Derivative of the Intercept term a
            Deriv(0) = 1.0 / Coeff(0)
            'Now Compute Deriv(1)
            Deriv(1) = ScaledLotTotDeriv(Coeff(1), F, L) / LotTot
            'Then Deriv(2)
            If Offset = 0.0 Then
                ' Slot 2 is read as the prediction only when two parameters are iterated. Coeff(2)
                ' then acts as a fixed multiplier after the break.
                Deriv(2) = Math.Log(Coeff(0) * LotTot / ldf)
            Else
                Deriv(2) = Math.Log(Coeff(0) * Coeff(2) * LotTot / ldf)
            End If

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl7")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl8(ByRef Deriv() As Double _
                                   , ByVal Coeff() As Double _
                                   , ByVal F As Double _
                                   , ByVal L As Double _
                                   , ByVal Offset As Double) As Boolean

        'ParmsDeriv for modified Ritz/Thompson model (Improvement 8)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim ldf As Double = L - F 'lot intervals

            Deriv(1) = ScaledLotTotDeriv(Coeff(1), F, L) / LotTot
            If Offset = 0.0 Then
                Deriv(0) = 1.0 / Coeff(0)
                Deriv(2) = 0.0
                Deriv(3) = Math.Log(Coeff(0) * LotTot / ldf)
            Else
                ' After the break A is replaced by Coeff(2), so A's derivative is 0 there and
                ' Coeff(2)'s is 1/Coeff(2).
                Deriv(0) = 0.0
                Deriv(2) = 1.0 / Coeff(2)
                Deriv(3) = Math.Log(Coeff(2) * LotTot / ldf)
            End If

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl8")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl9(ByRef Deriv() As Double _
                                   , ByVal Coeff() As Double _
                                   , ByVal F As Double _
                                   , ByVal L As Double _
                                   , ByVal Offset As Double) As Boolean

        'ParmsDeriv for the modification for the "single" knee improvement curve (Improvement 9)

        Try
            'Note model 9 is based upon model 2, it directionally, but discontinously adds an additional 
            '   improvement curve starting at "Offset".  This function is similar to Model 7 in this way.
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double
            Dim Ldf As Double = L - F 'lot intervals

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
            Else
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(1), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(1), F - Offset, L - Offset)
                LotTotF = LotTot * Coeff(0) + LotTotC * Coeff(0) * Coeff(2)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot + LotTotC * Coeff(2)
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0) + TotalC * Coeff(0) * Coeff(2)
            End If

            'complete derivative values for parms (0) and (1).
            Deriv(0) /= LotTotF
            ' Dividing each derivative of the total by the total gives derivatives of its log,
            ' which matches the log residuals.
            Deriv(1) /= LotTotF
            'Then Deriv(2)
            Deriv(2) = Math.Log(LotTotF / Ldf)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl9")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl10(ByRef Deriv() As Double _
                                   , ByVal Coeff() As Double _
                                   , ByVal F As Double _
                                   , ByVal L As Double _
                                   , ByVal Offset As Double) As Boolean

        'ParmsDeriv for the modification for the "single" knee improvement curve (Improvement 10)

        Try
            'Note model 10 is based upon model 2, it directionally, but discontinously adds an additional 
            '   improvement curve starting at "Offset".  This function is similar to iModel 8 in this way.
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double = LotTot * Coeff(0)
            Dim Ldf As Double = L - F 'lot intervals

            If Offset = 0.0 Then
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
            Else
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(1), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(1), F - Offset, L - Offset)
                LotTotF += LotTotC * Coeff(2)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                Deriv(1) = Total * Coeff(0) + TotalC * Coeff(2)
                ' Here Coeff(2) is iterated as the second curve's scale, so it gets its own
                ' derivative.
                Deriv(2) = LotTotC
            End If

            'complete derivative values for parms (0), (1) and (2).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF
            'Then Deriv(3)
            Deriv(3) = Math.Log(LotTotF / Ldf)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl10")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl11(ByRef Deriv() As Double _
                                   , ByVal Coeff() As Double _
                                   , ByVal F As Double _
                                   , ByVal L As Double _
                                   , ByVal Offset As Double) As Boolean

        'ParmsDeriv for fixed break-point modification for the "single" knee improvement curve (Improvement 11)

        Try
            'Note model 11 is based upon model 4, it directionally, but discontinously adds an additional 
            '   improvement curve starting at "Offset".  This function is similar to iModel 8 in this way.
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double
            Dim Ldf As Double = L - F 'lot intervals

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
            Else
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(2), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(2), F - Offset, L - Offset)
                LotTotF = LotTot * Coeff(0) + LotTotC * Coeff(0) * Coeff(3)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot + LotTotC * Coeff(3)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = TotalC * Coeff(0) * Coeff(3)
            End If

            'complete derivative values for parms (0), (1) and (2).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF
            'Then Deriv(3)
            Deriv(3) = Math.Log(LotTotF / Ldf)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl11")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl12(ByRef Deriv() As Double _
                                   , ByVal Coeff() As Double _
                                   , ByVal F As Double _
                                   , ByVal L As Double _
                                   , ByVal Offset As Double) As Boolean

        'ParmsDeriv for fixed/fixed knee improvement curve (Improvement 12)

        Try
            'Note model 12 is based upon model 4, it directionally, but discontinously adds an additional 
            '   imprvoement curve starting at "Offset".  This function is similar to iModel 4 in this way.
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                Deriv(0) = LotTot
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
                Deriv(3) = 0.0
            Else
                Deriv(0) = LotTot
                Deriv(1) = Total * Coeff(0)
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(3), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(3), F - Offset, L - Offset)
                LotTotF = LotTot * Coeff(0) + LotTotC * Coeff(2)
                Deriv(2) = LotTotC
                Deriv(3) = TotalC * Coeff(2)
            End If

            'complete derivative values for parms (0) to (3).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF
            Deriv(3) /= LotTotF
            'Then Deriv(4)
            Deriv(4) = Math.Log(LotTotF / (L - F))

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl12")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl13(ByRef Deriv() As Double _
                                  , ByVal Coeff() As Double _
                                  , ByVal F As Double _
                                  , ByVal L As Double _
                                  , ByVal Offset As Double) As Boolean

        'ParmsDeriv for extension of modified Stanton-Rutherford Model (Mdl 13)

        Try
            Dim LotTot0 As Double
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
            Else
                LotTot0 = LotTot * Coeff(0) * Coeff(2)
                Deriv(0) = LotTot * Coeff(2)
                Deriv(1) = Total * Coeff(0) * Coeff(2)
                'using "unit offset" differentiate with respect to "added" % 
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(1), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(1), F - Offset, L - Offset)
                LotTotF = LotTot0 + LotTotC * Coeff(0) * Coeff(3)
                Deriv(0) += LotTotC * Coeff(3)
                Deriv(1) += TotalC * Coeff(0) * Coeff(3)
            End If

            'complete derivative values for parms (0) and (1).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF

            'Now Compute Deriv(2), wrt to coefficient Beta
            Deriv(2) = Math.Log(LotTotF / (L - F))

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl13")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl14(ByRef Deriv() As Double _
                                  , ByVal Coeff() As Double _
                                  , ByVal F As Double _
                                  , ByVal L As Double _
                                  , ByVal Offset As Double) As Boolean

        'ParmsDeriv for extension of modified Stanton-Rutherford Model (Mdl 14)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTot0 As Double = 0.0

            If Offset = 0.0 Then
                LotTot0 = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
            Else
                ' After the break A appears only in the second-curve term, so its derivative comes
                ' from that term alone.
                LotTot0 = LotTot * Coeff(2)
                Deriv(1) = Total * Coeff(2)
                Deriv(2) = LotTot
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(1), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(1), F - Offset, L - Offset)
                LotTot0 += LotTotC * Coeff(0) * Coeff(3)
                Deriv(0) = LotTotC * Coeff(3)
                Deriv(1) += TotalC * Coeff(0) * Coeff(3)
            End If

            'complete derivative values for parms (0) to (2).
            Deriv(0) /= LotTot0
            Deriv(1) /= LotTot0
            Deriv(2) /= LotTot0

            'Now Compute Deriv(3), wrt to coefficient Beta
            Deriv(3) = Math.Log(LotTot0 / (L - F))

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl14")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl15(ByRef Deriv() As Double _
                                  , ByVal Coeff() As Double _
                                  , ByVal F As Double _
                                  , ByVal L As Double _
                                  , ByVal Offset As Double) As Boolean

        'ParmsDeriv for extension of modified Stanton-Rutherford Model (Mdl 15)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
            Else
                LotTotF = LotTot * Coeff(0) * Coeff(3)
                Deriv(0) = LotTot * Coeff(3)
                Deriv(1) = Total * Coeff(0) * Coeff(3)
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(1), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(1), F - Offset, L - Offset)
                LotTotF += LotTotC * Coeff(2)
                Deriv(1) += TotalC * Coeff(2)
                Deriv(2) = LotTotC
            End If

            'complete derivative values for parms (0) to (2).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF

            'Now Compute Deriv(3), wrt to coefficient Beta
            Deriv(3) = Math.Log(LotTotF / (L - F))

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl15")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl16(ByRef Deriv() As Double _
                                  , ByVal Coeff() As Double _
                                  , ByVal F As Double _
                                  , ByVal L As Double _
                                  , ByVal Offset As Double) As Boolean

        'ParmsDeriv for extension of modified Stanton-Rutherford Model (Mdl 16)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
                Deriv(3) = 0.0
            Else
                LotTotF = LotTot * Coeff(2)
                Deriv(0) = 0.0
                Deriv(1) = Total * Coeff(2)
                Deriv(2) = LotTot
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(1), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(1), F - Offset, L - Offset)
                LotTotF += LotTotC * Coeff(3)
                Deriv(1) += TotalC * Coeff(3)
                Deriv(3) = LotTotC
            End If

            'complete derivative values for parms (0) to (3).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF
            Deriv(3) /= LotTotF

            'Now Compute Deriv(4), wrt to coefficient Beta
            Deriv(4) = Math.Log(LotTotF) - Math.Log(L - F)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl16")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl17(ByRef Deriv() As Double _
                                  , ByVal Coeff() As Double _
                                  , ByVal F As Double _
                                  , ByVal L As Double _
                                  , ByVal Offset As Double) As Boolean

        'ParmsDeriv for extension of modified Stanton-Rutherford Model (Mdl 17)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
            Else
                LotTotF = LotTot * Coeff(0) * Coeff(3)
                Deriv(0) = LotTot * Coeff(3)
                Deriv(1) = Total * Coeff(0) * Coeff(3)
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(2), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(2), F - Offset, L - Offset)
                LotTotF += LotTotC * Coeff(0) * Coeff(4)
                Deriv(0) += LotTotC * Coeff(4)
                Deriv(2) = TotalC * Coeff(0) * Coeff(4)
            End If

            'complete derivative values for parms (0) to (2).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF

            'Now Compute Deriv(3), wrt to coefficient Beta
            Deriv(3) = Math.Log(LotTotF / (L - F))

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl17")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl18(ByRef Deriv() As Double _
                                  , ByVal Coeff() As Double _
                                  , ByVal F As Double _
                                  , ByVal L As Double _
                                  , ByVal Offset As Double) As Boolean

        'ParmsDeriv for extension of modified Stanton-Rutherford Model (Mdl 18)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
                Deriv(3) = 0.0
            Else
                LotTotF = LotTot * Coeff(2)
                Deriv(1) = Total * Coeff(2)
                Deriv(2) = LotTot
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(3), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(3), F - Offset, L - Offset)
                LotTotF += LotTotC * Coeff(0) * Coeff(4)
                Deriv(0) = LotTotC * Coeff(4)
                Deriv(3) = TotalC * Coeff(0) * Coeff(4)
            End If

            'complete derivative values for parms (0) to (3).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF
            Deriv(3) /= LotTotF

            'Now Compute Deriv(4), wrt to coefficient Beta
            Deriv(4) = Math.Log(LotTotF / (L - F))

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl18")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl19(ByRef Deriv() As Double _
                                  , ByVal Coeff() As Double _
                                  , ByVal F As Double _
                                  , ByVal L As Double _
                                  , ByVal Offset As Double) As Boolean

        'ParmsDeriv for extension of modified Stanton-Rutherford Model (Mdl 19)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
                Deriv(3) = 0.0
            Else
                LotTotF = LotTot * Coeff(0) * Coeff(4)
                Deriv(0) = LotTot * Coeff(4)
                Deriv(1) = Total * Coeff(0) * Coeff(4)
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(3), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(3), F - Offset, L - Offset)
                LotTotF += LotTotC * Coeff(2)
                Deriv(2) = LotTotC
                Deriv(3) = TotalC * Coeff(2)
            End If

            'complete derivative values for parms (0) to (3).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF
            Deriv(3) /= LotTotF

            'Now Compute Deriv(4), wrt to coefficient Beta
            Deriv(4) = Math.Log(LotTotF / (L - F))

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl19")
            Return False
        End Try

    End Function

    Private Function ParmsDeriv_Mdl20(ByRef Deriv() As Double _
                                  , ByVal Coeff() As Double _
                                  , ByVal F As Double _
                                  , ByVal L As Double _
                                  , ByVal Offset As Double) As Boolean

        'ParmsDeriv for extension of modified Stanton-Rutherford Model (Mdl 20)

        Try
            Dim LotTot As Double = LotTotal_Scaled(Coeff(1), F, L)
            Dim Total As Double = ScaledLotTotDeriv(Coeff(1), F, L)
            Dim LotTotF As Double

            If Offset = 0.0 Then
                LotTotF = LotTot * Coeff(0)
                'Derivative of the Intercept term a
                Deriv(0) = LotTot
                'Now Compute Deriv(1)
                Deriv(1) = Total * Coeff(0)
                Deriv(2) = 0.0
                Deriv(3) = 0.0
                Deriv(4) = 0.0
            Else
                LotTotF = LotTot * Coeff(2)
                Deriv(0) = 0.0
                Deriv(1) = Total * Coeff(2)
                Deriv(2) = LotTot
                Dim LotTotC As Double = LotTotal_Scaled(Coeff(4), F - Offset, L - Offset)
                Dim TotalC As Double = ScaledLotTotDeriv(Coeff(4), F - Offset, L - Offset)
                LotTotF += LotTotC * Coeff(3)
                Deriv(3) = LotTotC
                Deriv(4) = TotalC * Coeff(3)
            End If

            'complete derivative values for parms (0) to (4).
            Deriv(0) /= LotTotF
            Deriv(1) /= LotTotF
            Deriv(2) /= LotTotF
            Deriv(3) /= LotTotF
            Deriv(4) /= LotTotF

            'Now Compute Deriv(5), wrt to coefficient Beta
            Deriv(5) = Math.Log(LotTotF) - Math.Log(L - F)

            Return True

        Catch ex As Exception
            Dim e As String = ex.Message
            Display_Error(e, Err.Number, "ParmsDeriv_Mdl20")
            Return False
        End Try

    End Function

#End Region

#End Region

End Module
