' Manages the primary X and Y axes of the Excel chart held by GrfHost from the graph form:
' stepping major units, applying typed axis limits, and restoring saved graph options, plus
' workbook, series check-box and clipboard helpers. A limit text box losing focus goes to
' txtLim_LostFocus, which validates the entry and hands it to bUserSetsAxesLimits. That function
' writes the scale, rescales the axis, records the result in GraphOptions and regenerates
' dependent series, after which the chart is transferred to an image. bChgMajorMinorOnAxis relies
' on ChangeIncrement to choose a new major unit. All of these share the module-level GraphOptions
' and flags such as bCrossAtMinScale, bShowCrv and bGraphCtrlsOn.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Module Graphing

#Region "Declarations"

#End Region

#Region "Transformations LoadComboBox,ADRS subs"


    ''' <summary>
    ''' Index 0 works on the category (X) axis and Index 1 on the value (Y) axis; sDir "up" asks
    ''' ChangeIncrement for a larger major unit (fewer intervals), and any other text asks for a
    ''' smaller one. The chosen unit is stored in GraphOptions and then applied to the axis, so form
    ''' state and chart stay in step.
    ''' </summary>
    Friend Function bChgMajorMinorOnAxis(ByVal Index As Integer, ByVal sDir As String) As Boolean

        Dim ActiveAxis As Axis
        Dim Min As Double, Max As Double, Maj As Double, Tmp As Double
        Dim TmpMaj As Double, TmpMin As Double

        ' Apex is the magnitude ChangeIncrement scales the axis range to before searching, and
        ' MinInc..MaxInc bounds how many major intervals a search may produce.
        Dim Apex As Double = 10000
        Dim MaxInc As Integer = 25
        Dim MinInc As Integer = 2

        Try
            If Index = 0 Then
                ActiveAxis = CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                With ActiveAxis
                    ' Automatic major units are turned off so the explicit unit written below
                    ' stays on the axis.
                    .MajorUnitIsAuto = False
                    Min = .MinimumScale
                    Max = .MaximumScale
                    Maj = .MajorUnit
                    ' The major unit before the change is kept so the Catch block can put it back.
                    TmpMaj = .MajorUnit
                    If sDir = "up" Then
                        ChangeIncrement(True, Maj, Max, Min, MaxInc, MinInc, Apex)
                        GraphOptions.MajorUnitX = Maj
                    Else
                        ChangeIncrement(False, Maj, Max, Min, MaxInc, MinInc, Apex)
                        GraphOptions.MajorUnitX = Maj
                    End If
                    .MajorUnit = GraphOptions.MajorUnitX
                    ' The minor unit is kept at half the new major unit, e.g. a major unit of 2.5
                    ' gives minor ticks every 1.25; axes without minor gridlines are left alone.
                    If .HasMinorGridlines Then
                        TmpMin = .MinorUnit
                        GraphOptions.MinorUnitX = GraphOptions.MajorUnitX / 2
                        .MinorUnit = GraphOptions.MinorUnitX
                    End If
                End With
                ActiveAxis = Nothing
            ElseIf Index = 1 Then
                ActiveAxis = CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                With ActiveAxis
                    .MajorUnitIsAuto = False
                    Min = .MinimumScale
                    Max = .MaximumScale
                    Maj = .MajorUnit
                    TmpMaj = .MajorUnit
                    If sDir = "up" Then
                        ChangeIncrement(True, Maj, Max, Min, MaxInc, MinInc, Apex)
                        GraphOptions.MajorUnitY = Maj
                    Else
                        ChangeIncrement(False, Maj, Max, Min, MaxInc, MinInc, Apex)
                        GraphOptions.MajorUnitY = Maj
                    End If
                    .MajorUnit = GraphOptions.MajorUnitY
                    If .HasMinorGridlines Then
                        TmpMin = .MinorUnit
                        GraphOptions.MinorUnitY = GraphOptions.MajorUnitY / 2
                        .MinorUnit = GraphOptions.MinorUnitY
                    End If
                End With
                ActiveAxis = Nothing
            End If
            ' True is also returned when Index is neither 0 nor 1, in which case nothing is
            ' changed.
            bChgMajorMinorOnAxis = True
        Catch excep As Exception
            Dim EMsg As String = excep.Message
            Dim [ENum] As Integer = Err.Number
            Display_Error(EMsg, [ENum], "ChgMajorMinorOnAxis")
            Err.Number = [ENum]

            ' After reporting the error, the major unit (and the minor unit when gridlines exist)
            ' is set back to the values saved before the change, both in GraphOptions and on the
            ' axis.
            Try
                If Index = 0 Then
                    ActiveAxis = CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                    GraphOptions.MajorUnitX = TmpMaj
                    ActiveAxis.MajorUnit = GraphOptions.MajorUnitX
                    If ActiveAxis.HasMinorGridlines Then
                        GraphOptions.MinorUnitX = TmpMin
                        ActiveAxis.MinorUnit = GraphOptions.MinorUnitX
                    End If
                    ActiveAxis = Nothing
                Else
                    ActiveAxis = CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                    GraphOptions.MajorUnitY = TmpMaj
                    ActiveAxis.MajorUnit = GraphOptions.MajorUnitY
                    If ActiveAxis.HasMinorGridlines Then
                        GraphOptions.MinorUnitY = TmpMin
                        ActiveAxis.MinorUnit = GraphOptions.MinorUnitY
                    End If
                    ActiveAxis = Nothing
                End If
                bChgMajorMinorOnAxis = True
            Catch execp As Exception
                EMsg = execp.Message
                [ENum] = Err.Number
                Display_Error(EMsg, [ENum], "ChgMajorMinorOnAxis_restore")
                Err.Number = [ENum]
                ' False is returned only when the restore itself also fails.
                bChgMajorMinorOnAxis = False
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Finds a "round" major unit for the span Max - Min by stepping the interval count down
    ''' (bBigger) or up until the span divides into a near-whole number, and only Maj is written
    ''' back. If no count between the current one and MinInc or MaxInc qualifies, Maj keeps its old
    ''' value.
    ''' </summary>
    Friend Sub ChangeIncrement(ByVal bBigger As Boolean, ByRef Maj As Double, ByRef Max As Double, _
    ByRef Min As Double, ByRef MaxInc As Integer, ByRef MinInc As Integer, ByRef Apex As Double)

        Try
            Dim TMaj As Double, Range As Double, NumInc As Long, Ndx As Double
            Dim bFound As Boolean, TestMaj As Double, TestRange As Double
            Dim NDecs As Double
            Range = Max - Min
            ' Current number of intervals, rounded to the nearest whole number by CLng; e.g. span
            ' 10 with unit 2 gives 5.
            NumInc = CLng(Range / Maj)

            If bBigger Then
                ' A larger unit is searched for only while more than MinInc intervals exist, so
                ' the count never drops below MinInc.
                If (NumInc > MinInc) Then
                    NDecs = 0
                    ' The span is scaled by powers of ten until it reaches Apex (from below) or
                    ' falls to Apex or less (from above); NDecs counts those powers, negative when
                    ' dividing, so the unit can be scaled back afterwards.
                    If Range < Apex Then
                        Do While Range < Apex
                            Range *= 10
                            NDecs += 1
                        Loop
                    Else
                        If Range > Apex Then
                            Do While Range > Apex
                                Range /= 10
                                NDecs -= 1
                            Loop
                        End If
                    End If
                    NumInc = CLng(NumInc)
                    Do
                        NumInc -= 1
                        TestMaj = Range / NumInc
                        ' True when the candidate has no fractional part at the hundredths place,
                        ' i.e. Int(x*100) equals Int(x)*100; 2500 passes, 1666.67 does not.
                        bFound = ((Int(TestMaj * 100) = Int(TestMaj) * 100))
                    Loop Until (NumInc = MinInc) Or bFound
                    ' Example: Min 0, Max 10, Maj 2 gives NumInc 5; the span becomes 10000 with
                    ' NDecs 3, NumInc 4 gives 2500, which passes, so Maj becomes 2500 / 10^3 =
                    ' 2.5.
                    If bFound Then
                        Maj = TestMaj
                        If NDecs <> 0 Then
                            Maj = TestMaj / (10 ^ NDecs)
                        End If
                    End If
                End If
            Else
                ' Same search in the other direction, capped at MaxInc intervals; with the same
                ' axis, 6 and 7 intervals give 1666.67 and 1428.57, 8 gives 1250, so Maj becomes
                ' 1.25.
                If NumInc < MaxInc Then
                    NDecs = 0
                    If Range < Apex Then
                        Do While Range < Apex
                            Range *= 10
                            NDecs += 1
                        Loop
                    Else
                        If Range > Apex Then
                            Do While Range > Apex
                                Range /= 10
                                NDecs -= 1
                            Loop
                        End If
                    End If
                    NumInc = CLng(NumInc)
                    Do
                        NumInc += 1
                        TestMaj = Range / NumInc
                        bFound = ((Int(TestMaj * 100) = Int(TestMaj) * 100))
                    Loop Until (NumInc = MaxInc) Or bFound
                    If bFound Then
                        Maj = TestMaj
                        If NDecs <> 0 Then
                            Maj = TestMaj / (10 ^ NDecs)
                        End If
                    End If
                End If
            End If

        Catch excep As Exception
            ' A zero Maj makes the interval count impossible to convert and ends here with Maj
            ' unchanged; Err.Number is written back after Display_Error so the caller still sees
            ' the captured value.
            Dim EMsg As String = excep.Message
            Dim [ENum] As Integer = Err.Number
            Display_Error(EMsg, [ENum], "ChangeIncrement")
            Err.Number = [ENum]
        End Try

    End Sub

    ''' <summary>
    ''' Applies the number in TxtBox as the lower or upper limit named by sLimType to the primary X
    ''' or Y axis, rescales the axis and writes the limit that actually resulted back into both the
    ''' text box and GraphOptions. Returns False when there is no chart, the text is not numeric, or
    ''' an error is raised.
    ''' </summary>
    Friend Function bUserSetsAxesLimits(ByRef sLimType As String, ByRef TxtBox As System.Windows.Forms.TextBox) As Boolean
        Dim dVal As Double

        Try
            If IsNothing(GrfHost.Chart) Then
                Return False
            End If
            If IsNumeric(TxtBox.Text) Then
                dVal = CDbl(TxtBox.Text)
            Else
                Return False
            End If
            Dim sAxis As Axis
            Dim bScaleLimChgd As Boolean = False
            Dim bScaled As Boolean, bAnotherTry As Boolean

            ' The limit type is matched case-insensitively; an unrecognised type changes nothing
            ' and still returns True.
            Select Case sLimType.ToLower
                Case "xlo"
                    sAxis = CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                    ' The axis is touched only when the entry differs from its current limit, so
                    ' leaving a text box unchanged does not trigger rescaling or series
                    ' regeneration.
                    If dVal <> sAxis.MinimumScale Then
                        bScaleLimChgd = True
                        If sAxis.ScaleType = XlScaleType.xlScaleLinear Then
                            sAxis.MinimumScale = dVal
                            ' A linear axis is rescaled from its current maximum and minimum; a
                            ' log axis is handed to bScaleLogAxis with the stored X value dGXLo,
                            ' for both the low and high limit.
                            bScaled = bScaleAxis(sAxis, 0, 0, sAxis.MaximumScale, sAxis.MinimumScale, False, 0)
                        Else
                            sAxis.MinimumScale = dVal
                            bScaled = bScaleLogAxis(sAxis, GraphOptions.dGXLo)
                        End If
                        If bScaled Then
                            If bCrossAtMinScale Then sAxis.CrossesAt = sAxis.MinimumScale
                            ' The box shows the limit the axis ended with after rescaling, which
                            ' can differ from what was typed.
                            TxtBox.Text = sAxis.MinimumScale.ToString
                            ' bAnotherTry records whether the stored limit really changed, which
                            ' decides below whether the data-range series is rebuilt.
                            bAnotherTry = GraphOptions.dXLo <> sAxis.MinimumScale
                            GraphOptions.dXLo = sAxis.MinimumScale
                        End If
                    End If
                    sAxis = Nothing
                Case "xhi"
                    sAxis = CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                    If dVal <> sAxis.MaximumScale Then
                        bScaleLimChgd = True
                        ' Here the maximum is written before the scale type is tested, whereas the
                        ' low-limit cases write the minimum inside each branch; the axis receives
                        ' the same value either way.
                        sAxis.MaximumScale = dVal
                        If sAxis.ScaleType = XlScaleType.xlScaleLinear Then
                            bScaled = bScaleAxis(sAxis, 0, 0, sAxis.MaximumScale, sAxis.MinimumScale, False, 0)
                        Else
                            bScaled = bScaleLogAxis(sAxis, GraphOptions.dGXLo)
                        End If
                        If bScaled Then
                            If bCrossAtMinScale Then sAxis.CrossesAt = sAxis.MinimumScale
                            TxtBox.Text = sAxis.MaximumScale.ToString
                            bAnotherTry = GraphOptions.dXHi <> sAxis.MaximumScale
                            GraphOptions.dXHi = sAxis.MaximumScale
                        End If
                    End If
                    sAxis = Nothing
                Case "ylo"
                    sAxis = CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                    If dVal <> sAxis.MinimumScale Then
                        bScaleLimChgd = True
                        If sAxis.ScaleType = XlScaleType.xlScaleLinear Then
                            sAxis.MinimumScale = dVal
                            bScaled = bScaleAxis(sAxis, 0, 0, sAxis.MaximumScale, sAxis.MinimumScale, False, 0)
                        Else
                            sAxis.MinimumScale = dVal
                            ' The Y log case uses dGYLo in place of the X value.
                            bScaled = bScaleLogAxis(sAxis, GraphOptions.dGYLo)
                        End If
                        If bScaled Then
                            If bCrossAtMinScale Then sAxis.CrossesAt = sAxis.MinimumScale
                            TxtBox.Text = sAxis.MinimumScale.ToString
                            bAnotherTry = GraphOptions.dYLo <> sAxis.MinimumScale
                            GraphOptions.dYLo = sAxis.MinimumScale
                        End If
                    End If
                    sAxis = Nothing
                Case "yhi"
                    sAxis = CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                    If dVal <> sAxis.MaximumScale Then
                        bScaleLimChgd = True
                        sAxis.MaximumScale = dVal
                        If sAxis.ScaleType = XlScaleType.xlScaleLinear Then
                            bScaled = bScaleAxis(sAxis, 0, 0, sAxis.MaximumScale, sAxis.MinimumScale, False, 0)
                        Else
                            bScaled = bScaleLogAxis(sAxis, GraphOptions.dGYLo)
                        End If
                        If bScaled Then
                            If bCrossAtMinScale Then sAxis.CrossesAt = sAxis.MinimumScale
                            TxtBox.Text = sAxis.MaximumScale.ToString
                            bAnotherTry = GraphOptions.dYHi <> sAxis.MaximumScale
                            GraphOptions.dYHi = sAxis.MaximumScale
                        End If
                    End If
                    sAxis = Nothing
            End Select
            ' The fitted curve is regenerated only when a limit was changed and rescaled and the
            ' curve is both allowed and switched on.
            If bScaled And bScaleLimChgd And bShowCrv And bCanShowCrv Then
                bGenerateSeries_Crv()
            End If
            ' The data-range series is rebuilt only when the stored limit moved and the data-range
            ' option is on.
            If bAnotherTry And GraphOptions.bDataRange Then
                GenerateDataRangeSeries()
            End If
            bUserSetsAxesLimits = True

        Catch excep As Exception
            Dim EMsg As String = excep.Message
            Dim [ENum] As Integer = Err.Number
            Display_Error(EMsg, [ENum], "bUserSetsAxesLimits")
            Err.Number = [ENum]
            bUserSetsAxesLimits = False
        End Try

    End Function

