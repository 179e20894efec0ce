' Keeps the Excel chart's graph options, the GraphOptions form and the shared GraphOptions state
' in step, and switches the chart's primary X and Y axes between linear and logarithmic scales.
' SetGraphOptionsOnForm copies the stored state onto the form, while SeriesShowHandler and
' SetLogLinearGraphOptions carry the user's choices back into that state and onto the chart.
' bLogLinearHandler compares the wanted log flags with each axis's current scale type and calls
' bAxisToLogX or bAxisToLogY. Those save the linear limits and units into the ...Sav fields before
' bScaleLogAxis rescales the axis to powers of ten, and XAxisToStd and YAxisToStd later restore
' from those saved fields. Most routines catch exceptions and report them through Display_Error.
Option Strict On
Option Explicit On

Imports Microsoft.Office.Interop.Excel

Partial Module Graphing
    '----------------------------------------------------------------------------------------------------------------------
    ' GLOBAL GRAPH ROUTINES
    '----------------------------------------------------------------------------------------------------------------------

    '----------------------------------------------------------------------------------------------------------------------
    Friend Sub SetGraphOptionsOnForm(ByRef frm As GraphOptions_form)
        ' Fills every control on the form from GraphOptions and the four series objects; the form
        ' is passed ByRef and changed in place.
        Try
            With frm
                ' Stored titles keep real carriage returns, but the single-line text boxes show
                ' each vbCr as Chr(182); SeriesShowHandler turns Chr(182) back into vbCr when a
                ' name is read from the form.
                .txtTitle_Graf.Text = Replace(Expression:=GraphOptions.sTitle, Find:=vbCr, Replacement:=Chr(182))
                .txtTitle_Y.Text = Replace(Expression:=GraphOptions.sYAxisTitle, Find:=vbCr, Replacement:=Chr(182))
                .txtTitle_X.Text = Replace(Expression:=GraphOptions.sXAxisTitle, Find:=vbCr, Replacement:=Chr(182))
                ' Limits are written with the default ToString, so they appear in the current
                ' culture's number format.
                .txtLimX_Lo.Text = GraphOptions.dXLo.ToString
                .txtLimX_Hi.Text = GraphOptions.dXHi.ToString
                .txtLimY_Lo.Text = GraphOptions.dYLo.ToString
                .txtLimY_Hi.Text = GraphOptions.dYHi.ToString
                .chkTitle_Graph.Checked = GraphOptions.bChartTitle
                .chkLegend.Checked = GraphOptions.bLegend
                .chkAxisLbl_X.Checked = GraphOptions.bXAxisTitle
                .chkAxisLbl_Y.Checked = GraphOptions.bYAxisTitle
                .chkEqn.Checked = GraphOptions.bEqn
                .chkRsq.Checked = GraphOptions.bRsq
                .chkDataRng.Checked = GraphOptions.bDataRange
                ' When an axis option is not enabled, its box is unchecked, hidden and disabled,
                ' so SetLogLinearGraphOptions, which reads only enabled boxes, will store False
                ' for that flag.
                If GraphOptions.bLogLinearEnable Then
                    .chkLogLin.Checked = GraphOptions.bLogLinear
                Else
                    .chkLogLin.Checked = False
                    .chkLogLin.Visible = False
                    .chkLogLin.Enabled = False
                End If
                If GraphOptions.bXlogEnable Then
                    .chkLogFormX.Checked = GraphOptions.bXlog
                Else
                    .chkLogFormX.Checked = False
                    .chkLogFormX.Visible = False
                    .chkLogFormX.Enabled = False
                End If
                If GraphOptions.bYlogEnable Then
                    .chkLogFormY.Checked = GraphOptions.bYlog
                Else
                    .chkLogFormY.Checked = False
                    .chkLogFormY.Visible = False
                    .chkLogFormY.Enabled = False
                End If
                .chkGridMajor.Checked = GraphOptions.bShowGridLines
                .chkGridMinor.Checked = GraphOptions.bShowGridMinor
                ' A series' checkbox and name box are shown only when that series is enabled;
                ' txtSeries_LostFocus_Handler is called only after the name text has been set.
                If DatHst.bEnable Then
                    .chkSeries_Dat.Visible = True
                    .txtSeries_Dat.Visible = True
                    .chkSeries_Dat.Checked = GraphOptions.bShowSeriesDat
                    .txtSeries_Dat.Text = Replace(Expression:=GraphOptions.sSeriesDatName, Find:=vbCr, Replacement:=Chr(182))
                    txtSeries_LostFocus_Handler(DatHst)
                Else
                    .chkSeries_Dat.Visible = False
                    .txtSeries_Dat.Visible = False
                End If

                If CrvSrs.bEnable Then
                    .chkSeries_Crv.Visible = True
                    .txtSeries_Crv.Visible = True
                    .chkSeries_Crv.Checked = GraphOptions.bShowSeriesCrv
                    .txtSeries_Crv.Text = Replace(Expression:=GraphOptions.sSeriesCrvName, Find:=vbCr, Replacement:=Chr(182))
                    txtSeries_LostFocus_Handler(CrvSrs)
                Else
                    .chkSeries_Crv.Visible = False
                    .txtSeries_Crv.Visible = False
                End If

                If CrvPrj.bEnable Then
                    .chkSeries_Prj.Visible = True
                    .txtSeries_Prj.Visible = True
                    .chkSeries_Prj.Checked = GraphOptions.bShowSeriesPrj
                    .txtSeries_Prj.Text = Replace(Expression:=GraphOptions.sSeriesPrjName, Find:=vbCr, Replacement:=Chr(182))
                    txtSeries_LostFocus_Handler(CrvPrj)
                Else
                    .chkSeries_Prj.Visible = False
                    .txtSeries_Prj.Visible = False
                End If

                If KtrPrj.bEnable Then
                    .chkSeries_Ktr.Visible = True
                    .txtSeries_Ktr.Visible = True
                    .chkSeries_Ktr.Checked = GraphOptions.bShowSeriesPrp
                    .txtSeries_Ktr.Text = Replace(Expression:=GraphOptions.sSeriesPrpName, Find:=vbCr, Replacement:=Chr(182))
                    txtSeries_LostFocus_Handler(KtrPrj)
                Else
                    .chkSeries_Ktr.Visible = False
                    .txtSeries_Ktr.Visible = False
                End If

            End With
            Exit Sub
        Catch ex As Exception
            ' The exception message and the current Err.Number go to Display_Error, and Err.Number
            ' is then put back in case that call changed it; the same pattern is used in every
            ' Catch block below.
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "SetGraphOptionsOnForm"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------------------------------
    Friend Sub SeriesShowHandler(ByRef iCtrl As Integer, ByRef Srs As Series)
        ' iCtrl 0 means the series checkbox changed, and any other value means its name box was
        ' edited; Srs is passed ByRef, so a rename changes the caller's series object.
        Try
            ' Exits at once while bGraphCtrlsOn is False, so control events fired at that point
            ' change neither the chart nor the stored options.
            If Not bGraphCtrlsOn Then Exit Sub
            With EZQforms.GraphOptions
                Dim CheckBoxCtrl As System.Windows.Forms.CheckBox
                Dim TextBoxCtrl As System.Windows.Forms.TextBox
                ' The series is found by matching its current name against the four known series
                ' names; a name that matches none exits without change, and if two series shared a
                ' name the first Case would win.
                Select Case Srs.sName
                    Case DatHst.sName
                        TextBoxCtrl = .txtSeries_Dat
                        CheckBoxCtrl = .chkSeries_Dat
                    Case CrvSrs.sName
                        TextBoxCtrl = .txtSeries_Crv
                        CheckBoxCtrl = .chkSeries_Crv
                    Case CrvPrj.sName
                        TextBoxCtrl = .txtSeries_Prj
                        CheckBoxCtrl = .chkSeries_Prj
                    Case KtrPrj.sName
                        TextBoxCtrl = .txtSeries_Ktr
                        CheckBoxCtrl = .chkSeries_Ktr
                    Case Else
                        Exit Sub
                End Select

                If iCtrl = 0 Then
                    ' The checkbox sets the show flag, then the series is put on the chart or
                    ' removed by name, and the chart image is refreshed.
                    Srs.bShow = CheckBoxCtrl.CheckState = CheckState.Checked
                    If Srs.bShow Then Call PutSeriesOnChart(Srs, False) Else Call RemoveSeries(Srs.sName)
                    Call XferChartToImage()
                    ' The flag is mirrored into GraphOptions so SetGraphOptionsOnForm shows the
                    ' same state next time; note that KtrPrj maps to bShowSeriesPrp.
                    Select Case Srs.sName
                        Case DatHst.sName
                            GraphOptions.bShowSeriesDat = DatHst.bShow
                        Case CrvSrs.sName
                            GraphOptions.bShowSeriesCrv = CrvSrs.bShow
                        Case CrvPrj.sName
                            GraphOptions.bShowSeriesPrj = CrvPrj.bShow
                        Case KtrPrj.sName
                            GraphOptions.bShowSeriesPrp = KtrPrj.bShow
                    End Select
                Else
                    Dim sName As String
                    ' The trimmed text is passed through sCleanOutCarriageCtrls, and Chr(182) is
                    ' then turned back into vbCr, matching the display convention used by
                    ' SetGraphOptionsOnForm.
                    sName = sCleanOutCarriageCtrls(TextBoxCtrl.Text.Trim, vbCr)
                    sName = Replace(sName, Chr(182), vbCr)
                    ' Nothing happens when the name is unchanged; the old name is kept because the
                    ' chart series is still looked up under it.
                    If Srs.sName <> sName.ToString Then
                        Dim sSeriesNameOld As String
                        sSeriesNameOld = Srs.sName
                        Srs.sName = sName
                        ' The worksheet header goes in row 1 of the column given by the first
                        ' character of Srs.sRY, with line breaks as spaces; for example, sRY
                        ' "C2:C20" writes cell "C1".
                        If Not IsNothing(GrfHost.WkSht) Then GrfHost.WkSht.Range(Left(Srs.sRY, 1) & "1").Value2 = Replace(sName, vbCr, " ")
                        If Not IsNothing(GrfHost.Chart) Then
                            If Not IsNothing(GrfHost.Chart.SeriesCollection(sSeriesNameOld)) Then
                                CType(GrfHost.Chart.SeriesCollection(sSeriesNameOld), Microsoft.Office.Interop.Excel.Series).Name = Srs.sName
                                ' The chart image is refreshed only when the chart has a legend.
                                If GrfHost.Chart.HasLegend Then Call XferChartToImage()
                            End If
                        End If
                    End If
                End If
            End With
            Exit Sub
        Catch ex As Exception
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "SeriesShowHandler"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------------------------------
    Public Sub SetLogLinearGraphOptions(ByVal iAxis As Integer)
        ' iAxis 1 reads the X box, 2 the Y box, and 3 both plus the log-linear box; a disabled box
        ' always stores False.
        Try
            With EZQforms.GraphOptions
                If iAxis = 1 Or iAxis = 3 Then
                    ' The line continuation makes the Else part of the single-line If, so the
                    ' assignment to False runs only when the box is disabled.
                    If .chkLogFormX.Enabled Then GraphOptions.bXlog = .chkLogFormX.CheckState = CheckState.Checked Else _
                        GraphOptions.bXlog = False
                End If
                If iAxis = 2 Or iAxis = 3 Then
                    If .chkLogFormY.Enabled Then GraphOptions.bYlog = .chkLogFormY.CheckState = CheckState.Checked Else _
                        GraphOptions.bYlog = False
                End If
                If iAxis = 3 Then
                    If .chkLogLin.Enabled Then GraphOptions.bLogLinear = .chkLogLin.CheckState = CheckState.Checked Else _
                        GraphOptions.bLogLinear = False
                End If
            End With
        Catch ex As Exception
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "SetLogLinearGraphOptions"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------------------------------
    Public Sub SetButtonsOnChange()
        ' Errors are ignored here; the form's disabled state is saved, lifted while both reset
        ' buttons are enabled, and put back afterwards.
        On Error Resume Next
        With EZQforms.RegressForm
            Dim bSave As Boolean = Not .Enabled
            If bSave Then .Enabled = True
            .cmdReset_0.Enabled = True
            .cmdReset_1.Enabled = True
            If bSave Then .Enabled = False
        End With
        ' Visibility is decided after the buttons are enabled, and bGraphSave is set last to mark
        ' that the graph has changes.
        Call SetResetButtons()
        bGraphSave = True
    End Sub

    '----------------------------------------------------------------------------------------------------------------------
    Friend Sub SetResetButtons()
        On Error Resume Next
        With EZQforms.RegressForm
            Dim bSave As Boolean = Not .Enabled
            If bSave Then .Enabled = True
            ' Each reset button is shown only if it is enabled and its saved option set, the
            ' original or the most recent save, has bCanResetTo set.
            .cmdReset_0.Visible = .cmdReset_0.Enabled And GraphOptionsOriginal.bCanResetTo
            .cmdReset_1.Visible = .cmdReset_1.Enabled And GraphOptionsRecentSave.bCanResetTo
            If bSave Then .Enabled = False
        End With
    End Sub

    ' *********************************************************************************************************
    '   ROUTINES PROCESSING LINEAR AND LOG FORMS OF AXES ON GRAPH
    ' *********************************************************************************************************
    '
    Public Function bLogLinearHandler(ByVal iAxis As Integer) As Boolean
        ' Returns True when the requested scales are applied and False when a log conversion
        ' fails, in which case the axes are returned to linear, or when an exception occurs.
        Dim bW As Boolean
        Dim bXLinear As Boolean = False
        Try
            ' A shown data-range series is removed before any axis change and regenerated on every
            ' normal exit path, but not after an exception.
            bW = EZQforms.GraphOptions.chkDataRng.CheckState = CheckState.Checked
            If bW Then RemoveSeries(DatRng.sName)

            If iAxis = 1 Or iAxis = 3 Then
                ' An axis is converted only when its flag and its current scale type disagree, so
                ' a call that matches the chart leaves that axis alone.
                If GraphOptions.bXlog And CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis).ScaleType = XlScaleType.xlScaleLinear Then
                    If bAxisToLogX() Then
                        ' The X increment panel is disabled while the axis is logarithmic, because
                        ' bScaleLogAxis sets the axis units to automatic.
                        EZQforms.GraphOptions.pnlUpDownIncrement_X.Enabled = False
                        ' Records that X was made logarithmic in this call, so a later failure on
                        ' Y can put X back as well.
                        bXLinear = True
                    Else
                        ' bAxisToLogX leaves bXlog True on failure; XAxisToStd clears it and
                        ' reapplies the saved linear limits.
                        XAxisToStd()
                        If bW Then GenerateDataRangeSeries()
                        bLogLinearHandler = False
                        Exit Function
                    End If
                ElseIf Not GraphOptions.bXlog And CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis).ScaleType = XlScaleType.xlScaleLogarithmic Then
                    ' Returning to linear re-enables the increment panel that the log conversion
                    ' disabled.
                    XAxisToStd()
                    EZQforms.GraphOptions.pnlUpDownIncrement_X.Enabled = True
                End If
            End If
            If iAxis = 2 Or iAxis = 3 Then
                If GraphOptions.bYlog And CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis).ScaleType = XlScaleType.xlScaleLinear Then
                    If bAxisToLogY() Then
                        EZQforms.GraphOptions.pnlUpDownIncrement_Y.Enabled = False
                    Else
                        ' When Y fails after X succeeded in the same call, both axes go back to
                        ' linear, so the chart is never left half converted.
                        If bXLinear Then XAxisToStd()
                        YAxisToStd()
                        If bW Then GenerateDataRangeSeries()
                        bLogLinearHandler = False
                        Exit Function
                    End If
                ElseIf Not GraphOptions.bYlog And CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis).ScaleType = XlScaleType.xlScaleLogarithmic Then
                    YAxisToStd()
                    EZQforms.GraphOptions.pnlUpDownIncrement_Y.Enabled = True
                End If
            End If
            If bW Then GenerateDataRangeSeries()
            bLogLinearHandler = True
            Exit Function
        Catch ex As Exception
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "LogLinearHandler"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
            bLogLinearHandler = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Must run while the X axis is still linear, because the limits and units it saves are the
    ''' ones XAxisToStd later restores.
    ''' </summary>
    Private Function bAxisToLogX() As Boolean
        Dim dA As Double
        Dim dB As Double
        Dim bChanged As Boolean = False
        Try
            Dim xAxis As Axis = CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
            With xAxis
                ' The flag is set before scaling; on failure it stays True until the caller's
                ' XAxisToStd clears it.
                GraphOptions.bXlog = True
                bChanged = False
                dA = .MaximumScale
                dB = .MinimumScale
                With GraphOptions
                    ' The saved fields have to be captured before bScaleLogAxis changes the axis.
                    .dXLoSav = xAxis.MinimumScale
                    .dXHiSav = xAxis.MaximumScale
                    .MajorUnitXSav = xAxis.MajorUnit
                    .MinorUnitXSav = xAxis.MinorUnit
                    ' GraphOptions.dGXLo is passed as DataMin; a value of zero or below makes
                    ' bScaleLogAxis refuse, and the saved limits are written back to undo any
                    ' partial change.
                    If Not bScaleLogAxis(Axis:=xAxis,
                                         DataMin:=.dGXLo) Then
                        xAxis.MinimumScale = .dXLoSav
                        xAxis.MaximumScale = .dXHiSav
                        .MajorUnitX = .MajorUnitXSav
                        .MinorUnitX = .MinorUnitXSav
                        bAxisToLogX = False
                        Exit Function
                    End If
                End With
                ' bChanged is set when either limit moved, using the values read before scaling,
                ' so the curve series, stored limits and text boxes are refreshed only when the
                ' visible range changed.
                If dA <> .MaximumScale Then bChanged = True
                If dB <> .MinimumScale Then bChanged = True
                ' When bCrossAtMinScale is set, the other axis crosses at the new log minimum.
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
            End With
            If bChanged Then
                If bCanShowCrv And bShowCrv Then bGenerateSeries_Crv()
                GraphOptions.dXLo = xAxis.MinimumScale
                GraphOptions.dXHi = xAxis.MaximumScale
                With EZQforms.GraphOptions
                    .txtLimX_Lo.Text = GraphOptions.dXLo.ToString
                    .txtLimX_Hi.Text = GraphOptions.dXHi.ToString
                End With
            End If
            bAxisToLogX = True
        Catch ex As Exception
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "XAxisToLog"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
            bAxisToLogX = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Works like bAxisToLogX for the value axis, except that the Y limit boxes are written only if
    ''' the GraphOptions form exists.
    ''' </summary>
    Private Function bAxisToLogY() As Boolean
        Dim dA As Double
        Dim dB As Double
        Dim bChanged As Boolean = False
        Try
            Dim yAxis As Axis = CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
            With yAxis
                GraphOptions.bYlog = True
                bChanged = False
                dA = .MaximumScale
                dB = .MinimumScale
                With GraphOptions
                    .dYLoSav = yAxis.MinimumScale
                    .dYHiSav = yAxis.MaximumScale
                    .MajorUnitYSav = yAxis.MajorUnit
                    .MinorUnitYSav = yAxis.MinorUnit
                    If Not bScaleLogAxis(Axis:=yAxis,
                                         DataMin:=GraphOptions.dGYLo) Then
                        yAxis.MinimumScale = .dYLoSav
                        yAxis.MaximumScale = .dYHiSav
                        .MajorUnitY = .MajorUnitYSav
                        .MinorUnitY = .MinorUnitYSav
                        bAxisToLogY = False
                        Exit Function
                    End If
                End With
                If dA <> .MaximumScale Then bChanged = True
                If dB <> .MinimumScale Then bChanged = True
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
            End With
            If bChanged Then
                If bCanShowCrv And bShowCrv Then bGenerateSeries_Crv()
                GraphOptions.dYLo = yAxis.MinimumScale
                GraphOptions.dYHi = yAxis.MaximumScale
                With EZQforms
                    If FormExists(.GraphOptions) Then
                        With .GraphOptions
                            .txtLimY_Lo.Text = GraphOptions.dYLo.ToString
                            .txtLimY_Hi.Text = GraphOptions.dYHi.ToString
                        End With
                    End If
                End With
            End If
            bAxisToLogY = True
        Catch ex As Exception
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "YAxisToLog"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
            bAxisToLogY = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Clears bXlog and restores the limits and units saved by bAxisToLogX; without an earlier log
    ''' conversion those saved fields hold whatever values they had before.
    ''' </summary>
    Private Sub XAxisToStd()
        Try
            GraphOptions.bXlog = False
            With CType(GrfHost.Chart.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                GraphOptions.dXLo = GraphOptions.dXLoSav
                GraphOptions.dXHi = GraphOptions.dXHiSav
                ' The comparison is made before anything is written, so bChanged tells whether the
                ' log limits differed from the saved linear ones.
                Dim bChanged As Boolean = .MinimumScale <> GraphOptions.dXLo Or .MaximumScale <> GraphOptions.dXHi
                .ScaleType = XlScaleType.xlScaleLinear
                .MinimumScale = GraphOptions.dXLo
                ' CrossesAt is set right after the minimum so the crossing follows the restored
                ' lower limit.
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
                .MaximumScale = GraphOptions.dXHi
                .MajorUnit = GraphOptions.MajorUnitXSav
                .MinorUnit = GraphOptions.MinorUnitXSav
                If bChanged Then
                    ' The curve series is regenerated and the form boxes updated only when the
                    ' limits actually changed.
                    If bCanShowCrv And bShowCrv Then bGenerateSeries_Crv()
                    With EZQforms.GraphOptions
                        .txtLimX_Lo.Text = GraphOptions.dXLo.ToString
                        .txtLimX_Hi.Text = GraphOptions.dXHi.ToString
                    End With
                End If
            End With
        Catch ex As Exception
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "XAxisToStd"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of XAxisToStd for the value axis, restoring the dY...Sav limits and the Y unit
    ''' fields.
    ''' </summary>
    Private Sub YAxisToStd()
        Try
            GraphOptions.bYlog = False
            With CType(GrfHost.Chart.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                GraphOptions.dYLo = GraphOptions.dYLoSav
                GraphOptions.dYHi = GraphOptions.dYHiSav
                Dim bChanged As Boolean = .MinimumScale <> GraphOptions.dYLo Or .MaximumScale <> GraphOptions.dYHi
                .ScaleType = XlScaleType.xlScaleLinear
                .MinimumScale = GraphOptions.dYLo
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
                .MaximumScale = GraphOptions.dYHi
                .MajorUnit = GraphOptions.MajorUnitYSav
                .MinorUnit = GraphOptions.MinorUnitYSav
                If bChanged Then
                    If bCanShowCrv And bShowCrv Then bGenerateSeries_Crv()
                    With EZQforms.GraphOptions
                        .txtLimY_Lo.Text = GraphOptions.dYLo.ToString
                        .txtLimY_Hi.Text = GraphOptions.dYHi.ToString
                    End With
                End If
            End With
        Catch ex As Exception
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "YAxisToStd"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
        End Try
    End Sub

    ''' <summary>
    ''' Widens the axis to whole powers of ten and makes it logarithmic; for example, a minimum of
    ''' 3.5 and a maximum of 420 become 1 and 1000, and a minimum of 0.04 becomes 0.01.
    ''' </summary>
    Private Function bScaleLogAxis(ByRef Axis As Axis, Optional DataMin As Double? = Nothing) As Boolean
        Try
            Dim MinScale As Double
            With Axis
                MinScale = .MinimumScale
                ' Given a DataMin of zero or below, no log axis is possible, so a dialog names the
                ' axis from its type and the axis is left untouched.
                If DataMin IsNot Nothing Then
                    If DataMin.Value <= 0 Then
                        bScaleLogAxis = False
                        Dim sTitle As String
                        If Axis.Type = XlAxisType.xlValue Then
                            sTitle = "Y axis"
                        Else
                            sTitle = "X axis"
                        End If
                        Call Display_Dialog("The log form of the " & sTitle & " cannot be displayed.",
                                            "EZ-Quant Excel graph", "/O")
                        bScaleLogAxis = False
                        Exit Function
                    End If
                    ' A linear minimum of 0 or below has no logarithm, so the smallest data value
                    ' takes its place.
                    If MinScale <= 0 Then MinScale = CDbl(DataMin)
                End If

                ' With no DataMin, a negative minimum is clamped to 0, and a minimum of 0 keeps
                ' iExp at 0, so the axis starts at 1.
                If MinScale < 0 Then MinScale = 0
                Dim iExp As Long = 0
                If MinScale <> 0 Then
                    If MinScale > 1 Then
                        ' The loop raises iExp while the next power of ten still fits under the
                        ' minimum; for 3.5 it stops at 0, since 10 is above 3.5, and for exactly 1
                        ' neither loop runs.
                        Do While 10 ^ (iExp + 1) <= MinScale
                            iExp += 1
                        Loop
                    ElseIf MinScale < 1 Then
                        ' The loop lowers iExp until the power of ten is no larger than the
                        ' minimum: for 0.04 it goes 1, then 0.1, then 0.01, and stops at -2.
                        Do While 10 ^ iExp > MinScale
                            iExp -= 1
                        Loop
                    End If
                End If
                ' The auto flags are turned off so the explicit limits hold, while the units are
                ' left automatic for the log scale.
                .MinimumScaleIsAuto = False
                .MinimumScale = 10 ^ iExp
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
                ' The maximum is read while the scale is still linear, and the search starts from
                ' the minimum's exponent, so the top becomes the first power of ten not below it;
                ' 1000 stays 1000, and a maximum under the new minimum ends equal to it.
                MinScale = .MaximumScale
                Do While 10 ^ iExp < MinScale : iExp += 1 : Loop
                .MaximumScaleIsAuto = False
                .MaximumScale = 10 ^ iExp
                .MajorUnitIsAuto = True
                .MinorUnitIsAuto = True
                ' The scale type is switched only after both limits are set.
                .ScaleType = XlScaleType.xlScaleLogarithmic
            End With
            bScaleLogAxis = True
        Catch ex As Exception
            Dim m As String = ex.Message
            Dim Err As ErrObject = Information.Err
            Dim ErrNum As Integer = Err.Number
            Dim func As Object = "bScaleLogAxis"
            Call Display_Error(m, ErrNum, func)
            Err.Number = ErrNum
            bScaleLogAxis = False
            Exit Function
        End Try
    End Function


End Module
