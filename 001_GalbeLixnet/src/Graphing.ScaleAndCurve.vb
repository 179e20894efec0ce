Imports System.Math
Imports Microsoft.Office.Interop

Partial Module Graphing

    'need a general number here for number of increments in maximum data value range
    'set the range higher than the data
    '   bShowLots is the overall control to build image files for the Web_based images

    ''' <summary> Shows  the del projection bars and changes the min and max on data data for the Historical and projection.
    ''' Also sets the time base in the Data Series and then calls the PutSeriesOnChart to do the work of putting the chart Cvertex
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function bGetProjSeries_Bars() As Boolean
        ' Builds the Historical and downhole Projection Bar Series

        ' check for Cvertex global
        '  note:  the Bar series are put on when first created for Cvertexing
        If bShowLots = False Then Return False

        Try
            Dim i As Integer        ' prj bars
            Dim j As Integer        ' hist bars
            Dim sRow As String
            Dim sColumnName As String
            Dim iXLCol As Integer
            Dim YMin As Double, YMax As Double
            ' make sure there is a projection  first.
            i = BarPrj.Length
            If i = 0 Then
                ' data not present yet because chart has not been attached
                '   called from the Data form, after data is cvertexed
                Return False
            End If
            j = BarHst.Length
            If i + j <> BarGrf.GetLength(0) Then
                ' we only came here if the verify tested CanShowLots TRUE
                '    therefore, the data has changed since verify was run
                ' it is most likely that the user started up loading results 
                '   into the worksheet and then moved to the chart control
                Return False
            End If

            ' Get Chart Y axis min and max 
            YMin = oCht.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary).MinimumScale
            ' Reads the value axis MinimumScale; each bar starts and ends at this value.
            YMax = oCht.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary).MinimumScale
            ' make sure the chart has produced a value for both scale ends, if not use this kluge
            ' this is needed for correct placement of the horizontal bars for times
            If YMax <= 0 Then YMax = 0.001
            ' create the bar that will show time and when the historical point is located
            ' since the series options are created dynamically
            ' get the column number for the y values
            sColumnName = sColXL.sProjBar
            iXLCol = xlColNum(sColumnName)

            ' Loop through the projection data two times
            With Osht
                For iAry As Integer = 0 To i - 1
                    ' Y values are placed in the historical part of the worksheet
                    ' historical
                    .Cells(iAry + j + 4, iXLCol) = YMax
                    .Cells(iAry + j + 4, iXLCol + 1) = BarGrf(iAry + j, 1).Y
                    ' projected
                    .Cells(iAry + j + 4, iXLCol + 2) = BarGrf(iAry + j, 2).Y
                    ' to
                    .Cells(iAry + j + 4, iXLCol + 3) = YMax

                    ' X values are placed in the projection part of the worksheet
                    ' historical
                    If BarGrf(iAry + j, 1).X <= 0 Then
                        ' zero length bars thick line, in EXCEL is more than a pixel
                        ' put a short bar in
                        .Cells(iAry + j + 4, iXLCol + 4) = 0.01
                        .Cells(iAry + j + 4, iXLCol + 5) = 0.01
                    Else
                        .Cells(iAry + j + 4, iXLCol + 4) = BarGrf(iAry + j, 0).X
                        .Cells(iAry + j + 4, iXLCol + 5) = BarGrf(iAry + j, 1).X
                    End If
                    ' projected
                    .Cells(iAry + j + 4, iXLCol + 6) = BarGrf(iAry + j, 3).X
                    ' to
                    .Cells(iAry + j + 4, iXLCol + 7) = BarGrf(iAry + j, 3).X
                Next
            End With

            ' Column letters come from the character code of the first letter, so the base column
            ' plus seven must stay within A to Z.
            iXLCol = Asc(sColumnName)
            For iAry As Integer = 0 To i - 1
                ' Str puts a leading space before a positive number, which Trim removes before the
                ' row goes into a range address.
                sRow = Trim(Str(iAry + j + 4))

                With BarPrj(iAry)
                    .n = 4
                    ' Four cells across one row, e.g. base column M on row 7 gives Y in M7:P7 and
                    ' X in Q7:T7.
                    .sRY = Chr(iXLCol) & sRow & ":" & Chr(iXLCol + 3) & sRow
                    .sRX = Chr(iXLCol + 4) & sRow & ":" & Chr(iXLCol + 7) & sRow
                    ' These limits are read back from the cells just written, so the worksheet
                    ' writes above must come first.
                    .MinYVal = oXL.WorksheetFunction.Min(Osht.Range(.sRY))
                    .MaxYVal = oXL.WorksheetFunction.Max(Osht.Range(.sRY))
                    .MinXVal = oXL.WorksheetFunction.Min(Osht.Range(.sRX))
                    .MaxXVal = oXL.WorksheetFunction.Max(Osht.Range(.sRX))

                    .bEnable = True
                    .bShow = True
                End With

            Next

            If CBool(FormExists(EZQforms.GraphOptions)) Then
                ' check the progress form
                GraphOptions.bShowProjSeriesBars = EZQforms.GraphOptions.chkSeries_Prj.Checked
            Else
                ' Without the options form the projection bars are shown by default.
                GraphOptions.bShowProjSeriesBars = True
            End If

            '  Put the bars on
            For iAry As Integer = 0 To i - 1
                If GraphOptions.bShowProjSeriesBars Then
                    PutSeriesOnChart(BarPrj(iAry), True)
                End If
            Next

            ' Returns True even when the options leave the bars off the chart.
            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bGetProjSeries_Bars")
            Return False
        End Try

    End Function

    ''' <summary>sets the graph Y data intervals and min and max values visible in the Worksheet
    ''' Also calls ComputeIncrement to select an optimum range, major units and preferred number of intervals
    ''' The result is a Max scale top and a Min Scale bottom in the "Y" slot.  These will appear as minimum to the user in the control
    ''' </summary>
    ''' <param name="oAxis"></param>
    ''' <param name="PctLo">percent above max value</param>
    ''' <param name="PctHi">percent below min value</param>
    ''' <param name="MaxDataVal"> return value maximum Y</param>
    ''' <param name="MinDataVal"> return value minimum Y</param>
    ''' <remarks></remarks>
    Private Function bScaleAxis(ByRef oAxis As Excel.Axis, ByVal PctLo As Single, ByVal PctHi As Single, _
                                ByRef MaxDataVal As Double, ByRef MinDataVal As Double, _
                                Optional ByVal bIntegerIncrement As Boolean = False) As Boolean

        ' caution midnight brain coding ahead
        ' this module has different top and bottom each depending upon 
        '   a) the hard bottom, and
        '   b) the direction of the plot
        Dim bHardMin As Boolean = True
        Dim bytHardMin As Double = 0
        Dim bGood As Boolean = False
        Dim Increment As Double, BestRangeHi As Double, BestRangeLo As Double
        Dim iThisPass As Integer

        Try
            If PctLo < 0 Then PctLo = 0
            If PctHi < 0 Then PctHi = 0
            ' PctLo widens the range below the minimum and PctHi above the maximum, e.g. Min 10,
            ' Max 60 and both at 10 give 5 to 65.
            Dim dkLO As Double = MinDataVal - (MaxDataVal - MinDataVal) * PctLo / 100
            ' With bHardMin set and a hard minimum of 0, the padded low end never drops below
            ' zero.
            If bHardMin AndAlso dkLO < bytHardMin Then dkLO = bytHardMin
            Dim dkHi As Double = MaxDataVal + (MaxDataVal - MinDataVal) * PctHi / 100

            With oAxis
                ' turn off the autoscale for this plot
                .MinimumScaleIsAuto = False
                '
                ' for the new way to do ranging use the excel variables
                '      maximum scale top is the bottom
                '      minimum scale is the top
                Dim iBestPass As Integer
                iBestPass = ComputeIncrement(nIncPref - 1, dkHi, dkLO, Increment, BestRangeHi, BestRangeLo, _
                                                 bHardMin, bytHardMin, bIntegerIncrement)
                ' BestTop carries the low end and becomes MinimumScale; BestBottom carries the
                ' high end and becomes MaximumScale.
                Dim BestTop As Double = BestRangeLo
                Dim BestBottom As Double = BestRangeHi
                Dim BestIncr As Double = Increment
                'seems I should allocate three value sets because two nights make a good choice hard to find

                Dim iPass As Integer = nIncPref - 1
                ' The increment is at the top of the loop, so this tries nIncPref, nIncPref+1 and
                ' nIncPref+2 intervals after the nIncPref-1 pass above.
                Do While iPass <= nIncPref + 1
                    iPass += 1
                    iThisPass = ComputeIncrement(iPass, dkHi, dkLO, Increment, BestRangeHi, BestRangeLo, _
                                                     bHardMin, bytHardMin, False)
                    ' A pass replaces the best when its gridline count is closer to nIncPref, or
                    ' equally close and smaller than the best count so far, so ties go to fewer
                    ' gridlines.
                    If Abs(iThisPass - nIncPref) < Abs(iBestPass - nIncPref) OrElse (Abs(iThisPass - nIncPref) = Abs(iBestPass - nIncPref) AndAlso iThisPass < iBestPass) Then
                        iBestPass = iThisPass
                        BestTop = BestRangeLo
                        BestBottom = BestRangeHi
                        BestIncr = Increment
                    End If
                Loop

                Dim J As Integer = 2
                Do While J < 9 And Not (iThisPass = nIncPref)
                    J += 1
                    ' Jumping three when J reaches nIncPref-1 skips counts the first loop already
                    ' covered; the loop stops early once a pass yields exactly nIncPref gridlines,
                    ' and does not run at all if the last pass above did.
                    If J = nIncPref - 1 Then J += 3
                    iThisPass = ComputeIncrement(J, dkHi, dkLO, Increment, BestRangeHi, BestRangeLo, _
                                                     bHardMin, bytHardMin, bIntegerIncrement)

                    If Abs(iThisPass - nIncPref) < Abs(iBestPass - nIncPref) OrElse (Abs(iThisPass - nIncPref) = Abs(iBestPass - nIncPref) AndAlso iThisPass < iBestPass) Then
                        iBestPass = iThisPass
                        BestTop = BestRangeLo
                        BestBottom = BestRangeHi
                        BestIncr = Increment
                    End If
                Loop
                ' Scale values are applied only after every candidate count has been compared.
                .MinimumScale = BestTop
                .MaximumScale = BestBottom
                .MajorUnit = BestIncr

                If .HasMajorGridlines Then
                    .MajorGridlines.Border.LineStyle = Excel.XlLineStyle.xlDot
                    .MajorGridlines.Border.Color = EZQ_Color.Gridline
                End If
                If .HasMinorGridlines Then
                    ' Minor gridlines fall halfway between major ones.
                    .MinorUnit = .MajorUnit / 2
                    .MinorGridlines.Border.LineStyle = Excel.XlLineStyle.xlDot
                    .MinorGridlines.Border.Color = EZQ_Color.Gridline
                End If
                ' 2013/6/25 - to acheive all data in first quadrant position the Y axis when smallest
                '  value is taken to be zero place the Y axis at the minimum scale instead of 
                '  running through the zero value
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale


            End With
            bGood = True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bScaleAxis")
        End Try

        Return bGood

    End Function

    ''' <summary>Computes the minimum and maximum range of the axis and counts how many grid lines are required
    ''' for the specified increment.  
    ''' </summary>
    ''' <param name="i"></param>
    ''' <param name="Max"></param>
    ''' <param name="Min"></param>
    ''' <param name="MajorUnit"></param>
    ''' <param name="RangeHi"></param>
    ''' <param name="RangeLo"></param>
    ''' <param name="bHardmin"></param>
    ''' <param name="Hardmin"></param>
    ''' <returns>Return count of gridlines.  </returns>
    ''' <remarks></remarks>
    Private Function ComputeIncrement(ByRef i As Integer, ByRef Max As Double, ByRef Min As Double, _
                                      ByRef MajorUnit As Double, ByRef RangeHi As Double, ByRef RangeLo As Double, _
                                      ByRef bHardmin As Boolean, ByRef Hardmin As Double, _
                                      Optional ByVal bIntegerIncrement As Boolean = False) As Integer
        Dim dVal As Double
        ' Max must exceed Min and i must be positive, otherwise the logarithm gives no finite
        ' unit.
        dVal = (Max - Min) / i
        dVal = Log(dVal) / Log(10)

        '  get the number of powers of ten in the data range
        Dim iPwrTen As Double
        ' Rounds the power toward zero; the loops below then move the mantissa into 1 to 10, e.g.
        ' dVal = -0.3 gives power 0 and mantissa 0.5, corrected to 5 with power -1.
        iPwrTen = IIf(dVal > 0, Floor(dVal), Ceiling(dVal))

        ' grab the remainder
        Dim dR As Double
        dR = dVal - iPwrTen

        ' normalize this between 1 and 10
        '  now make sure it is between one and ten
        dR = 10 ^ (dVal - iPwrTen)
        Do While dR < 1
            dR = dR * 10
            iPwrTen -= 1
        Loop
        Do While dR > 10
            dR = dR / 10
            iPwrTen += 1
        Loop

        ' cutoff adjustment:
        '   this choice of cuttoff points results in increments of: 
        '   2.5 - 3.0    2
        '   3.0 - 3.5    4
        '   6.5 - 7.0    6
        '   7.0 - 7.5    8
        '   8.5 - 9.0    8
        '   9.0 - 9.5   10
        ' if cutoffs were adjusted to .5 less than next integer then
        ' the set should be selected as follows
        '   2.0 - 2.5    2
        '   2.5 - 3.0    4       'this matches the preferred range
        '   6.5 - 7.0    6
        '   7.5 - 8.0    8       'this matches the preferred range
        '   9.0 - 9.5    8
        '   9.5 - 10.0  10       'this matches the preferred range
        If dR >= 2.5 And dR < 3 Then
            dVal = 2
        ElseIf dR >= 3 And dR <= 3.5 Then
            dVal = 4
        ElseIf dR >= 6.5 And dR < 7 Then
            dVal = 6
        ElseIf dR >= 7 And dR <= 7.5 Then
            dVal = 8
        ElseIf dR >= 8.5 And dR < 9 Then
            dVal = 8
        ElseIf dR >= 9 And dR <= 9.5 Then
            dVal = 10
        Else
            ' Mantissas outside the listed bands round to the nearest whole number, e.g. 4.2 gives
            ' 4 and 5.6 gives 6.
            dVal = Floor(dR + 0.5)
        End If

        ' computed major unit 
        MajorUnit = dVal * 10 ^ iPwrTen

        ' 2013/06/19 - grid lines can be adjusted here for integer increments
        ' also we want integer spaces to show ONLY integer increments on the quality axes
        ' note bIntegerIncrement is always false except for the  Quality Charts
        If bIntegerIncrement Then
            ' Rounds to the nearest whole unit and never below 1, e.g. 0.4 becomes 1.
            MajorUnit = Int(MajorUnit + 0.5)
            If MajorUnit < 1 Then MajorUnit = 1
        End If

        ' compute Lower Range
        RangeLo = Floor(Min / MajorUnit) * MajorUnit
        Do While RangeLo > Min
            RangeLo = RangeLo - MajorUnit
        Loop
        If bHardmin Then If RangeLo < Hardmin Then RangeLo = Hardmin

        ' compute Upper Range
        RangeHi = Floor(Max / MajorUnit) * MajorUnit
        Do While RangeHi < Max
            RangeHi = RangeHi + MajorUnit
        Loop
        ' return the number of gridlines (Round up just a small bit to prevent the sign error)
        Return Floor((RangeHi - RangeLo) / MajorUnit * 1.00000001)
    End Function

    ''' <summary> Creates the xy rectangular points for the various model curves for use in building the curve series within Excel
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function bGenerateSeries_Crv() As Boolean
        ' this module provides:
        ' create the series XY data points and save them in the arrays for transfer into the worksheet
        Dim dXMax As Double, dXMin As Double
        Try

            ' initial values
            dGraphMinX = 0.001  ' set minimum graph lower bound for now
            Dim dThld As Double = 0.00001
            ' get XY values for pseudo points for drawing graphic portion of Gain Curve
            ' allocate sufficient points to draw function
            Dim iIncr As Integer = 50                                   ' preferred increments in X dimension
            Dim iIncrY As Integer = 50                                  ' preferred increments in Y dimension
            ReDim dCrvX(iIncr)
            ReDim dCrvY(iIncr)
            Dim iCrvModel As Integer = ImpCrv_Inf.Model              ' set model for Vapor Curve

            Dim sCrv As String = sColXL.sCrv                                          ' set base column for placement of series
            Dim iColX As Integer = xlColNum(sCrv)
            ' get ready for the upcoming action
            Dim sRange As String = String.Empty                                 ' recipient loop string

            ' begin at the 2nd Row because the first Row has the variable names
            ' put the X values in the even columns
            ' put the Y values in the odd columns

            Dim iAry As Integer

            With Osht

                ' the target columns were deleted so clear everything
                sRange = sCrv & "1:" & Chr(Asc(sCrv(0)) + 1) & Str(.UsedRange.Rows.Count).Trim
                .Range(sRange).Clear()


                ' 2013/06/20 Format the column headers
                ' must delete the CR in the name always to prevent blank rows in the plotting range
                .Cells(1, iColX) = Replace(Trim(CrvSrs.sName), vbCr, " ") & " Series"
                ' Row 2 of the curve columns copies the row 2 headers of the data columns.
                .Cells(2, iColX) = .Cells(2, xlColNum(sColXL.sData))
                .Cells(2, iColX + 1) = .Cells(2, xlColNum(sColXL.sData) + 1)
            End With

            If Not bXLimitHi(dXMax, iCrvModel) Then Return False
            If iCrvModel = 4 Then dXMax += ICStats(iCrvModel).C
            If Not bXLimitLo(dXMin, iCrvModel) Then Return False

            ' The threshold becomes a fraction of the X span, e.g. a span of 200 gives 0.002.
            dThld *= (dXMax - dXMin)                                    ' convert Threshold to range

            ' set the increments for X and Y using Auto and Preferred values.

            If iCrvModel = 1 Then dGraphMinX = 1                        ' bias at 1 for loglinear fit
            ' The curve never starts below dGraphMinX, which is 0.001, or 1 for model 1.
            dXMin = Max(dXMin, dGraphMinX)                              ' minimum allowed
            iAry = 0
            dCrvX(iAry) = dXMin                                         ' start
            dCrvY(iAry) = dGrfYY(dCrvX(iAry), iCrvModel)

            If iCrvModel = 4 Or iCrvModel > 6 Then    ' if broken stick
                Dim dBreak1 As Double, dRange As Double
                dBreak1 = ICStats(iCrvModel).BrkPnt
                dRange = dXMax
                dXMax = dBreak1
                ' generate series up to the break point
                If Not MakeCurve(iCrvModel, iAry, iIncr, iIncrY, dXMin, dXMax) Then Return False
                ' Ensures a point lies exactly on the break before the step is drawn.
                If dCrvX(iAry) < dBreak1 Then
                    DoIncrementations(iAry, iIncr, iIncrY)
                    dCrvX(iAry) = dBreak1
                    dCrvY(iAry) = dGrfYY(dCrvX(iAry), iCrvModel)
                End If
                ' slight offset
                DoIncrementations(iAry, iIncr, iIncrY)
                ' Same X as the point before, with Y taken 100 thresholds past the break, so the
                ' joint is drawn as a vertical step.
                dCrvX(iAry) = dCrvX(iAry - 1)
                dCrvY(iAry) = dGrfYY(dCrvX(iAry) + 100 * dThld, iCrvModel)

                '  generate series from break point to max X
                dXMin = dBreak1 + dThld
                dXMax = dRange

                If Not MakeCurve(iCrvModel, iAry, iIncr, iIncrY, dXMin, dXMax) Then Return False
            Else
                If Not MakeCurve(iCrvModel, iAry, iIncr, iIncrY, dXMin, dXMax) Then Return False
            End If


            '  transpose the Array()
            ReDim vCrv(iAry, 1)        ' will put the data in 0 and the data time in 1
            For j As Integer = 0 To iAry
                vCrv(j, 0) = dCrvY(j)
                vCrv(j, 1) = dCrvX(j)
            Next

            ' set up the columns and rows of data
            iColX = Asc(sCrv(0))
            With CrvSrs
                .n = iAry + 1
                ' Rows 1 and 2 hold headers, so n points fill rows 3 to n+2, e.g. 61 points fill
                ' rows 3 to 63.
                .sRY = Chr(iColX) & "3:" & Chr(iColX) & Str(2 + .n).Trim
                .sRX = Chr(iColX + 1) & "3:" & Chr(iColX + 1) & Str(2 + .n).Trim
                ' put the Result in the active worksheet
                Osht.Range(Chr(iColX) & "3:" & Chr(iColX + 1) & Str(2 + .n).Trim).Value2 = vCrv
            End With

            ' if using in EZQuant, set Chart options flag so the Series will Cvertex on charts
            '  if this conditional is not set, then it must be a live chart control
            CrvSrs.bEnable = True
            CrvSrs.bShow = True
            ' do this for any content because most other options are in the context menu
            GraphOptions.bShowSeriesCrv = True

            ' reset the pointer
            ReDim vCrv(0, 0)
            ' return system state
            ' next part must be done to make chart show lines when they may not be cleared before performing a curve fitting op. on Data
            Return PutSeriesOnChart(CrvSrs, False)


        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "bGenerateSeries_Crv")
            Return False
        End Try

    End Function

End Module