#End Region

#Region "Event Handling  - form controls"

    ''' <summary>
    ''' Validates a limit entry when its text box loses focus, applies it through
    ''' bUserSetsAxesLimits and refreshes the chart image; on any validation error it shows a
    ''' dialog, puts back the value held in sOldVal and returns focus to the box. TxtBoxCompare
    ''' holds the opposite limit of the same axis, and Chkbox adds the must-exceed-zero rule.
    ''' </summary>
    Friend Sub txtLim_LostFocus(ByRef sLimType As String, ByRef Txtbox As System.Windows.Forms.TextBox, _
    ByRef TxtBoxCompare As System.Windows.Forms.TextBox, ByRef Chkbox As System.Windows.Forms.CheckBox)

        Dim sErr As String, dCompLim As Double, dVal As Double, sEMsg As String

        Try
            sErr = String.Empty
            If Not IsNumeric(Txtbox.Text) Then                      'not numeric?...
                sErr = "Input is non-numeric"
            Else
                dVal = CDbl(Txtbox.Text)
                ' The opposite limit is parsed without a numeric check; non-numeric text there
                ' raises an error that goes to the Catch block.
                dCompLim = CDbl(TxtBoxCompare.Text)
                Select Case sLimType.ToLower
                    Case "xlo"
                        ' When giCrvNdx is 2, an X limit must be above zero if the check box is
                        ' checked and may not be negative in any case; GoTo skips the remaining
                        ' tests so only the first error is reported.
                        If (giCrvNdx = 2) And (Chkbox.CheckState = CheckState.Checked) And (dVal <= 0) Then
                            sErr = "Value must exceed zero"
                            GoTo CkInputErr
                        End If
                        If (giCrvNdx = 2) And (dVal < 0) Then      'bad if neg...for X-axis logX
                            sErr = "Value cannot be negative"
                            GoTo CkInputErr
                        End If
                        ' Example: with an upper limit of 10, entering 10 or 12 as the lower limit
                        ' is rejected and the box reverts to sOldVal.
                        If dVal >= dCompLim Then                    ' >, = cases..X or Y ...w/lims error
                            sErr = "Value must be less than upper limit"
                            GoTo CkInputErr
                        End If
                    Case "xhi"
                        If (giCrvNdx = 2) And (Chkbox.CheckState = CheckState.Checked) And (dVal <= 0) Then
                            sErr = "Value must exceed zero"
                            GoTo CkInputErr
                        End If
                        If (giCrvNdx = 2) And (dVal < 0) Then       'bad if neg...for X-axis logX
                            sErr = "Value cannot be negative"
                            GoTo CkInputErr
                        End If
                        If dVal <= dCompLim Then                    ' <, = cases..X or Y..w/lims error
                            sErr = "Value must exceed lower limit"
                            GoTo CkInputErr
                        End If
                    Case "ylo"
                        ' Y limits get the above-zero rule when giCrvNdx is 1 or 2 and the check
                        ' box is checked; no separate negative test applies to Y.
                        If ((giCrvNdx = 1) Or (giCrvNdx = 2)) And (Chkbox.CheckState = CheckState.Checked) And (dVal <= 0) Then
                            sErr = "Value must exceed zero"
                            GoTo CkInputErr
                        End If
                        If dVal >= dCompLim Then                    ' > , = cases..X or Y ...w/lims error
                            sErr = "Value must be less than upper limit"
                            GoTo CkInputErr
                        End If
                    Case "yhi"
                        ' ElseIf stands in for the GoTo used above, giving the same
                        ' first-error-only result.
                        If ((giCrvNdx = 1) Or (giCrvNdx = 2)) And (Chkbox.CheckState = CheckState.Checked) And (dVal <= 0) Then
                            sErr = "Value must exceed zero"
                        ElseIf dVal <= dCompLim Then                    ' < , = cases..X or Y ..w/lims error
                            sErr = "Value must exceed lower limit"
                        End If
                End Select
            End If
