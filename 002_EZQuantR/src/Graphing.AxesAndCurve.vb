' Copies chart settings from the graph options form, when it is open, into GraphOptions and
' applies them to the primary X (category) and Y (value) axes of GrfHost.Chart. It also writes
' data series into column pairs on GrfHost.WkSht, with Y in the named column and X in the next
' one, and then adds each series to the chart. bGetSeries_Proj and bGetSeries_Prop copy stored
' point arrays and widen caller-supplied min/max bounds. bGenerateSeries_Crv samples the fitted
' equation between the X limits. bScaleAxis picks rounded axis limits and a major unit by trying
' several division counts near nIncPref through ComputeIncrement. Each routine catches its own
' errors, reports them through Display_Error, and the Boolean functions then return False.
Option Explicit On
Imports Microsoft.Office.Interop

Partial Module Graphing

#Region "Structures"

    '====================================================================
    'Coordinate Data for graphing
    '====================================================================
    '===================================================================

    'General purpose
#End Region


    Friend Sub XAxisTitleHandler()
        'Set the X axis title options in the Graphing options form

        Try
            Dim oAxis As Excel.Axis


            If FormExists(EZQforms.GraphOptions) Then
                GraphOptions.bXAxisTitle = (EZQforms.GraphOptions.chkAxisLbl_X.CheckState = CheckState.Checked)
                GraphOptions.sXAxisTitle = sCleanOutCarriageCtrls( _
                    EZQforms.GraphOptions.txtTitle_X.Text.Trim, Chr(182).ToString)
            End If

            ' The xlCategory primary axis is the horizontal X axis of this chart.
            oAxis = DirectCast(GrfHost.Chart.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            oAxis.HasTitle = GraphOptions.bXAxisTitle
            ' The caption and font are set only after HasTitle is true, because the axis has no
            ' title object to format until then.
            If oAxis.HasTitle Then
                oAxis.AxisTitle.Caption = Replace(GraphOptions.sXAxisTitle, Chr(182).ToString, Chr(13).ToString)
                oAxis.AxisTitle.Font.Name = "Arial"
                oAxis.AxisTitle.Font.Size = 15
                oAxis.AxisTitle.Font.Bold = True
            End If
            ' Drops the COM axis reference once the title is set.
            oAxis = Nothing

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "XAxisTitleHandler")
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as XAxisTitleHandler, but applied to the primary xlValue (Y) axis, using the Y
    ''' checkbox, Y text and the GraphOptions Y fields.
    ''' </summary>
    Friend Sub YAxisTitleHandler()
        'Set the Y axis title options in the Graphing options form

        Try
            Dim oAxis As Excel.Axis
            If FormExists(EZQforms.GraphOptions) Then
                GraphOptions.bYAxisTitle = (EZQforms.GraphOptions.chkAxisLbl_Y.CheckState = CheckState.Checked)
                GraphOptions.sYAxisTitle = sCleanOutCarriageCtrls( _
                    EZQforms.GraphOptions.txtTitle_Y.Text.Trim, Chr(182).ToString)
            End If

            oAxis = DirectCast(GrfHost.Chart.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            oAxis.HasTitle = GraphOptions.bYAxisTitle
            If oAxis.HasTitle Then
                oAxis.AxisTitle.Caption = Replace(GraphOptions.sYAxisTitle, Chr(182).ToString, Chr(13).ToString)
                oAxis.AxisTitle.Font.Name = "Arial"
                oAxis.AxisTitle.Font.Size = 15
                oAxis.AxisTitle.Font.Bold = True
            End If
            oAxis = Nothing

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "YAxisTitleHandler")
        End Try
    End Sub

    ''' <summary>
    ''' iD 1 means the major-gridline checkbox was read and iD 2 the minor one; any other value
    ''' skips the form and only reapplies the colours. Turning major gridlines off also clears and
    ''' disables the minor checkbox, so minor lines cannot show without major ones.
    ''' </summary>
    Friend Sub GridlineHandler(ByVal iD As Integer)
        'Set the gridline options in the Graphing options form

        Try
            Dim clrMajor, clrMinor As Color
            Dim oAxis As Excel.Axis
            Dim oChrt As Excel._Chart
            oChrt = DirectCast(GrfHost.Chart, Excel._Chart)
            If FormExists(EZQforms.GraphOptions) Then
                With EZQforms.GraphOptions
                    Select Case iD
                        Case 1
                            GraphOptions.bShowGridLines = (.chkGridMajor.CheckState = CheckState.Checked)
                            If Not (GraphOptions.bShowGridLines) Then
                                'Shut down minor gridlines
                                bGraphCtrlsOn = False
                                .chkGridMinor.Checked = False
                                bGraphCtrlsOn = True
                                GraphOptions.bShowGridMinor = False
                                .chkGridMinor.Enabled = False
                            Else
                                .chkGridMinor.Enabled = True
                            End If
                        Case 2
                            GraphOptions.bShowGridMinor = (.chkGridMinor.CheckState = CheckState.Checked)
                    End Select
                End With
            End If

            ' Gridlines are not removed here. A hidden set is painted in the graph background
            ' colour, and only axes that already have that set of gridlines are recoloured.
            If GraphOptions.bShowGridLines Then
                clrMajor = EZQ_Color.Gridline
            Else
                clrMajor = EZQ_Color.Graph_Back
            End If
            If GraphOptions.bShowGridMinor Then
                clrMinor = EZQ_Color.Gridline
            Else
                clrMinor = EZQ_Color.Graph_Back
            End If

            oAxis = DirectCast(oChrt.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            If oAxis.HasMajorGridlines Then oAxis.MajorGridlines.Border.Color = clrMajor
            If oAxis.HasMinorGridlines Then oAxis.MinorGridlines.Border.Color = clrMinor
            oAxis = Nothing

            oAxis = DirectCast(oChrt.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            If oAxis.HasMajorGridlines Then oAxis.MajorGridlines.Border.Color = clrMajor
            If oAxis.HasMinorGridlines Then oAxis.MinorGridlines.Border.Color = clrMinor
            oAxis = Nothing

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "GridlineHandler")
        End Try
    End Sub

    ''' <summary>
    ''' Copies PrjGrf(1..UBound) into the sColXL.sProj column pair, writing Y in the first column
    ''' and X in the second. Xmin, Xmax, Ymin and Ymax are only widened, so the caller must seed
    ''' them. An upper bound of 0 means there are no points, because element 0 is never read.
    ''' </summary>
    Private Function bGetSeries_Proj(ByRef Xmin As Double, ByRef Xmax As Double, ByRef Ymin As Double, ByRef Ymax As Double) As Boolean

        Dim iCol, iRow As Integer
        Dim Xval, Yval As Double
        Dim sRng As String

        Try

            If PrjGrf.GetUpperBound(0) = 0 Then Return False

            sRng = sColXL.sProj
            iCol = xlColNum(sRng)

            With GrfHost.WkSht
                'Clear out data area beyond the X and Y
                '   Put labels on the table
                sRng = sColXL.sProj & "1:" & Chr(Asc(sColXL.sProj.Chars(0)) + 1).ToString & Str(.UsedRange.Rows.Count).Trim
                ' Clears both columns from row 1 down to the used-range row count, e.g. sProj "H"
                ' with 40 used rows gives "H1:I40". The second column letter is the first letter's
                ' character code plus one.
                .Range(sRng).Clear()

                ' Row 1 gets the curve name with carriage returns turned into spaces, and row 2
                ' repeats the headers of the sColXL.sData column pair.
                .Cells(1, iCol) = Replace(CrvPrj.sName.Trim, Chr(13).ToString, Chr(32).ToString) & " Series"
                .Cells(2, iCol) = .Cells(2, xlColNum(sColXL.sData))
                .Cells(2, iCol + 1) = .Cells(2, xlColNum(sColXL.sData) + 1)

                iRow = 0
                ' Points land in rows 3 to UBound+2, with point k in row k+2.
                Do
                    iRow = iRow + 1
                    Xval = PrjGrf(iRow).X
                    Yval = PrjGrf(iRow).Y
                    .Cells(iRow + 2, iCol) = Yval
                    .Cells(iRow + 2, iCol + 1) = Xval
                    'Update the range Y and X
                    If (Yval > Ymax) Then Ymax = Yval
                    If (Yval < Ymin) Then Ymin = Yval
                    If (Xval > Xmax) Then Xmax = Xval
                    If (Xval < Xmin) Then Xmin = Xval
                Loop While iRow < PrjGrf.GetUpperBound(0)
            End With

            ' From here iCol holds a character code, used to build A1-style references, not a
            ' column number.
            iCol = Asc(sColXL.sProj.Chars(0))

            With CrvPrj
                .n = CShort(iRow)
                ' Example: sProj "H" and n = 25 give sRY "H3:H27" and sRX "I3:I27".
                .sRY = Chr(iCol).ToString & "3:" & Chr(iCol).ToString & Str(2 + .n).Trim
                .sRX = Chr(iCol + 1).ToString & "3:" & Chr(iCol + 1).ToString & Str(2 + .n).Trim
            End With

            ' The enable and show flags are set only after PutSeriesOnChart succeeds.
            If Not PutSeriesOnChart(CrvPrj, False) Then Return False

            CrvPrj.bEnable = True
            CrvPrj.bShow = True

            GraphOptions.bShowSeriesPrj = True

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bGetSeries_Proj")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same as bGetSeries_Proj, but reads PrpGrf, writes to the sColXL.sProp column pair, and fills
    ''' KtrPrj and bShowSeriesPrp.
    ''' </summary>
    Private Function bGetSeries_Prop(ByRef Xmin As Double, ByRef Xmax As Double, ByRef Ymin As Double, ByRef Ymax As Double) As Boolean

        Dim iCol, iRow As Integer
        Dim Xval, Yval As Double
        Dim sRng As String = String.Empty

        Try

            If PrpGrf.GetUpperBound(0) = 0 Then Return False

            sRng = sColXL.sProp
            iCol = xlColNum(sRng)

            With GrfHost.WkSht
                'Clear out data area beyond the X and Y

                '   Put labels on the table
                sRng = sColXL.sProp & "1:" & Chr(Asc(sColXL.sProp.Chars(0)) + 1).ToString & Str(.UsedRange.Rows.Count).Trim
                .Range(sRng).Clear()

                .Cells(1, iCol) = Replace(Trim(KtrPrj.sName), Chr(13).ToString, Chr(32).ToString) & " Series"
                .Cells(2, iCol) = .Cells(2, xlColNum(sColXL.sData))
                .Cells(2, iCol + 1) = .Cells(2, xlColNum(sColXL.sData) + 1)

                iRow = 0
                Do
                    iRow = iRow + 1
                    Xval = PrpGrf(iRow).X
                    Yval = PrpGrf(iRow).Y
                    .Cells(iRow + 2, iCol) = Yval
                    .Cells(iRow + 2, iCol + 1) = Xval
                    'Update the range Y and X
                    If (Yval > Ymax) Then Ymax = Yval
                    If (Yval < Ymin) Then Ymin = Yval
                    If (Xval > Xmax) Then Xmax = Xval
                    If (Xval < Xmin) Then Xmin = Xval
                Loop While iRow < PrpGrf.GetUpperBound(0)
            End With

            iCol = Asc(sColXL.sProp.Chars(0))

            With KtrPrj
                .n = CShort(iRow)
                .sRY = Chr(iCol).ToString & "3:" & Chr(iCol).ToString & Str(2 + .n).Trim
                .sRX = Chr(iCol + 1).ToString & "3:" & Chr(iCol + 1).ToString & Str(2 + .n).Trim
            End With

            If Not PutSeriesOnChart(KtrPrj, False) Then Return False

            KtrPrj.bEnable = True
            KtrPrj.bShow = True

            GraphOptions.bShowSeriesPrp = True

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bGetSeries_Prop")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chooses whether bScaleAxis clamps the lower limit. The value axis clamps for Eqn.iType 2 or
    ''' 3, and the category axis only for iType 3. HardMin is left at its default of 0, so a clamped
    ''' limit cannot go below 0.
    ''' </summary>
    Private Function bScaleAxis_Handler(ByRef oAxis As Excel.Axis, ByRef lType As Excel.XlAxisType, ByVal PctLo As Single, _
        ByVal PctHi As Single, ByRef MaxVal As Double, ByRef MinVal As Double) As Boolean

        Try
            If lType = Excel.XlAxisType.xlValue Then
                If ((Eqn.iType = 2) Or (Eqn.iType = 3)) Then
                    Return bScaleAxis(oAxis, PctLo, PctHi, MaxVal, MinVal, True)
                Else
                    Return bScaleAxis(oAxis, PctLo, PctHi, MaxVal, MinVal, False)
                End If
            Else 'X axis
                If Eqn.iType = 3 Then
                    Return bScaleAxis(oAxis, PctLo, PctHi, MaxVal, MinVal, True)
                Else
                    Return bScaleAxis(oAxis, PctLo, PctHi, MaxVal, MinVal, False)
                End If
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bScaleAxis_Handler")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Pads the data span by the given percentages and keeps the best rounded scale from
    ''' ComputeIncrement over several division counts. Example: min 10, max 50, PctLo 5 and PctHi 10
    ''' give RangeLo 8 and RangeHi 54.
    ''' </summary>
    Private Function bScaleAxis(ByRef oAxis As Excel.Axis, ByVal PctLo As Single, ByVal PctHi As Single, ByRef MaxDataVal As Double, _
               ByRef MinDataVal As Double, ByRef bHardMin As Boolean, Optional ByVal HardMin As Double = 0) As Boolean
        Dim i As Integer
        Dim RangeHi, RangeLo As Double
        Dim MajorUnit, Increment As Double
        Dim MaxOptLo, MaxOptHi As Double
        Dim ScaleLo, ScaleHi As Double
        Dim MinOptMajor, MinOpt As Integer

        Try
            'Auto scales plot
            If PctLo < 0 Then PctLo = 0
            If PctHi < 0 Then PctHi = 0

            RangeLo = MinDataVal - (MaxDataVal - MinDataVal) * PctLo / 100
            RangeHi = MaxDataVal + (MaxDataVal - MinDataVal) * PctHi / 100

            With oAxis
                'Adjust the scale


                'loop through possibilities to see which computes closest to preferred number of increments

                .MinimumScaleIsAuto = False
                ' The nIncPref-1 result is the starting best, against which every other count is
                ' compared.
                MinOptMajor = ComputeIncrement(nIncPref - 1, RangeHi, RangeLo, Increment, MaxOptHi, MaxOptLo, bHardMin, HardMin)
                ScaleLo = MaxOptLo
                ScaleHi = MaxOptHi
                MajorUnit = Increment
                i = nIncPref - 1
                ' Because i is raised before each call, this loop tries nIncPref, nIncPref+1 and
                ' nIncPref+2.
                Do While i <= nIncPref + 1
                    i = i + 1
                    MinOpt = ComputeIncrement(i, RangeHi, RangeLo, Increment, MaxOptHi, MaxOptLo, bHardMin, HardMin)
                    ' A divisor replaces the best so far if its count is closer to nIncPref, or
                    ' as close and smaller, so ties go to fewer increments.
                    If Math.Abs(MinOpt - nIncPref) <= Math.Abs(MinOptMajor - nIncPref) Then
                        If Math.Abs(MinOpt - nIncPref) < Math.Abs(MinOptMajor - nIncPref) Or MinOpt < MinOptMajor Then
                            MinOptMajor = MinOpt
                            ScaleLo = MaxOptLo
                            ScaleHi = MaxOptHi
                            MajorUnit = Increment
                        End If
                    End If
                Loop

                ' Tries counts from 3 up to 9 and jumps from nIncPref-1 to nIncPref+2, past the
                ' ones already tried. With nIncPref 5 it tries 3, 7, 8 and 9. The loop stops early
                ' once the latest count hits nIncPref exactly.
                i = 2
                Do While i < 9 And MinOpt <> nIncPref
                    i = i + 1
                    If i = nIncPref - 1 Then i = i + 3
                    MinOpt = ComputeIncrement(i, RangeHi, RangeLo, Increment, MaxOptHi, MaxOptLo, bHardMin, HardMin)
                    If Math.Abs(MinOpt - nIncPref) <= Math.Abs(MinOptMajor - nIncPref) Then
                        If Math.Abs(MinOpt - nIncPref) < Math.Abs(MinOptMajor - nIncPref) Or MinOpt < MinOptMajor Then
                            MinOptMajor = MinOpt
                            ScaleLo = MaxOptLo
                            ScaleHi = MaxOptHi
                            MajorUnit = Increment
                        End If
                    End If
                Loop

                ' These limits are fixed values, since automatic minimum scaling was switched off
                ' above.
                .MinimumScale = ScaleLo
                .MaximumScale = ScaleHi
                .MajorUnit = MajorUnit
                If .HasMajorGridlines Then
                    .MajorGridlines.Border.LineStyle = Excel.XlLineStyle.xlDot
                    .MajorGridlines.Border.Color = EZQ_Color.Gridline
                End If
                If .HasMinorGridlines Then
                    ' Minor gridlines always fall at half the major unit.
                    .MinorUnit = .MajorUnit / 2
                    .MinorGridlines.Border.LineStyle = Excel.XlLineStyle.xlDot
                    .MinorGridlines.Border.Color = EZQ_Color.Gridline
                End If
                ' With bCrossAtMinScale set, the other axis crosses at this axis's lowest value,
                ' so it sits at the edge of the plot.
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
            End With

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bScaleAxis")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Divides Max-Min by i and rounds that step to a tidy mantissa times a power of ten. It
    ''' returns the step through MajorUnit and the snapped limits through RangeLo and RangeHi, and
    ''' its result is how many steps span them. Max must exceed Min and i must be positive for the
    ''' logarithm to be defined.
    ''' </summary>
    Private Function ComputeIncrement(ByRef i As Integer, ByRef Max As Double, ByRef Min As Double, _
               ByRef MajorUnit As Double, ByRef RangeHi As Double, ByRef RangeLo As Double, ByRef bHardmin As Boolean, ByRef Hardmin As Double) As Integer
        Dim Increment, Mantissa, IntPart As Double
        Increment = (Max - Min) / i
        Increment = Math.Log(Increment) / Math.Log(10)
        IntPart = CDbl(IIf(Increment > 0, Math.Floor(Increment), Math.Ceiling(Increment)))
        Mantissa = Increment - IntPart
        ' This gives 10 raised to the fractional part of the log, and the two loops below bring it
        ' into the range 1 to 10 while adjusting IntPart to match.
        Mantissa = 10 ^ (Increment - IntPart)
        Do While Mantissa < 1
            Mantissa = Mantissa * 10
            IntPart = IntPart - 1
        Loop
        Do While Mantissa > 10
            Mantissa = Mantissa / 10
            IntPart = IntPart + 1
        Loop
        ' Mantissas of 2.5 to 3.5 map to 2 or 4, never 3; 6.5 to 7.5 map to 6 or 8; and 8.5 to 9.5
        ' map to 8 or 10. Any other mantissa rounds to the nearest whole number. Example: Max 54,
        ' Min 8, i 5 gives a step of 9.2, which maps to 10.
        If Mantissa >= 2.5 And Mantissa < 3 Then
            Increment = 2
        ElseIf Mantissa >= 3 And Mantissa <= 3.5 Then
            Increment = 4
        ElseIf Mantissa >= 6.5 And Mantissa < 7 Then
            Increment = 6
        ElseIf Mantissa >= 7 And Mantissa <= 7.5 Then
            Increment = 8
        ElseIf Mantissa >= 8.5 And Mantissa < 9 Then
            Increment = 8
        ElseIf Mantissa >= 9 And Mantissa <= 9.5 Then
            Increment = 10
        Else
            Increment = Math.Floor(Mantissa + 0.5)
        End If

        MajorUnit = Increment * 10 ^ CDbl(IntPart)
        ' Snaps the lower limit down to a multiple of the step, e.g. 8 with a step of 10 gives 0.
        ' A hard minimum then raises it, even to a value that is not a multiple.
        RangeLo = (Math.Floor(Min / MajorUnit)) * MajorUnit
        Do While RangeLo > Min
            RangeLo = RangeLo - MajorUnit
        Loop
        If (bHardmin AndAlso (RangeLo < Hardmin)) Then RangeLo = Hardmin
        ' Snaps up, e.g. 54 with a step of 10 gives 60, so this example returns (60-0)/10 = 6.
        RangeHi = (Math.Floor(Max / MajorUnit)) * MajorUnit
        Do While RangeHi < Max
            RangeHi = RangeHi + MajorUnit
        Loop
        ' The tiny factor keeps a quotient such as 5.9999999 from truncating to 5.
        Return CInt(Int((RangeHi - RangeLo) / MajorUnit * 1.00000001))
    End Function

    ''' <summary>
    ''' MinY and MaxY hold the X limits from bXLimitLo and bXLimitHi, and MinY is advanced as the
    ''' current X by bXDelta steps. Y is then computed at each X, and the Y and X pairs are written
    ''' as one block starting at row 3 of the sColXL.sCrv column pair.
    ''' </summary>
    Private Function bGenerateSeries_Crv() As Boolean
        Dim dy As Double = 0.00005
        Dim dimsize As Integer = 50
        Dim dimcur As Integer = 50
        Dim i, iCol As Integer
        Dim dX As Double
        Dim MinY, MaxY, Y As Double
        Dim bDone As Boolean
        Dim bWasOne As Boolean
        Dim b As Double
        Dim sRng As String

        Try

            ' For iType 3 with Bb within 0.01 of 1, Bb is set to 0.9 only while stepping. It is
            ' restored on the failure exit and before Y is computed, so the Y values use the real
            ' Bb.
            bWasOne = (Eqn.iType = 3) And (Math.Abs(1 - Eqn.Bb) < 0.01)
            If bWasOne Then
                b = Eqn.Bb
                Eqn.Bb = 0.9
            End If

            ' vCrvX starts with 50 slots and grows by 50 at a time with ReDim Preserve, keeping
            ' the values already stored.
            ReDim vCrvX(dimcur - 1)
            Dim sgm As New CurveSegmenterConstants

            sRng = sColXL.sCrv
            iCol = xlColNum(sRng)

            With GrfHost.WkSht
                '   Put labels on the table
                sRng = sColXL.sCrv & "1:" & Chr(Asc(sColXL.sCrv.Chars(0)) + 1).ToString & Str(.UsedRange.Rows.Count).Trim
                .Range(sRng).Clear()

                .Cells(1, iCol) = Replace(Trim(CrvSrs.sName), Chr(13).ToString, Chr(32).ToString) & " Series"
                .Cells(2, iCol) = .Cells(2, xlColNum(sColXL.sData))
                .Cells(2, iCol + 1) = .Cells(2, xlColNum(sColXL.sData) + 1)
            End With

            bXLimitHi(MaxY)
            bXLimitLo(MinY)
            i = 0
            vCrvX(i) = MinY
            ' An iType 1 curve gets only its two end X values.
            If Eqn.iType = 1 Then
                i = 1
                vCrvX(i) = MaxY
            Else
                bDone = False
                Do
                    i = i + 1
                    If i >= dimcur Then
                        dimcur = dimcur + dimsize
                        ReDim Preserve vCrvX(dimcur - 1)
                        'Note - former programmer did not extend vCrv array (in prev sbrt)
                    End If
                    If Not bXDelta(dX, MinY, MaxY, sgm) Then
                        If bWasOne Then Eqn.Bb = b
                        Return False
                    End If
                    MinY = MinY + dX
                    ' An X within 0.00005 of the upper limit is set exactly to it, so the last
                    ' point lands on the limit and the loop ends.
                    If Math.Abs(MinY - MaxY) < dy Then
                        MinY = MaxY : bDone = True
                    End If
                    vCrvX(i) = MinY
                Loop While (MinY < MaxY) And (Not bDone)
            End If

            If bWasOne Then Eqn.Bb = b
            ' Row k holds Y as a Single in column 0 and X in column 1, matching the Y-then-X
            ' worksheet layout. A row whose bComputeY call fails is left unwritten.
            ReDim vCrv(i, 1)
            For iCol = 0 To i
                ' For iType 3, X is raised to at least 0.001 before Y is computed.
                If (Eqn.iType = 3) AndAlso (vCrvX(iCol) < 0.001) Then vCrvX(iCol) = 0.001
                If bComputeY(Y, vCrvX(iCol)) Then vCrv(iCol, 0) = CSng(Y) : vCrv(iCol, 1) = vCrvX(iCol)
            Next

            iCol = Asc(sColXL.sCrv.Chars(0))
            With CrvSrs
                ' Unlike the stored series, index 0 is a point here, so n is i+1. Example: sCrv
                ' "D" and i = 49 give n 50 and the block "D3:E52".
                .n = CShort(i + 1)
                .sRY = Chr(iCol).ToString & "3:" & Chr(iCol).ToString & Str(2 + .n).Trim
                .sRX = Chr(iCol + 1).ToString & "3:" & Chr(iCol + 1).ToString & Str(2 + .n).Trim
                GrfHost.WkSht.Range(Chr(iCol).ToString & "3:" & Chr(iCol + 1).ToString & Str(2 + .n).Trim).Value2 = vCrv
            End With
            CrvSrs.bEnable = True
            CrvSrs.bShow = True

            GraphOptions.bShowSeriesCrv = True

            ' Shrinks both work arrays once their values are on the sheet.
            ReDim vCrvX(0)
            ReDim vCrv(0, 0)

            ' The flags above are already set when PutSeriesOnChart runs, even if it then returns
            ' False.
            Return PutSeriesOnChart(CrvSrs, False)

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "bGenerateSeries_Crv")
            Return False
        End Try

    End Function


End Module
