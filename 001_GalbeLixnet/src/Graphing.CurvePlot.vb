Option Explicit On
Option Strict On
Option Infer Off
Imports GalbeLix.net.Module1
Imports GalbeLix.net.modGrfLayout
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices


Partial Module Graphing
#Region " GLOBAL VARIABLE DECLARATIONS "
    'Curve beginning and ending points in
    'dGrfYY vs. dGrfX coordinate system.

#End Region
#Region " PLOT CURVE FUNCTIONS "
    ''' <summary>
    ''' n is the index of the last stored point and is passed back. m is the current upper bound of
    ''' dCrvX and dCrvY. Returns False as soon as no step can be found.
    ''' </summary>
    Private Function MakeCurve(ByVal Mdl As Integer, ByRef n As Integer, ByVal m As Integer, ByVal m_Increment As Integer, ByVal XMin As Double, ByVal XMax As Double) As Boolean
        Dim dXInc As Double
        Dim CrvSeg As CurveSegmenterConstants = Nothing

        Try
            Do
                DoIncrementations(n, m, m_Increment)
                If Not bXDelta(dXInc, Mdl, XMin, XMax, CrvSeg) Then
                    MakeCurve = False
                    Exit Function
                End If
                ' Clamping to XMax makes the last point land exactly on the limit, so the loop
                ' ends there instead of passing it.
                XMin = Math.Min(XMin + dXInc, XMax)
                dCrvX(n) = XMin
                dCrvY(n) = dGrfYY(dCrvX(n), Mdl)
            Loop Until XMin >= XMax

            MakeCurve = True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "MakeCurve")

            MakeCurve = False
        End Try

    End Function
    Private Sub DoIncrementations(ByRef n As Integer, ByRef m As Integer, ByVal mInc As Integer)

        ' n is advanced before the check, so it always indexes the slot about to be written. ReDim
        ' Preserve keeps the earlier points.
        n = n + 1
        If n > m Then
            m += mInc
            ReDim Preserve dCrvX(m), dCrvY(m)
        End If

    End Sub
    Private Function dGrfYY(ByVal dGrfX As Double, ByVal Mdl As Integer) As Double
        Dim dGrfY, dY2 As Double

        ' The curve is never evaluated below dGraphMinX.
        dGrfX = Math.Max(dGrfX, dGraphMinX)

        With ICStats(Mdl)
            Select Case Mdl
                Case Is = 1     'Exponential
                    ' At x <= 1 there is no earlier unit, so the first-unit value A is used.
                    If dGrfX <= 1 Then
                        dGrfY = .A
                    Else
                        ' The unit value is the difference of cumulative totals at x and x-1.
                        ' Example: A=100, B=-0.2, x=2 gives 100*(2^0.8-1^0.8), about 74.1.
                        dGrfY = .A * (Math.Pow(dGrfX, .B + 1) - Math.Pow(dGrfX - 1, .B + 1))
                    End If
                Case Is = 2, Is = 5   'Exp/Log/LogLog
                    dGrfY = .A * Math.Pow(dGrfX, .B)
                Case Is = 3     '3 Par
                    dGrfY = .A * Math.Pow(dGrfX + .C, .B)
                Case Is = 4     'Exp/Log Brkn Crv
                    If dGrfX <= .BrkPnt Then
                        dGrfY = .A * Math.Pow(dGrfX, .B)
                    Else
                        ' Past the break point, x is shifted by C.
                        dGrfY = .A * Math.Pow(dGrfX - .C, .B)
                    End If
                Case Is = 6     'LogLog CVE
                    dGrfY = .A * Math.Pow(dGrfX, .B)
                Case 7 To 20
                    If dGrfX <= .BrkPnt Then
                        dGrfY = .A * Math.Pow(dGrfX, .B)
                    Else
                        dGrfY = .A2 * Math.Pow(dGrfX, .B)
                        ' The third term is added only when A3 is positive.
                        If .A3 > 0 Then
                            If dGrfX = .BrkPnt Then
                                dY2 = .A3
                            Else
                                dY2 = .A3 * Math.Pow(dGrfX - .BrkPnt, .B2)
                            End If
                            dGrfY += dY2
                        End If
                    End If
            End Select
        End With

        Return dGrfY

    End Function
    Private Function bXLimitLo(ByRef XLimitLo As Double, ByVal Mdl As Integer) As Boolean
        Dim YLimitLo As Double

        Try
            ' If the curve at the axis minimum lies above or below the value axis, the start x
            ' moves to where the curve crosses that limit. This keeps the drawn curve inside the
            ' plot.
            XLimitLo = CType(oCht.Axes(XlAxisType.xlCategory), Axis).MinimumScale

            If Not ComputeY(YLimitLo, XLimitLo, Mdl) Then Return False

            With CType(oCht.Axes(XlAxisType.xlValue), Axis)
                If YLimitLo > .MaximumScale Then
                    'Compute what x value would give y value = MaximumScale? 
                    If Not bComputeX(XLimitLo, .MaximumScale, Mdl) Then Return False
                ElseIf YLimitLo < .MinimumScale Then
                    'Compute what x value would give y value = MinimumScale? 
                    If Not bComputeX(XLimitLo, .MinimumScale, Mdl) Then Return False
                End If
            End With

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bXLimitLo")

            Return False
        End Try

    End Function
    Private Function bXLimitHi(ByRef XLimitHi As Double, ByVal Mdl As Integer) As Boolean
        Dim YLimitHi As Double

        Try
            ' Same clamp for the right end of the curve.
            XLimitHi = CType(oCht.Axes(XlAxisType.xlCategory), Axis).MaximumScale

            If Not ComputeY(YLimitHi, XLimitHi, Mdl) Then Return False

            With CType(oCht.Axes(XlAxisType.xlValue), Axis)
                If YLimitHi > .MaximumScale Then
                    'Compute what x value would give y value = MaximumScale? 
                    If Not bComputeX(XLimitHi, .MaximumScale, Mdl) Then Return False
                ElseIf YLimitHi < .MinimumScale Then
                    'Compute what x value would give y value = MinimumScale? 
                    If Not bComputeX(XLimitHi, .MinimumScale, Mdl) Then Return False
                End If
            End With

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bXLimitHi")

            Return False
        End Try

    End Function
    Private Function ComputeY(ByRef ComputedY As Double, ByVal X As Double, ByVal Mdl As Integer) As Boolean

        Try
            ' Math.Pow(0, B) is infinite for negative B, so zero is nudged to 0.001.
            If X = 0 Then X = 0.001
            ComputedY = dGrfYY(X, Mdl)

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ComputeY")

            Return False
        End Try

    End Function
    Private Function bComputeX(ByRef ComputedX As Double, ByVal Y As Double, ByVal Mdl As Integer) As Boolean
        Dim xh, xl, xm, Ym As Double

        Try
            With Eqn
                Select Case Mdl
                    Case Is = 1         'Exponential
                        ' The power inverse serves as the upper bracket. Bisection then runs
                        ' between 1 and it on the unit-value curve, taking y to fall as x grows.
                        ' It stops at relative error 1e-5 or a bracket width of 0.001.
                        xh = Math.Exp((Math.Log(Y) - Math.Log(.A1)) / .B1)
                        If xh <= 1 Then
                            xm = 1
                        Else
                            xl = 1
                            xm = (xl + xh) / 2
                            Ym = dGrfYY(xm, Mdl)
                            Do
                                If Ym < Y Then
                                    xh = xm
                                ElseIf Ym > Y Then
                                    xl = xm
                                Else
                                    ' An exact hit collapses the bracket so the loop ends.
                                    xh = xm : xl = xm
                                End If
                                xm = (xl + xh) / 2
                                Ym = dGrfYY(xm, Mdl)
                            Loop Until ((Math.Abs(Ym - Y) / Y) <= 0.00001) Or (Math.Abs(xh - xl) <= 0.001)
                        End If
                        ComputedX = xm
                    Case 2, 5, 6              'Exp, Log and LogLog
                        ' Inverts y = A1 * x^B1 using Eqn's A1 and B1, not ICStats. Example:
                        ' A1=100, B1=-0.5, y=50 gives exp(ln 0.5 / -0.5) = 4.
                        ComputedX = Math.Exp((Math.Log(Y) - Math.Log(.A1)) / .B1)
                    Case 3          '3 Par
                        ' The 3 Par form measures x from -C, so C is taken back off.
                        ComputedX = Math.Exp((Math.Log(Y) - Math.Log(.A1)) / .B1) - .C
                    Case Is = 4         'Exp/Log Brkn Crv
                        ComputedX = Math.Exp((Math.Log(Y) - Math.Log(.A1)) / .B1)
                    Case 7 To 20        '2 Part Exp. Smooth & Chain
                        ComputedX = Math.Exp((Math.Log(Y) - Math.Log(.A1)) / .B1)
                    Case Else
                        ' An unknown model returns False, so callers stop.
                        Return False
                End Select
            End With

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ComputeX")

            Return False
        End Try

    End Function

    'DESCRIPTION:  This routine is designed to change the value of
    '              XDelta dynamically to accomodate various
    '              data slopes on the x-axis.
    ' PURPOSE:     To return an incremental value for x, given x, 
    '              which achieves a precision for y of "EpsGap". 
    '              This incremental value applies only to the point
    '              given by "X_Anchor" and the function "dGrfYY(x)" 
    '              at model "specification Mdl". 

    ' PARAMETERS:  XDelta = Output that represents the incremental 
    '                      value of X. 
    '              X_Anchor = orginal X value of the point to find the 
    '                      incremental value on.
    '              Xlim = the largest value of X over which to bound
    '                      the search for appropriate increment.
    '              CrvSeg = scaling and increment values kept between calls.
    ' REQUIRES:    Function "dGrfYY(x)" returns a y value associated                  
    '              with a particular x value via it's associated model's
    '              specification Mdl

    Private Function bXDelta(ByRef XDelta As Double, ByVal Mdl As Integer, ByVal X_Anchor As Double, ByRef Xlim As Double,
                             ByRef CrvSeg As CurveSegmenterConstants) As Boolean

        Dim Slope1, Epsilon, Slope2, Slope3 As Double
        Dim Found As Boolean

        Dim EpsLow As Double = 0
        Dim EpsHi As Double = 0
        Dim Y_Anchor, stdY_xyAnchorPEps, PreviousXLow, PreviousXHi, LastXLow, LastXHi As Double
        Dim FarX, stdY_xyFarX As Double
        Dim FarXPEps, stdY_xyFarXPEps As Double
        Dim DeltaXSlope, Gap As Double

        Try
            With CrvSeg
                'Initialize Constants
                If .XInc = 0 Then
                    ' The scalars convert data units to panel pixels. This runs only while XInc is
                    ' zero: on the first call for this CrvSeg, or after a call returned a zero
                    ' step.
                    Dim YPlotRange As Double = Module1.EZQforms.ImpCrvForm.TableLayoutPanel_TabGrf.Height
                    Dim XPlotRange As Double = Module1.EZQforms.ImpCrvForm.TableLayoutPanel_TabGrf.Width
                    Dim DatAreaHite As Double = DatHst.MaxYVal - DatHst.MinYVal
                    Dim DatAreaWid As Double = DatHst.MaxXVal - DatHst.MinXVal

                    .YScalar = YPlotRange / DatAreaHite
                    .XScalar = XPlotRange / DatAreaWid
                    .EpsGap = 0.5

                    '//Establish our initial scope (XInc),
                    '//The scope of the curve area (EpsInc),
                    '//And the incremental change in scope, (EpsX), helping us to determine slope. 

                    .XInc = (Xlim - X_Anchor) / 25
                    ' Example: anchor 1 and Xlim 101 give XInc 4. On a panel 800 wide, EpsInc is
                    ' 0.005 and EpsX is 0.00005.
                    .EpsInc = .XInc / XPlotRange
                    .EpsX = .EpsInc / 100
                End If

                ' Both tests hold only when X_Anchor equals Xlim. The zero step then ends the loop
                ' in MakeCurve.
                If X_Anchor >= Xlim AndAlso X_Anchor <= Xlim Then
                    XDelta = 0
                    Return True
                End If

                'Set up variables
                Y_Anchor = dGrfYY(X_Anchor, Mdl)
                stdY_xyAnchorPEps = dGrfYY(X_Anchor + .EpsInc, Mdl)
                ' Slope1 is a forward difference over EpsInc, the local slope at the anchor.
                Slope1 = (stdY_xyAnchorPEps - Y_Anchor) / .EpsInc

                'Find the upper limit of our DeltaX   
                EpsHi = 0
                EpsLow = 0
                Found = True

                Do
                    FarX = X_Anchor + .XInc
                    stdY_xyFarX = dGrfYY(FarX, Mdl)
                    PreviousXLow = X_Anchor
                    PreviousXHi = FarX
                    Slope2 = (stdY_xyFarX - Y_Anchor) / .XInc

                    If Slope1 > Slope2 Then
                        Epsilon = 1
                    Else
                        Epsilon = -1
                    End If

                    'iteration loop 
                    Do
                        FarXPEps = (PreviousXLow + PreviousXHi) / 2
                        stdY_xyFarXPEps = dGrfYY(FarXPEps, Mdl)
                        stdY_xyAnchorPEps = dGrfYY(FarXPEps + .EpsInc, Mdl)

                        ' Epsilon orients the test so the bisection closes on the point between
                        ' the anchor and FarX where the tangent slope equals the chord slope
                        ' Slope2, whether the curve bends up or down there.
                        DeltaXSlope = Epsilon * ((stdY_xyAnchorPEps - stdY_xyFarXPEps) / .EpsInc - Slope2)

                        If DeltaXSlope > 0 Then
                            PreviousXLow = FarXPEps
                        ElseIf DeltaXSlope < 0 Then
                            PreviousXHi = FarXPEps
                        Else
                            PreviousXLow = FarXPEps
                            PreviousXHi = FarXPEps
                        End If

                        ' Stop when halving no longer moves either bound, which can happen before
                        ' EpsX is reached. LastXLow and LastXHi carry over between outer passes.
                        If LastXLow = PreviousXLow And LastXHi = PreviousXHi Then Exit Do
                        LastXLow = PreviousXLow
                        LastXHi = PreviousXHi
                    Loop Until Math.Abs(PreviousXHi - PreviousXLow) <= .EpsX

                    ' Gap below measures, in plot units, how far this tangent point lies from the
                    ' chord through FarX. That is the widest sag of a straight segment of length
                    ' XInc, so it shows whether the segment still looks like the curve.
                    FarXPEps = (PreviousXLow + PreviousXHi) / 2
                    stdY_xyFarXPEps = dGrfYY(FarXPEps, Mdl)

                    'Check to see if delta X is within an acceptable range. 
                    'if we are producing a table, we want the x values to mark discrete points, however; on a plot we would rather 
                    'have the x value mark a line instead of a point. Below, we want either to find distinct points on the graph or
                    'establish the increment of which to draw approximately straight lines in order to join those points.
                    Slope3 = Slope2 * .YScalar / .XScalar

                    '//Do a little algebra (or a lot really) and find the distance to the nearest line segment using the above slope.
                    Gap = (Math.Abs(stdY_xyFarXPEps * .YScalar _
                                    - Slope3 * FarXPEps * .XScalar _
                                    - (stdY_xyFarX * .YScalar _
                                      - Slope3 * FarX * .XScalar)) _
                                      / Math.Sqrt(Math.Pow(Slope3, 2) + 1))

                    ' EpsGap is 0.5 plot units, so a step is accepted once its segment strays
                    ' about half a unit from the curve. EpsHi keeps the shortest step found too
                    ' long.
                    If Gap > .EpsGap Then               '// This DeltaX is too distant from the previous one so find a closer one.
                        If EpsHi = 0 Then               '// Find the nearest point amongst all points that were too distant.
                            EpsHi = .XInc
                        ElseIf .XInc < EpsHi Then
                            EpsHi = .XInc
                        End If
                        .XInc = (EpsHi + EpsLow) / 2

                    ElseIf Gap < .EpsGap Then           '// This DeltaX is too close to the previous one
                        '//..so use this point as a base.
                        If .XInc > EpsLow Then          '// Find the farthest point amonst all the points
                            EpsLow = .XInc              '//.. which were too close.
                        End If
                        ' EpsHi stays zero until some step has proved too long, so the step
                        ' doubles until one does. After that, each retry bisects between EpsLow
                        ' and EpsHi.
                        If EpsHi < .XInc Then
                            .XInc *= 2
                        Else
                            .XInc = (EpsHi + EpsLow) / 2
                        End If
                    Else
                        ' An exact match ends the search at once.
                        Found = False
                        EpsLow = .XInc                  '// We found an acceptable incremental value of X
                    End If

                Loop While Found And Math.Abs(EpsHi - EpsLow) > .EpsInc

                ' The result is EpsLow, the longest step seen that stays within EpsGap. It is also
                ' kept in XInc as the first guess for the next point.
                XDelta = EpsLow
                .XInc = XDelta
            End With
            bXDelta = True

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "bXDelta")

            Return False
        End Try

    End Function

    Public Sub ShowDataRange()

        Try
            If Not IsNothing(Module1.EZQforms.GraphOptions) Then
                ' The module flag follows the checkbox, and the data range series is added or
                ' removed by name. Nothing happens when the options form does not exist.
                GraphOptions.bDataRange = Module1.EZQforms.GraphOptions.chkDataRng.CheckState = CheckState.Checked

                If GraphOptions.bDataRange Then
                    GenerateDataRangeSeries()
                Else
                    RemoveSeries(DatRng.sName)
                End If
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowDataRange")
        End Try

    End Sub
#End Region

End Module