CkInputErr:
            If String.IsNullOrEmpty(sErr) Then
                ' If applying the value fails, the old text is restored and applied again so the
                ' axis matches the box; the result of that second call is not checked.
                If Not bUserSetsAxesLimits(sLimType, Txtbox) Then           'NO?..reset
                    Txtbox.Text = sOldVal
                    bUserSetsAxesLimits(sLimType, Txtbox)
                Else                                                        'YES...
                    If bGraphCtrlsOn Then
                        SetButtonsOnChange()
                    End If
                    ' The chart image is refreshed only after a successful apply.
                    XferChartToImage()
                End If
            Else
                sEMsg = "Input error"
                Display_Dialog(sErr, sEMsg, "/O")
                Txtbox.Text = sOldVal
                Txtbox.Focus()
            End If

        Catch excep As Exception
            Dim EMsg As String = excep.Message
            Dim [ENum] As Integer = Err.Number
            Display_Error(EMsg, [ENum], "txtLim_LostFocus")
            Err.Number = [ENum]
        End Try

    End Sub

    Friend Sub txtSeries_LostFocus_Handler(ByRef Srs As Series)

        SeriesShowHandler(1, Srs)
        If bGraphCtrlsOn Then
            SetButtonsOnChange()
        End If

    End Sub

    ''' <summary>
    ''' Restores graph options from the original set (Index 0) or the most recent save (other Index
    ''' values), pushes them onto the options form, and reapplies titles, axis limits, units and
    ''' crossing to the chart before regenerating the curve and refreshing the image.
    ''' </summary>
    Friend Sub cmdReset_Click(ByVal Index As Integer)

        Try
            ' bXferChartToImage stays False while the chart is rebuilt and is set True only just
            ' before the single transfer at the end.
            bXferChartToImage = False
            'reset graph options w/save..
            If Index = 0 Then
                GraphOptions = GraphOptionsOriginal
            Else
                GraphOptions = GraphOptionsRecentSave
            End If
            SetGraphOptionsOnForm(EZQforms.GraphOptions)
            ' When both log options are enabled, the chosen set is assigned and put on the form a
            ' second time, so any change the first form update made to GraphOptions is replaced
            ' again.
            If GraphOptions.bXlogEnable And GraphOptions.bYlogEnable Then
                If Index = 0 Then
                    GraphOptions = GraphOptionsOriginal
                Else
                    GraphOptions = GraphOptionsRecentSave
                End If
                SetGraphOptionsOnForm(EZQforms.GraphOptions)
            End If

            ChartTitleHandler()
            XAxisTitleHandler()
            YAxisTitleHandler()

            'X-axis first...
            With CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                ' The axis receives the maximum first, then the minimum.
                .MaximumScale = GraphOptions.dXHi
                .MinimumScale = GraphOptions.dXLo
                ' Major and minor units are written only for a linear axis.
                If Not GraphOptions.bXlog Then
                    .MajorUnit = GraphOptions.MajorUnitX
                    .MinorUnit = GraphOptions.MinorUnitX
                End If
                .HasTitle = GraphOptions.bXAxisTitle
                ' Character code 182 in a stored title becomes a carriage return, giving a
                ' multi-line caption.
                If .HasTitle Then .AxisTitle.Caption = Replace(GraphOptions.sXAxisTitle, Chr(182), vbCr)
                ' With bCrossAtMinScale set, the other axis crosses at this axis's new minimum.
                If bCrossAtMinScale Then
                    .CrossesAt = .MinimumScale
                End If
            End With

            'Y-axis...
            With CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                .MaximumScale = GraphOptions.dYHi
                .MinimumScale = GraphOptions.dYLo
                If Not GraphOptions.bYlog Then
                    .MajorUnit = GraphOptions.MajorUnitY
                    .MinorUnit = GraphOptions.MinorUnitY
                End If
                .HasTitle = GraphOptions.bYAxisTitle
                If .HasTitle Then
                    .AxisTitle.Caption = Replace(GraphOptions.sYAxisTitle, Chr(182), vbCr)
                End If
                If bCrossAtMinScale Then
                    .CrossesAt = .MinimumScale
                End If
            End With

            If bCanShowCrv And bShowCrv Then
                bGenerateSeries_Crv()
            End If
            ' The reset button just used is disabled before SetResetButtons updates the reset
            ' controls.
            If Index = 0 Then
                EZQforms.RegressForm.cmdReset_0.Enabled = False
            Else
                EZQforms.RegressForm.cmdReset_1.Enabled = False
            End If
            Call SetResetButtons()
            bXferChartToImage = True
            XferChartToImage()

        Catch excep As Exception
            Dim EMsg As String = excep.Message
            Dim [ENum] As Integer = Err.Number
            Display_Error(EMsg, [ENum], "cmdReset_Click")
            Err.Number = [ENum]
        End Try

    End Sub

#End Region

#Region "Workbook Functions"

    ''' <summary>
    ''' Saves an unsaved workbook under the name sW in Excel's AutoRecover folder; a workbook
    ''' already marked saved is left as is.
    ''' </summary>
    Friend Sub SaveAs_WB_inAutoRecoverPath(ByVal Wkb As Workbook, ByVal sW As String)

        Dim sDestPath As String, XlApp As Excel.Application
        If Wkb.Saved = True Then Exit Sub
        XlApp = CType(Wkb.Parent, Excel.Application)
        Dim Tmp As Boolean = XlApp.DisplayAlerts
        sDestPath = XlApp.AutoRecover.Path
        ' The AutoRecover path may or may not end with a backslash, so one is added when missing
        ' before the name is appended.
        If Right(sDestPath, 1) <> "\" Then sDestPath &= "\"
        sDestPath &= sW
        ' Alerts are off during SaveAs so Excel does not prompt, for instance about replacing a
        ' file of the same name.
        XlApp.DisplayAlerts = False
        Try
            Wkb.SaveAs(sDestPath)
        Finally
            ' The caller's DisplayAlerts setting is restored even when SaveAs raises; that
            ' exception is not caught here and reaches the caller.
            XlApp.DisplayAlerts = Tmp
        End Try

    End Sub

    ''' <summary>
    ''' With FromWB omitted, breaks every Excel link in InWB; otherwise only links whose source
    ''' equals FromWB.FullName.
    ''' </summary>
    Friend Sub ClearWBLinks(ByVal InWB As Workbook, Optional ByVal FromWB As Workbook = Nothing)

        Dim bClearAll As Boolean, RWB As Object
        Try
            bClearAll = IsNothing(FromWB)
            RWB = InWB.LinkSources(XlLinkType.xlLinkTypeExcelLinks)
            ' LinkSources yields an array only when the workbook has Excel links, so a workbook
            ' without links is skipped.
            If IsArray(RWB) Then
                For Each BookName As String In RWB
                    If bClearAll Then
                        InWB.BreakLink(BookName, XlLinkType.xlLinkTypeExcelLinks)
                    ElseIf BookName = FromWB.FullName Then
                        InWB.BreakLink(BookName, XlLinkType.xlLinkTypeExcelLinks)
                    End If
                Next
            End If

        Catch excep As Exception
            Dim EMsg As String = excep.Message
            Dim [ENum] As Integer = Err.Number
            Display_Error(EMsg, [ENum], "ClearWBLinks")
            Err.Number = [ENum]
        End Try

    End Sub

#End Region

#Region " Check Series on check handler"

    ''' <summary>
    ''' Shows or hides a series when its check box changes, but will not let the box be unchecked
    ''' while the chart has fewer than two series.
    ''' </summary>
    Friend Sub chkSeries_CheckedChanged(ByRef chkSeries As System.Windows.Forms.CheckBox, ByRef Series As Series)

        ' The static flag persists across calls: re-checking the box below raises this handler
        ' again, and the flag makes that nested call return at once.
        Static bDontChgChk As Boolean
        Dim Nsrs As Integer, Ndx As Integer
        Try
            If bDontChgChk Then Exit Sub
            If chkSeries.CheckState = CheckState.Unchecked Then
                Nsrs = CType(GrfHost.Chart.SeriesCollection(), SeriesCollection).Count
                If Nsrs < 2 Then
                    bDontChgChk = True
                    chkSeries.CheckState = CheckState.Checked
                    bDontChgChk = False
                    Exit Sub
                End If
            End If
            ' Index 0 is passed to SeriesShowHandler here, whereas the text-box handler above
            ' passes 1.
            Ndx = 0
            SeriesShowHandler(Ndx, Series)
            If bGraphCtrlsOn Then
                SetButtonsOnChange()
            End If

        Catch excep As Exception
            Dim EMsg As String = excep.Message
            Dim [ENum] As Integer = Err.Number
            Display_Error(EMsg, [ENum], "chkSeries_CheckedChanged")
            Err.Number = [ENum]
        End Try

    End Sub

    ''' <summary>
    ''' Formats columns only: A:Z shrink text to fit, columns A and Z are 2 wide, and B through Y
    ''' are set to a width of 0.05.
    ''' </summary>
    Private Sub ProtectSheet(ByRef Sheet As Worksheet)

        With Sheet
            .Range("A:Z").ShrinkToFit = True
            .Range("A:A").ColumnWidth = 2
            .Range("B:Y").ColumnWidth = 0.05
            .Range("Z:Z").ColumnWidth = 2
        End With

    End Sub

    ''' <summary>
    ''' Replaces the clipboard contents with the graph picture box image in bitmap format; errors
    ''' are reported, not raised.
    ''' </summary>
    Friend Sub CopyGraphToClipBoard()

        Try
            Call My.Computer.Clipboard.Clear()
            Call My.Computer.Clipboard.SetData(DataFormats.Bitmap, PicBox_Graph.Image)
        Catch excep As Exception
            Dim EMsg As String = excep.Message
            Dim [ENum] As Integer = Err.Number
            Display_Error(EMsg, [ENum], "CopyGraphToClipBoard")
            Err.Number = [ENum]
        End Try

    End Sub

#End Region

End Module
