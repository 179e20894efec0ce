Imports Microsoft.Office.Interop

Partial Module Graphing

   '============================================================================================================
   '============================================================================================================
   '
   '   GraphOptionsHandler - Graph Options Form
   '
   '   LogLinearHandler
   '   ResetHandler
   '
   '============================================================================================================
   '============================================================================================================

   '-----------------------------------------------------------------------------------------------------------
   ' Series Show Handler - Functions to remove the checkboxes on the Graph Options form from overloading 
   '                       the click handler.
   '-----------------------------------------------------------------------------------------------------------
   Friend Sub SeriesShowHandler(iCtrl As Integer, ByRef Srs As Series)
      Try
         ' Events are ignored while bGraphCtrlsOn is False, so setting the form's controls in code
         ' does not redraw the chart.
         If bGraphCtrlsOn = False Then Exit Sub
         Dim nGraphOptionsForm As GraphOptions_form = EZQforms.GraphOptions

      ' Get the corresponding textbox control for the sent series and
      ' whether the change is a change of check mark (iCtrl = 0)
      ' or of of displayed textbox name (iCtrl = 1)

      ' (Various series bash the Excel display. So they can't be removed
      '  until after the configurations are set. So unlike most, do not remove them first, then do the config.)
      ' 8/24/13  2.0.0.3  check mark is not working right. Remove all bars from the graph. Always.
         Dim oTxtBx As Windows.Forms.TextBox
         Dim oChkBx As CheckBox
         ' The series is matched by name, so names must stay unique. If two series share a name,
         ' the first Case wins. A name that matches none of them leaves everything unchanged.
         Select Case Srs.sName
            Case DatHst.sName
               oTxtBx = nGraphOptionsForm.txtSeries_Dat
               oChkBx = nGraphOptionsForm.chkSeries_Dat
            Case CrvSrs.sName
               oTxtBx = nGraphOptionsForm.txtSeries_Crv
               oChkBx = nGraphOptionsForm.chkSeries_Crv
            Case CrvPrj.sName
               oTxtBx = nGraphOptionsForm.txtSeries_Prj
               oChkBx = nGraphOptionsForm.chkSeries_Prj
            Case KtrPrj.sName
               oTxtBx = nGraphOptionsForm.txtSeries_Ktr
               oChkBx = nGraphOptionsForm.chkSeries_Ktr
            Case BarHst(0).sName
               oTxtBx = nGraphOptionsForm.txtSeries_BarHst
               oChkBx = nGraphOptionsForm.chkSeries_BarHst
            Case BarPrj(0).sName
               oTxtBx = nGraphOptionsForm.txtSeries_BarPrj
               oChkBx = nGraphOptionsForm.chkSeries_BarPrj
            Case Else
               Exit Sub
         End Select

         ' If the change is in the form of a click on the check box on the GraphOptions_form ....
         If iCtrl = 0 Then
            ' An indeterminate check state counts as hidden.
            Srs.bShow = oChkBx.CheckState = CheckState.Checked

            If Srs.bShow Then
               ' Each bar group is driven through its element 0. Showing it puts every element of
               ' the array on the chart, then rebuilds the legend once.
               If Srs.sName = BarHst(0).sName Then
                  ' (Various series bash the Excel display. So they can't be removed
                  '  until after the configurations are set. So unlike most, do not remove first, then do the config.)
                  ' 8/24/13  2.0.0.3  check mark is not working right. Remove all bars from the graph. Always.
                  PutSeriesOnChart(BarHst(0), True)
                  For iSeries As Integer = 1 To BarHst.Length - 1
                     PutSeriesOnChart(BarHst(iSeries), True)
                  Next
                  LegendHandler()
               ElseIf bShowProj = True Then
                  ' Projection bars are treated as a group only while bShowProj is True. Otherwise
                  ' BarPrj(0) is put on the chart like a single series.
                  If Srs.sName = BarPrj(0).sName Then
                     ' (Various series bash the Excel display. So they can't be removed
                     '  until after the configurations are set. So unlike most, do not remove first, then do the config.)
                     ' 8/24/13  2.0.0.3  check mark is not working right. Remove all bars from the graph. Always.
                     PutSeriesOnChart(BarPrj(0), True)
                     For iSeries As Integer = 1 To BarPrj.Length - 1
                        PutSeriesOnChart(BarPrj(iSeries), True)
                     Next
                     LegendHandler()
                  Else
                     PutSeriesOnChart(Srs, False)
                  End If
               Else
                  PutSeriesOnChart(Srs, False)
               End If

            Else ' Remove this series from graph
               RemoveSeries(Srs.sName)
               ' The loop starts at 0, so element 0 is removed a second time after the
               ' RemoveSeries call above.
               If Srs.sName = BarHst(0).sName Then
                  For iSeries As Integer = 0 To BarHst.Length - 1
                     RemoveSeries(BarHst(iSeries).sName)
                  Next
               ElseIf bShowProj = True Then
                  If Srs.sName = BarPrj(0).sName Then
                     For iSeries As Integer = 0 To BarPrj.Length - 1
                        RemoveSeries(BarPrj(iSeries).sName)
                     Next
                  End If
               End If
            End If

            ' The visible image is refreshed before the new state is stored in GraphOptions.
            XferChartToImage()

            Select Case Srs.sName
               Case DatHst.sName
                  GraphOptions.bShowSeriesDat = DatHst.bShow
               Case CrvSrs.sName
                  GraphOptions.bShowSeriesCrv = CrvSrs.bShow
               Case CrvPrj.sName
                  GraphOptions.bShowSeriesPrj = CrvPrj.bShow
               Case KtrPrj.sName
                  ' KtrPrj is stored in bShowSeriesPrp, not in a field named after Ktr.
                  GraphOptions.bShowSeriesPrp = KtrPrj.bShow
               Case BarHst(0).sName
                  GraphOptions.bShowHistSeriesBars = BarHst(0).bShow
               Case BarPrj(0).sName
                  GraphOptions.bShowProjSeriesBars = BarPrj(0).bShow
            End Select

         Else     ' If the change is in the form of a change in the text box value ....
            ' Get the new name for the series
            Dim sNewName As String
            Dim sCtrlChar As String = vbCr
            sNewName = sCleanOutCarriageCtrls(oTxtBx.Text.Trim, sCtrlChar)
            ' Chr(182) typed in the textbox becomes a line break in the series name. This
            ' replacement runs after the carriage controls were cleaned out, so the break it adds
            ' is kept.
            sNewName = Replace(sNewName, Chr(182), vbCr)

            ' If the (new) corrected name is different than what is already there ...
            ' then remove the old series from the chart and display a new one in its place.
            If Srs.sName <> sNewName Then
               ' Reset the name of the series
               ' re-draw in its new form
               Dim sOldName As String = Srs.sName
               ' The name changes here, before the chart lookup, so the lookup below must use
               ' sOldName.
               Srs.sName = sNewName

               ' Change the Excel sheet so the Excel legend matches the EZQ legend
               If IsNothing(Osht) = False Then Osht.Range(Left(Srs.sRY, 1) & "1").Value2 =
                  Replace(sNewName, vbCr, " ")

               ' Change label on the chart
               If IsNothing(oCht) = False AndAlso IsNothing(oCht.SeriesCollection(sOldName)) = False Then
                  CType(oCht.SeriesCollection(sOldName), Excel.Series).Name = Srs.sName
                  ' The image is refreshed only when a legend is shown, because the new name
                  ' appears only there.
                  If oCht.HasLegend = True Then XferChartToImage()
               End If

            End If
         End If
         nGraphOptionsForm = Nothing

      Catch ex As Exception
         Display_Error(ex.Message, Err.Number, "SeriesShowHandler")
      End Try
   End Sub
   Public Sub SetLogLinearGraphOptions(iAxis As Integer)
    ' Calculate value for bXlog or bYlog or bLogLinear, based on the check state

      Try
         Dim nGraphOptionsForm As GraphOptions_form = EZQforms.GraphOptions

         ' iAxis: 1 = X, 2 = Y, 3 = both plus bLogLinear. A disabled checkbox forces the flag to
         ' False whatever its check state.
         If iAxis = 1 Or iAxis = 3 Then
            If nGraphOptionsForm.chkLogFormX.Enabled Then
               GraphOptions.bXlog = nGraphOptionsForm.chkLogFormX.CheckState = CheckState.Checked
            Else
               GraphOptions.bXlog = False
            End If
         End If
         If iAxis = 2 Or iAxis = 3 Then
            If nGraphOptionsForm.chkLogFormY.Enabled Then
               GraphOptions.bYlog = nGraphOptionsForm.chkLogFormY.CheckState = CheckState.Checked
            Else
               GraphOptions.bYlog = False
            End If
         End If
         If iAxis = 3 Then
            If nGraphOptionsForm.chkLogLin.Enabled Then
               GraphOptions.bLogLinear = nGraphOptionsForm.chkLogLin.CheckState = CheckState.Checked
            Else
               GraphOptions.bLogLinear = False
            End If
         End If
         nGraphOptionsForm = Nothing
      Catch ex As Exception
         Display_Error(ex.Message, Err.Number, "SetLogLinearGraphOptions")
      End Try
   End Sub

   Public Sub SetButtonsOnChange()
      ' For buttons that must be reset to recover the absense of change on individual controls
      ' that are recorded for settings
      On Error Resume Next
      With EZQforms.ImpCrvForm
         ' A disabled form makes its child controls read as disabled. The form is enabled for the
         ' moment the buttons are read and set, then disabled again.
         Dim bEn As Boolean = Not .Enabled
         If bEn Then .Enabled = True

         .cmdReset_0.Enabled = True
         .cmdReset_1.Enabled = True

         If bEn Then .Enabled = False
      End With

      SetResetButtons()
      ' bGraphSave marks that a change worth saving was made.
      bGraphSave = True   ' A change was made worth saving
   End Sub
   Friend Sub SetResetButtons()
    ' Reset Buttons, set to TRUE if changed from no change state
      On Error Resume Next
      With EZQforms.ImpCrvForm
         Dim bEnabled As Boolean = Not .Enabled
         If bEnabled Then .Enabled = True

         ' A reset button is shown only if it is enabled and the saved state it restores can be
         ' reset to.
         .cmdReset_0.Visible = .cmdReset_0.Enabled And GraphOptionsOriginal.bCanResetTo
         .cmdReset_1.Visible = .cmdReset_1.Enabled And GraphOptionsRecentSave.bCanResetTo

         If bEnabled Then .Enabled = False
      End With

   End Sub

    Public Function bLogLinearHandler(iAxis As Integer) As Boolean
    ' Handles transformation from linear to log and vice-versa
    ' Gets the new scale then then goes and calculates the parameters
    ' of the curve using this new scale then re-displays
    '
    ' iAxis = the axis, x=1, y=2 or x-y=3, to toggle state between Log-Linear

    ' Axis values have been read in the calling function
    Dim bXLogLin As Boolean = False

    Try
      ' If a data range is selected, remove it, change the axes and re-insert later
        Dim bDRng As Boolean = EZQforms.GraphOptions.chkDataRng.CheckState = CheckState.Checked
        ' The data range series is taken off before the axes change and generated again
        ' afterwards.
        If bDRng Then RemoveSeries(DatRng.sName)

        If iAxis = 1 Or iAxis = 3 Then
            ' An axis is acted on only when its flag and the chart's current scale type differ.
            ' Calling again with the same state leaves that axis alone.
            If (GraphOptions.bXlog) And (CType(oCht.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis).ScaleType =
             Excel.XlScaleType.xlScaleLinear) Then      ' If changing from Lin scale to Log scale
                If AxisToLogX() Then
                    ' Log axes use automatic units, so the increment controls are disabled while
                    ' the axis is log.
                    EZQforms.GraphOptions.pnlUpDownIncrement_X.Enabled = False
                    bXLogLin = True
                Else
                    XAxisToStd()
                    If bDRng Then GenerateDataRangeSeries()
                    Return (False)
                End If

            ElseIf (Not GraphOptions.bXlog) And (CType(oCht.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis).ScaleType =
            Excel.XlScaleType.xlScaleLogarithmic) Then    ' If changing from Log scale to Lin scale
                XAxisToStd()
                EZQforms.GraphOptions.pnlUpDownIncrement_X.Enabled = True
            End If
        End If

        If iAxis = 2 Or iAxis = 3 Then
            If (GraphOptions.bYlog) And (CType(oCht.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis).ScaleType =
            Excel.XlScaleType.xlScaleLinear) Then      ' If changing from Lin scale to Log scale
                If AxisToLogY() Then
                    EZQforms.GraphOptions.pnlUpDownIncrement_Y.Enabled = False
                Else
                    ' If Y cannot go to log, an X change made in this same call is undone too. The
                    ' two axes then end as they were before.
                    If bXLogLin Then XAxisToStd()
                    YAxisToStd()
                    If bDRng Then GenerateDataRangeSeries()
                    Return (False)
                End If

            ElseIf (Not GraphOptions.bYlog) And (CType(oCht.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis).ScaleType =
            Excel.XlScaleType.xlScaleLogarithmic) Then    ' If changing from Log scale to Lin scale
                YAxisToStd()
                EZQforms.GraphOptions.pnlUpDownIncrement_Y.Enabled = True
            End If
        End If

        bGetSeries_Bars()

        If bDRng Then GenerateDataRangeSeries()

        LegendHandler()
        Return (True)

    Catch ex As Exception
        Display_Error(ex.Message, Err.Number, "LogLinearHandler")
        Return (False)
    End Try
    End Function

   Private Function AxisToLogX() As Boolean
    ' Toggle X Axis scale from linear to log plot

    Try
      Dim axX As Excel.Axis = CType(oCht.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
      Dim dMaxSav As Double = axX.MaximumScale
      Dim dMinSav As Double = axX.MinimumScale

      ' The Sav fields are written before scaling is tried. XAxisToStd restores from them, both on
      ' failure and on a later switch back to linear.
      GraphOptions.bXlog = True

      With GraphOptions
          .dXLoSav = axX.MinimumScale
          .dXHiSav = axX.MaximumScale

          .MajorUnitXSav = axX.MajorUnit
          .MinorUnitXSav = axX.MinorUnit
          Dim dMinX As Double = DatMinMax.MinLotBgn
          ' For the Biexp model, a minimum below 1 is raised to 1 when the data end is at least 1.
          If ImpCrv_Inf.Model = ImpCrv_Mdl.Biexp AndAlso dMinX < 1 AndAlso DatMinMax.MinLotEnd >= 1 Then dMinX = 1
          ' If bScaleLogAxis fails it has not touched the axis. Here the saved limits and units
          ' are copied back.
          If bScaleLogAxis(axX, dMinX, DatMinMax.MinLotEnd) = False Then
              axX.MinimumScale = .dXLoSav
              axX.MaximumScale = .dXHiSav

              .MajorUnitX = .MajorUnitXSav
              .MinorUnitX = .MinorUnitXSav

              Return (False)
          End If
      End With

      Dim bScaleChanged As Boolean
      With axX
         ' Compared against the limits read before scaling. The curve and limit textboxes are
         ' updated only when the limits moved.
         bScaleChanged = (dMaxSav <> .MaximumScale) Or (dMinSav <> .MinimumScale)
         ' With bCrossAtMinScale, every change of an axis minimum also moves the crossing point to
         ' it, so the other axis stays at the edge.
         If bCrossAtMinScale Then .CrossesAt = .MinimumScale
      End With

      If bScaleChanged Then
         If bShowCrv Then bGenerateSeries_Crv()
         GraphOptions.dXLo = axX.MinimumScale
         GraphOptions.dXHi = axX.MaximumScale
         With EZQforms.GraphOptions
                .txtLimX_Lo.Text = GraphOptions.dXLo.ToString
                .txtLimX_Hi.Text = GraphOptions.dXHi.ToString
         End With
      End If
      Return (True)

   Catch ex As Exception
      Display_Error(ex.Message, Err.Number, "XAxisToLog")
      Return (False)
   End Try
   End Function
   Private Function AxisToLogY() As Boolean
    ' Toggles the y axis to log scale 
    Dim bScaleChanged As Boolean

    Try
      Dim axY As Excel.Axis = CType(oCht.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
      Dim dYMaxSav As Double = axY.MaximumScale
      Dim dYMinSav As Double = axY.MinimumScale

      GraphOptions.bYlog = True

      With GraphOptions
          .dYLoSav = axY.MinimumScale
          .dYHiSav = axY.MaximumScale

          .MajorUnitYSav = axY.MajorUnit
          .MinorUnitYSav = axY.MinorUnit

          ' Only dGYLo is passed. If it is not positive, the axis minimum alone decides, and a
          ' zero minimum fails.
          If bScaleLogAxis(axY, .dGYLo) = False Then
              axY.MinimumScale = .dYLoSav
              axY.MaximumScale = .dYHiSav

              .MajorUnitY = .MajorUnitYSav
              .MinorUnitY = .MinorUnitYSav
              Return (False)
          End If
      End With

      With axY
         bScaleChanged = (dYMaxSav <> .MaximumScale) Or (dYMinSav <> .MinimumScale)
         If bCrossAtMinScale Then .CrossesAt = .MinimumScale
      End With

      If bScaleChanged Then
         If bShowCrv Then bGenerateSeries_Crv()
         GraphOptions.dYLo = axY.MinimumScale
         GraphOptions.dYHi = axY.MaximumScale

         If FormExists(EZQforms.GraphOptions) Then
             With EZQforms.GraphOptions
                 .txtLimY_Lo.Text = GraphOptions.dYLo.ToString
                 .txtLimY_Hi.Text = GraphOptions.dYHi.ToString
             End With
         End If
      End If
      Return (True)

   Catch ex As Exception
      Display_Error(ex.Message, Err.Number, "YAxisToLog")
      Return (False)
   End Try
   End Function
   Private Function XAxisToStd() As Boolean
    ' Toggles the x axis to standard scale
      Dim bScaleChanged As Boolean

      Try
         GraphOptions.bXlog = False

         Dim axX As Excel.Axis = CType(oCht.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
         GraphOptions.dXLo = GraphOptions.dXLoSav
         GraphOptions.dXHi = GraphOptions.dXHiSav

         With axX
          ' This comparison must run before the limits are overwritten below.
          bScaleChanged = (.MinimumScale <> GraphOptions.dXLo) Or (.MaximumScale <> GraphOptions.dXHi)

            ' The scale becomes linear before the saved limits and units are applied.
            .ScaleType = Excel.XlScaleType.xlScaleLinear
            .MinimumScale = GraphOptions.dXLo
            If bCrossAtMinScale Then .CrossesAt = .MinimumScale
            .MaximumScale = GraphOptions.dXHi
            .MajorUnit = GraphOptions.MajorUnitXSav
            .MinorUnit = GraphOptions.MinorUnitXSav
         End With

         If bScaleChanged Then
            If bShowCrv Then bGenerateSeries_Crv()
            With EZQforms.GraphOptions
                .txtLimX_Lo.Text = GraphOptions.dXLo.ToString
                .txtLimX_Hi.Text = GraphOptions.dXHi.ToString
            End With
         End If

         Return (True)
      Catch ex As Exception
         Display_Error(ex.Message, Err.Number, "XAxisToStd")
         Return (False)
      End Try
   End Function
   Private Function YAxisToStd() As Boolean
    ' Toggles the y axis to standard scale
    Dim bScaleChanged As Boolean

    Try
        GraphOptions.bYlog = False
        Dim axY As Excel.Axis = CType(oCht.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
        GraphOptions.dYLo = GraphOptions.dYLoSav
        GraphOptions.dYHi = GraphOptions.dYHiSav

        With axY
            bScaleChanged = (.MinimumScale <> GraphOptions.dYLo) Or (.MaximumScale <> GraphOptions.dYHi)

            .ScaleType = Excel.XlScaleType.xlScaleLinear
            .MinimumScale = GraphOptions.dYLo
            If bCrossAtMinScale Then .CrossesAt = .MinimumScale
            .MaximumScale = GraphOptions.dYHi
            .MajorUnit = GraphOptions.MajorUnitYSav
            .MinorUnit = GraphOptions.MinorUnitYSav
        End With

        If bScaleChanged Then
            If bShowCrv Then bGenerateSeries_Crv()
            With EZQforms.GraphOptions
                .txtLimY_Lo.Text = GraphOptions.dYLo.ToString
                .txtLimY_Hi.Text = GraphOptions.dYHi.ToString
            End With
        End If

        Return (True)

    Catch ex As Exception
        Display_Error(ex.Message, Err.Number, "YAxisToStd")
        Return (False)
    End Try
    End Function

   ''' <summary>
   ''' Sets a log axis whose limits are whole decades. Example: minimum 350 and maximum 4500 give
   ''' 100 to 10000. A minimum of 0.035 gives 0.01.
   ''' </summary>
   Private Function bScaleLogAxis(ByRef Axis As Excel.Axis,
                                  Optional ByVal DataMin1 As Double? = Nothing, Optional ByVal DataMin2 As Double? = Nothing) As Boolean
      ' Function to properly display a log graph format
    ' Adjusts the log format to include data minimum and standard values
      ' Uses decades instead of 1x10n notation

    Try
        Dim axsLg = Axis
        ' Negative axis minima count as 0, and 0 means "no usable minimum".
        Dim dMin As Double = Math.Max(axsLg.MinimumScale, 0)
        Dim dMax As Double

        If DataMin1.HasValue Then
            If DataMin1 > 0 Then
                ' A positive DataMin1 replaces the axis minimum when it is smaller, or when the
                ' axis minimum is 0.
                If (dMin > DataMin1) OrElse dMin = 0 Then dMin = DataMin1.Value
            ElseIf Not DataMin2 Is Nothing AndAlso dMin = 0 Then
                ' DataMin2 is used only when DataMin1 is not positive and the axis minimum is 0. A
                ' value above 1 is capped at 1.
                If DataMin2 > 1 Then dMin = 1 Else dMin = DataMin2.Value
            End If
        End If

        If dMin > 0 Then
            Dim nDecade As Integer = 0
            If dMin > 1 Then
                ' Finds the largest decade not above dMin. An exact power of ten stays as it is,
                ' so 1 gives decade 0.
                While Math.Pow(10, nDecade + 1) <= dMin : nDecade += 1 : End While
            ElseIf dMin < 1 Then
                While Math.Pow(10, nDecade) > dMin : nDecade -= 1 : End While
            End If
            dMin = Math.Pow(10, nDecade)

            dMax = Axis.MaximumScale
            ' The count starts from the minimum's decade, so the maximum is never below the
            ' minimum.
            While Math.Pow(10, nDecade) < dMax : nDecade += 1 : End While
            dMax = Math.Pow(10, nDecade)

            With axsLg
                ' Limits are fixed before the scale type changes, so the switch to log happens
                ' with a positive minimum already in place.
                .MinimumScaleIsAuto = False
                .MinimumScale = dMin
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
                .MaximumScaleIsAuto = False
                .MaximumScale = dMax
                ' Units go to automatic here. The linear units were saved by the caller for the
                ' return to linear.
                .MajorUnitIsAuto = True
                .MinorUnitIsAuto = True
                .ScaleType = Excel.XlScaleType.xlScaleLogarithmic
            End With

            Return (True)
        Else
            ' With no positive minimum, the axis is left unchanged and the user is told.
            Dim sAxis As String = "X axis"
            If Axis.Type = Excel.XlAxisType.xlValue Then sAxis = "Y axis"
            Dim sMsg As String = "The log form of the " & sAxis & " cannot be displayed."
            Display_Dialog(sMsg, "EZ-Quant Excel graph", "/O")
            Return (False)
        End If
    Catch ex As Exception
        Display_Error(ex.Message, Err.Number, "bScaleLogAxis")
        Return (False)
    End Try

    End Function

End Module
