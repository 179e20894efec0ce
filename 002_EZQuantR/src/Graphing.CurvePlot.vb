Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Partial Module Graphing

    Private Function bXLimitLo(ByRef XLimitLo As Double) As Boolean

        Dim bRet As Boolean
        Dim YLimitLo As Double
        Dim YAxis As Excel.Axis

        bRet = True

        Try

            ' XLimitLo is overwritten here even if a later step fails.
            XLimitLo = CType(GrfHost.Chart.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis).MinimumScale

            If Not bComputeY(YLimitLo, XLimitLo) Then
                bRet = False
                GoTo CleanUp
            End If

            YAxis = CType(GrfHost.Chart.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            ' A curve leaving the value axis range at the left edge is cut where it crosses that
            ' axis limit, so plotting starts inside the chart.
            If YLimitLo > YAxis.MaximumScale Then
                If Not bComputeX(XLimitLo, YAxis.MaximumScale) Then
                    bRet = False
                    GoTo CleanUp
                End If
            ElseIf YLimitLo < YAxis.MinimumScale Then
                If Not bComputeX(XLimitLo,
                                  YAxis.MinimumScale) Then
                    bRet = False
                    GoTo CleanUp
                End If
            End If

        Catch

            bRet = False

            Display_Error(Err.Description, Err.Number, "bXLimitLo")

        End Try

CleanUp:

        bXLimitLo = bRet

    End Function

    Private Function bXLimitHi(ByRef XLimitHi As Double) As Boolean

        Dim bRet As Boolean
        Dim YLimitHi As Double
        Dim YAxis As Excel.Axis

        bRet = True

        Try

            XLimitHi = CType(GrfHost.Chart.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis).MaximumScale

            If Not bComputeY(YLimitHi, XLimitHi) Then
                bRet = False
                GoTo CleanUp
            End If

            YAxis = CType(GrfHost.Chart.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            ' The right edge is clipped the same way, against whichever value axis limit the curve
            ' exceeds.
            If YLimitHi > YAxis.MaximumScale Then
                If Not bComputeX(XLimitHi, YAxis.MaximumScale) Then
                    bRet = False
                    GoTo CleanUp
                End If
            ElseIf YLimitHi < YAxis.MinimumScale Then
                If Not bComputeX(XLimitHi, YAxis.MinimumScale) Then
                    bRet = False
                    GoTo CleanUp
                End If
            End If

        Catch

            bRet = False

            Display_Error(Err.Description, Err.Number, "bXLimitHi")

        End Try

CleanUp:
        bXLimitHi = bRet

    End Function

    Private Function bComputeY(ByRef ComputeY As Double, ByVal X As Double) As Boolean

        Try

            With Eqn

                ' An iType other than 1 to 3 leaves ComputeY unchanged and still returns True.
                Select Case .iType
                    Case 1          ' Linear Y = aX + b
                        '           a = Bb, b = Aa

                        ComputeY = .Aa + X * .Bb

                    Case 2          ' Exponential   Y = a * b ^ X
                        '           b is mult. term, so b = exp(Bb), a = Aa or exp(Aa)

                        If .bA_is_log Then
                            ' This equals Exp(Aa) * Bb ^ X, with Aa stored as a logarithm.
                            ComputeY = Math.Exp(.Aa + Math.Log(.Bb) * X)
                        Else
                            ComputeY = .Aa * (.Bb) ^ X
                        End If

                    Case 3          ' Logorithmic Y = a * X ^ b
                        '           b is exponent, so a = exp(Aa) or Aa, b = Bb

                        If X < 0.001 Then X = 0.001
                        ' X was clamped to 0.001 just above, so Log(X) and X ^ Bb stay defined at
                        ' zero or negative X.
                        If .bA_is_log Then
                            ComputeY = Math.Exp(.Aa + Math.Log(X) * .Bb)
                        Else
                            ComputeY = .Aa * X ^ .Bb
                        End If

                End Select

                bComputeY = True

            End With

        Catch ex As Exception

            Display_Error(ex.Message, Err.Number, "bComputeY")

            bComputeY = False

        End Try

    End Function

    Private Function bComputeX(ByRef ComputeX As Double, ByRef y As Double) As Boolean

        Try

            With Eqn

                Select Case .iType
                    ' For example, with Aa 2, Bb 3 and y 11 the linear inverse gives X 3.
                    Case 1          ' Linear Y = aX + b
                        '           a = Bb, b = Aa

                        ComputeX = (y - .Aa) / .Bb

                    Case 2          ' Exponential   Y = a * b ^ X
                        '           b is mult. term, so b = exp(Bb), a = Aa or exp(Aa)

                        If .bA_is_log Then
                            ' This inverts the exponential form as X = (ln y - ln a) / ln b.
                            ComputeX = (Math.Log(y) - .Aa) / Math.Log(.Bb)
                        Else
                            ComputeX = (Math.Log(y) - Math.Log(.Aa)) / Math.Log(.Bb)
                        End If

                    Case 3          ' Logorithmic Y = a * X ^ b
                        '           b is exponent, so a = exp(Aa) or Aa, b = Bb

                        If .bA_is_log Then
                            ComputeX = Math.Exp((Math.Log(y) - .Aa) / .Bb)
                        Else
                            ComputeX = Math.Exp((Math.Log(y) - Math.Log(.Aa)) / .Bb)
                        End If

                End Select

                ' Double arithmetic gives Infinity or NaN for division by zero or the Log of a
                ' non-positive y instead of throwing, so True does not promise a finite X.
                bComputeX = True

            End With

        Catch ex As Exception

            Display_Error(ex.Message,
                          Err.Number, "bComputeX")

            bComputeX = False

        End Try

    End Function

    Private Function bXDelta(ByRef XDelta As Double, ByVal X_Anchor As Double, ByRef Xlim As Double, ByRef CrvSeg As CurveSegmenterConstants) As Boolean

        Dim y_at_anchor As Double
        Dim Y_at_Increment As Double
        Dim Y_Slope As Double
        Dim Exact_Y_Slope As Double
        Dim inc_sign As Double
        Dim beyond_tol As Boolean
        Dim X_next As Double
        Dim Y_next As Double
        Dim X_low As Double
        Dim X_high As Double
        Dim X_mid As Double
        Dim Y_mid As Double
        Dim Y_slope_test As Double
        Dim Scaled_Slope As Double
        Dim Dist_to_line As Double
        Dim xdelta_low As Double
        Dim xdelta_hi As Double

        ' The setup below runs only while CrvSeg.XInc is zero, which is before the first call. For
        ' example, a span of 50 and a panel width of 500 give XInc 2, EpsInc 0.004 and EpsX
        ' 0.00004.
        Try

            'set up gobal variables later used during integration process
            'Set up initial global variables used during process if first time
            If CrvSeg.XInc = 0 Then
                'Max allowable gap (pixels) =0.5 to prevent gaps
                'get location of ZO & Scale factor from graph size to pixels
                Dim chartHt As Double = EZQforms.RegressForm.TableLayoutPanel_TabGrf.Height
                Dim chartWid As Double = EZQforms.RegressForm.TableLayoutPanel_TabGrf.Width
                Dim DYval As Double = DatHst.MaxYVal - DatHst.MinYVal
                Dim DXval As Double = DatHst.MaxXVal - DatHst.MinXVal
                ' These are pixels per data unit on each axis, taken from the panel size over the
                ' data history range.
                CrvSeg.YScalar = chartHt / DYval
                CrvSeg.XScalar = chartWid / DXval
                CrvSeg.EpsGap = 0.5
                CrvSeg.XInc = (Xlim - X_Anchor) / 25
                CrvSeg.EpsInc = CrvSeg.XInc / chartWid
                CrvSeg.EpsX = CrvSeg.EpsInc / 100
            End If

            ' A zero-length interval returns a step of 0 after setup, and XInc then stays 0, so
            ' setup repeats on the next call.
            If X_Anchor = Xlim Then
                XDelta = 0
                bXDelta = True
                GoTo CleanUp
            End If

            bComputeY(y_at_anchor, X_Anchor)
            bComputeY(Y_at_Increment, X_Anchor + CrvSeg.EpsInc)
            ' A forward difference over EpsInc approximates the tangent slope at the anchor.
            Exact_Y_Slope = (Y_at_Increment - y_at_anchor) / CrvSeg.EpsInc

            'X limit low is closest to anchor
            xdelta_low = 0
            'X limit hi is furthest from anchor
            'Initially assume slope is at an extreme
            xdelta_hi = 0
            beyond_tol = True
            Do

                ''Set up Test FX using DX delta to compute direction of slope
                ''if slope at this X is > slope at DX then inc_sign=1 else inc_sign=-1


                X_next = X_Anchor + CrvSeg.XInc

                bComputeY(Y_next, X_next)
                'Set the bounds as own variables to use as test variables without affecting X_next
                X_low = X_Anchor
                X_high = X_next

                Y_Slope = (Y_next - y_at_anchor) / CrvSeg.XInc
                ' When the tangent slope at the anchor exceeds the chord slope, the local slope
                ' falls across the step, so inc_sign flips the test to keep the bisection moving
                ' toward the point where local slope equals chord slope.
                If Exact_Y_Slope > Y_Slope Then
                    inc_sign = 1
                Else
                    inc_sign = -1
                End If

                'start estimate at midpoint between ends
                Do
                    'Find mid point each cycle until low to hi X is smaller than tolerance
                    X_mid = (X_low + X_high) / 2
                    bComputeY(Y_mid, X_mid)
                    bComputeY(Y_at_Increment, X_mid + CrvSeg.EpsInc)
                    ' A positive value means the local slope at X_mid is still on the anchor side
                    ' of the chord slope, so the search narrows within EpsX to the point of
                    ' greatest deviation from the chord.
                    Y_slope_test = inc_sign * ((Y_at_Increment - Y_mid) / CrvSeg.EpsInc - Y_Slope)

                    If Y_slope_test > 0 Then
                        X_low = X_mid

                    ElseIf Y_slope_test < 0 Then
                        X_high = X_mid
                    Else
                        'direction = 0 therefore at point of extreme slope
                        X_low = X_mid
                        X_high = X_mid
                    End If
                Loop While Math.Abs(X_high - X_low) > CrvSeg.EpsX
                'Compare Scaled orthog dist from slope extension to distance from unscaled increment

                ' find difference between slope extension from inc point and actual y at end of increment
                X_mid = (X_low + X_high) / 2
                bComputeY(Y_mid, X_mid)
                Scaled_Slope = Y_Slope * CrvSeg.YScalar / CrvSeg.XScalar
                ' This is the perpendicular distance from the curve at X_mid to the chord through
                ' the step end, in scaled coordinates so both axes count as screen pixels.
                Dist_to_line = Math.Abs((Y_mid * CrvSeg.YScalar - Scaled_Slope * X_mid * CrvSeg.XScalar) - (Y_next * CrvSeg.YScalar - Scaled_Slope * X_next * CrvSeg.XScalar)) / Math.Sqrt(Scaled_Slope ^ 2 + 1)
                ' Over the 0.5 pixel gap the step shrinks toward the smallest failing step, and
                ' under it the step doubles until a failing step is found, then bisects between
                ' the bounds.
                If Dist_to_line > CrvSeg.EpsGap Then
                    If xdelta_hi = 0 Then
                        'no previous, inc. to greater than initial then new max
                        xdelta_hi = CrvSeg.XInc
                    Else
                        If CrvSeg.XInc < xdelta_hi Then
                            xdelta_hi = CrvSeg.XInc
                        End If
                    End If
                    CrvSeg.XInc = (xdelta_hi + xdelta_low) / 2 'get average between max and min
                ElseIf Dist_to_line < CrvSeg.EpsGap Then

                    If CrvSeg.XInc > xdelta_low Then
                        'Previous is less than this one so increase min
                        xdelta_low = CrvSeg.XInc
                    End If

                    If xdelta_hi >= CrvSeg.XInc Then
                        'increment lies between max and min
                        CrvSeg.XInc = (xdelta_hi + xdelta_low) / 2 'get average between max and min
                    ElseIf CrvSeg.XInc >= Xlim - X_Anchor Then
                        'step already reaches the X limit, so stop there
                        xdelta_low = Xlim - X_Anchor
                        beyond_tol = False
                    Else
                        CrvSeg.XInc = Math.Min(CrvSeg.XInc * 2, Xlim - X_Anchor)
                    End If
                Else
                    ' A distance exactly on the gap ends the search with this step as the result.
                    beyond_tol = False
                    xdelta_low = CrvSeg.XInc
                End If

            Loop While beyond_tol And Math.Abs(xdelta_hi - xdelta_low) > CrvSeg.EpsInc

            ' xdelta_low is the largest step found to stay within the gap, and keeping it in XInc
            ' makes it the first guess for the next call.
            XDelta = xdelta_low
            CrvSeg.XInc = XDelta

            bXDelta = True

        Catch ex As Exception

            Display_Error(Err.Description, Err.Number, "bXDelta")

            bXDelta = False

        End Try

CleanUp:

    End Function

    Public Sub ShowDataRange()

        Try

            If IsNothing(EZQforms.GraphOptions) Then Exit Sub

            ' The module GraphOptions holds the setting, while EZQforms.GraphOptions is the
            ' options form whose checkbox supplies it; the early exit when that form is absent
            ' leaves the series untouched.
            GraphOptions.bDataRange = EZQforms.GraphOptions.chkDataRng.CheckState = CheckState.Checked

            If GraphOptions.bDataRange Then
                GenerateDataRangeSeries()
            Else
                ' Hiding removes the series by its name, DatRng.sName.
                RemoveSeries(DatRng.sName)
            End If

        Catch ex As Exception

            Call Display_Error(ex.Message, Err.Number, "ShowDataRange")

        End Try

    End Sub

End Module
