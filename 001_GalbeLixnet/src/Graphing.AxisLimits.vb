' Handles the user's changes to Excel chart axes and sets up the hidden workbook that hosts the
' chart data. A step request on the major unit goes through bChgMajorMinorOnAxis, which uses
' ChangeIncrement to pick the new unit. A typed axis limit goes through txtLim_LostFocus, which
' checks it and hands it to bUserSetsAxesLimits, which rescales the axis and redraws dependent
' series. The module-level chart oCht and the shared GraphOptions record are read and written
' throughout, so GraphOptions always mirrors what was last applied to the axes.
Imports GalbeLix.net.EZQ_Common
Imports GalbeLix.net.Regression
Imports GalbeLix.net.GraphUtils

Imports System.Math

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlAxisType
Imports Microsoft.Office.Interop.Excel.XlRowCol
Imports Microsoft.Office.Interop.Excel.XlDirection
Imports Microsoft.Office.Interop.Excel.XlErrorBars
Imports Microsoft.Office.Interop.Excel.XlErrorBarDirection
Imports Microsoft.Office.Interop.Excel.XlErrorBarType
Imports Microsoft.Office.Interop.Excel.XlChartType
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlLineStyle
Imports Microsoft.Office.Interop.Excel.XlMarkerStyle
Imports Microsoft.Office.Interop.Excel.XlScaleType
Imports Microsoft.Office.Interop.Excel.XlTickMark
Imports Microsoft.Office.Interop.Excel.XlImageType
Imports Microsoft.Office.Interop.Excel.XlRGB
Imports System.Runtime.InteropServices

Partial Module Graphing

   ''' <summary>
   ''' Steps the major unit of the primary X axis (Index 0) or Y axis (Index 1) to the next tidier
   ''' value; any other Index changes nothing and still returns True. Any sDir other than "up" is
   ''' treated as a step down. Returns False only if both the change and the restore attempt fail.
   ''' </summary>
   Friend Function bChgMajorMinorOnAxis(ByVal Index As Integer, ByVal sDir As String) As Boolean
      Dim XNum As Double, YNum As Double
      Dim YHi As Double, YLo As Double
      Dim oldYMajorUnit As Double, oldYminorUnit As Double

      Const Apex As Double = 10000
      Const MaxInc As Integer = 25
      Const MinInc As Integer = 2
      Try
         If Index = 0 Then
            ' MajorUnitIsAuto is turned off first so Excel keeps the unit set below instead of
            ' recomputing it.
            With DirectCast(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
               .MajorUnitIsAuto = False
               ' The local names are reused here: XNum holds the axis minimum, YHi the maximum and
               ' YLo the current major unit. YLo is passed ByRef and comes back as the new unit.
               XNum = .MinimumScale
               YHi = .MaximumScale
               YLo = .MajorUnit
               oldYMajorUnit = .majorUnit
               If sDir = "up" Then
                  ChangeIncrement(True, YLo, YHi, XNum, MaxInc, MinInc, Apex)
                  GraphOptions.MajorUnitX = YLo
               Else
                  ChangeIncrement(False, YLo, YHi, XNum, MaxInc, MinInc, Apex)
                  GraphOptions.MajorUnitX = YLo
               End If
               .MajorUnit = GraphOptions.MajorUnitX
               ' Minor gridlines, when shown, are kept at half the new major unit, e.g. 12.5 gives
               ' 6.25.
               If .HasMinorGridlines Then
                  oldYminorUnit = .MinorUnit
                  GraphOptions.MinorUnitX = GraphOptions.MajorUnitX / 2
                  .MinorUnit = GraphOptions.MinorUnitX
               End If

            End With

         ElseIf Index = 1 Then
            ' Same sequence as the category axis above, applied to the value axis and the Y fields
            ' of GraphOptions.
            With DirectCast(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
               .MajorUnitIsAuto = False
               XNum = .MinimumScale
               YHi = .MaximumScale
               YLo = .MajorUnit
               oldYMajorUnit = .majorUnit
               If sDir = "up" Then
                  ChangeIncrement(True, YLo, YHi, XNum, MaxInc, MinInc, Apex)
                  GraphOptions.MajorUnitY = YLo
               Else
                  ChangeIncrement(False, YLo, YHi, XNum, MaxInc, MinInc, Apex)
                  GraphOptions.MajorUnitY = YLo
               End If
               .MajorUnit = GraphOptions.MajorUnitY
               If .HasMinorGridlines Then
                  oldYminorUnit = .MinorUnit
                  GraphOptions.MinorUnitY = GraphOptions.MajorUnitY / 2
                  .MinorUnit = GraphOptions.MinorUnitY
               End If
            End With
         End If
         bChgMajorMinorOnAxis = True

      Catch Excep As Exception
         Display_Error(Excep.Message, Err.Number, "ChgMajorMinorOnAxis")
         ' Puts the units read before the change back on the axis and into GraphOptions, so the
         ' chart and the options stay in step after a failure.
         Try
            If Index = 0 Then
               With DirectCast(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                  GraphOptions.MajorUnitX = oldYMajorUnit
                  .MajorUnit = GraphOptions.MajorUnitX
                  If .HasMinorGridlines Then
                     GraphOptions.MinorUnitX = oldYminorUnit
                     .MinorUnit = GraphOptions.MinorUnitX
                  End If
               End With
            Else
               With DirectCast(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                  GraphOptions.MajorUnitY = oldYMajorUnit
                  .MajorUnit = GraphOptions.MajorUnitY
                  If .HasMinorGridlines Then
                     GraphOptions.MinorUnitY = oldYminorUnit
                     .MinorUnit = GraphOptions.MinorUnitY
                  End If
               End With
            End If
            bChgMajorMinorOnAxis = True
         Catch Excep2 As Exception
            Display_Error(Excep2.Message, Err.Number, "ChgMajorMinorOnAxis_restore")
            bChgMajorMinorOnAxis = False
         End Try
      End Try
   End Function
   ''' <summary>
   ''' Changes Maj to a major unit that splits the span Max-Min into a whole number of intervals,
   ''' one with no fraction left at two decimal places. Only Maj is written back. The other ByRef
   ''' arguments are read and never changed. If no such count is found within the MinInc..MaxInc
   ''' bounds, Maj keeps its old value.
   ''' </summary>
   Friend Sub ChangeIncrement(ByVal bBigger As Boolean, ByRef Maj As Double, ByRef Max As Double, ByRef Min As Double, ByRef MaxInc As Integer, ByRef MinInc As Integer, ByRef Apex As Double)
      'exact increments = number of increments on the axis
      '     - TicksNdx = # between min and max values on axis / Majunit
      Try
          Dim Multiplier As Double
          Dim CurWidth As Double
          Dim Differ As Double
          Dim ExactDiv As Double
          Dim ExactNum As Boolean
          Dim TicksNdx As Integer

          TicksNdx = 0
          CurWidth = Max - Min
          Differ = CurWidth / Maj
          ' CInt rounds the interval count to the nearest integer, so a span that is not a whole
          ' multiple of Maj still gives a starting count.
          TicksNdx = CInt(Differ)

          ' Fewer ticks give a bigger unit, so the count is lowered. This happens only while it is
          ' above MinInc.
          If bBigger Then
              If TicksNdx > MinInc Then
                  Multiplier = 0
                  ' The span is scaled by powers of ten until it crosses Apex, and Multiplier
                  ' records the shift. A span below Apex ends at or above Apex, and a span above
                  ' it ends at or below it. This lets the two-decimal exactness test work the same
                  ' for tiny and huge spans.
                  If CurWidth < Apex Then
                      Do While CurWidth < Apex
                          CurWidth *= 10
                          Multiplier += 1
                      Loop
                  ElseIf CurWidth > Apex Then
                      Do While CurWidth > Apex
                          CurWidth /= 10
                          Multiplier -= 1
                      Loop
                  End If
                  ' Example: Min 0, Max 100, Maj 10 gives 10 ticks and a scaled width of 10000
                  ' with Multiplier 2. At 9 ticks, 1111.11 fails the test. At 8 ticks, 1250
                  ' passes, so Maj becomes 1250 / 10^2 = 12.5.
                  Do
                      TicksNdx -= 1
                      ExactDiv = CurWidth / TicksNdx
                      ' True when ExactDiv has a fractional part below 0.01, that is, it is a
                      ' whole number to two decimal places.
                      ExactNum = (Int(ExactDiv * 100) = Int(ExactDiv) * 100)
                  Loop Until (TicksNdx = MinInc Or ExactNum)
                  If ExactNum Then
                      Maj = ExactDiv
                      If Multiplier <> 0 Then
                          ' Undoes the power-of-ten scaling so the unit is in the axis's own range
                          ' again.
                          Maj = ExactDiv / 10 ^ Multiplier
                      End If
                  End If
              End If
          Else
              ' Smaller unit: the count is raised while it is below MaxInc. With the same 0..100
              ' span and unit 10, counts 11 through 15 fail the test and 16 gives 625, so Maj
              ' becomes 6.25.
              If TicksNdx < MaxInc Then
                  Multiplier = 0
                  If CurWidth < Apex Then
                      Do While CurWidth < Apex
                          CurWidth *= 10
                          Multiplier += 1
                      Loop
                  ElseIf CurWidth > Apex Then
                      Do While CurWidth > Apex
                          CurWidth /= 10
                          Multiplier -= 1
                      Loop
                  End If
                  Do
                      TicksNdx += 1
                      ExactDiv = CurWidth / TicksNdx
                      ExactNum = (Int(ExactDiv * 100) = Int(ExactDiv) * 100)
                  Loop Until (TicksNdx = MaxInc Or ExactNum)
                  If ExactNum Then
                      Maj = ExactDiv
                      If Multiplier <> 0 Then
                          Maj = ExactDiv / 10 ^ Multiplier
                      End If
                  End If
              End If
          End If

       Catch Excep As Exception
          Display_Error(Excep.Message, Err.Number, "ChangeIncrement")
      End Try
   End Sub
   ''' <summary>
   ''' Returns False if there is no chart or the text is not numeric, and True otherwise unless an
   ''' exception occurs. When the entered value equals the current limit nothing is changed, and bOK
   ''' stays False, so no series are redrawn.
   ''' </summary>
   Friend Function bUserSetsAxesLimits(ByRef sLimType As String, ByRef TxtBox As System.Windows.Forms.TextBox) As Boolean
      'Called by txtLim_LostFocus
      'This routine handles changes in axis limits made by the user.  It verifies 
      'the new value.  If it is OK, the scales are set to the new maximum or minimum value
      'using bScaleAxis or bScaleLogAxis.

      Dim bOK, bDataRangeChanged, bAxisChanged As Boolean

      Try
         If IsNothing(oCht) Then Return False
         Dim xNum As Double
         If IsNumeric(TxtBox.Text) Then
            xNum = CDbl(TxtBox.Text)
         Else
            Return False
         End If
         bAxisChanged = False

         ' sLimType picks the axis and end ("xlo", "xhi", "ylo", "yhi") and is matched without
         ' regard to case. An unknown value changes nothing.
         Select Case sLimType.ToLower
            Case "xlo"
               With CType(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                  'Handle user Lo limit entry
                  If xNum <> .MinimumScale Then
                     'save into dataRangeChanged value which axis was changed
                     bAxisChanged = True
                     'set new min value to correspond to changed value
                     If .ScaleType = XlScaleType.xlScaleLinear Then
                        .MinimumScale = xNum
                        ' The new limit is written to the axis first, so bScaleAxis is given the
                        ' axis's current maximum and minimum, which include it.
                        bOK = bScaleAxis(CType(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis), 0, 0, .MaximumScale, .MinimumScale)
                     Else
                        .MinimumScale = xNum
                        ' Log axes are rescaled through bScaleLogAxis with the stored X lower
                        ' bound from GraphOptions instead of the two limits.
                        bOK = bScaleLogAxis(CType(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis), GraphOptions.dGXLo)
                     End If
                     If bOK Then
                        ' When the chart is set to cross at the minimum, the crossing point has to
                        ' follow the new minimum or it would be left at the old one.
                        If bCrossAtMinScale Then .CrossesAt = .MinimumScale
                        ' The text box and GraphOptions take the value the axis actually ended
                        ' with after rescaling, not the raw entry.
                        TxtBox.Text = .MinimumScale.ToString
                        bDataRangeChanged = (GraphOptions.dXLo <> .MinimumScale)
                        GraphOptions.dXLo = .MinimumScale
                     End If
                  End If
               End With
            Case "xhi"

               With CType(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                  If xNum <> .MaximumScale Then
                     'save into dataRangeChanged value which axis was changed
                     bAxisChanged = True
                     ' For the upper limit, the value is written before the scale type is checked,
                     ' so both branches see it.
                     .MaximumScale = xNum
                     If .ScaleType = XlScaleType.xlScaleLinear Then
                        bOK = bScaleAxis(CType(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis), 0, 0, .MaximumScale, .MinimumScale)
                     Else
                        bOK = bScaleLogAxis(CType(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis), GraphOptions.dGXLo)
                     End If
                     If bOK Then
                        If bCrossAtMinScale Then .CrossesAt = .MinimumScale
                        TxtBox.Text = .MaximumScale.ToString
                        bDataRangeChanged = (GraphOptions.dXHi <> .MaximumScale)
                        GraphOptions.dXHi = .MaximumScale
                     End If
                  End If
               End With
            Case "ylo"
               ' The Y-axis cases follow the X-axis ones, using the value axis, the dYLo/dYHi
               ' fields and dGYLo for log scaling.
               With CType(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                  'Handle user Lo limit entry
                  If xNum <> .MinimumScale Then
                     'save into dataRangeChanged value which axis was changed
                     bAxisChanged = True
                     If .ScaleType = XlScaleType.xlScaleLinear Then
                        .MinimumScale = xNum
                        bOK = bScaleAxis(CType(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis), 0, 0, .MaximumScale, .MinimumScale)
                     Else
                        .MinimumScale = xNum
                        bOK = bScaleLogAxis(CType(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis), GraphOptions.dGYLo)
                     End If
                     If bOK Then
                        If bCrossAtMinScale Then .CrossesAt = .MinimumScale
                        TxtBox.Text = .MinimumScale.ToString
                        bDataRangeChanged = (GraphOptions.dYLo <> .MinimumScale)
                        GraphOptions.dYLo = .MinimumScale
                     End If
                  End If
               End With
            Case "yhi"
               With CType(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                  If xNum <> .MaximumScale Then
                     'save into dataRangeChanged value which axis was changed
                     bAxisChanged = True
                     .MaximumScale = xNum
                     If .ScaleType = XlScaleType.xlScaleLinear Then
                        bOK = bScaleAxis(CType(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis), 0, 0, .MaximumScale, .MinimumScale)
                     Else
                        bOK = bScaleLogAxis(CType(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis), GraphOptions.dGYLo)
                     End If
                     If bOK Then
                        If bCrossAtMinScale Then .CrossesAt = .MinimumScale
                        TxtBox.Text = .MaximumScale.ToString
                        bDataRangeChanged = (GraphOptions.dYHi <> .MaximumScale)
                        GraphOptions.dYHi = .MaximumScale
                     End If
                  End If
               End With
         End Select

         ' Dependent series are rebuilt only after a successful rescale. The curve is regenerated
         ' only if it is shown and a limit actually changed.
         If bOK Then
            If bShowCrv And bAxisChanged Then
               'rescale curve data to fit within new axis limits
               bGenerateSeries_Crv()
            End If
            bGetSeries_Bars() 'fix heights and location of bar series
            ' handle renumbering of active series
            LegendHandler()
         End If
         'data range change handling
         If bDataRangeChanged And GraphOptions.bDataRange Then
            GenerateDataRangeSeries()
         End If

         bUserSetsAxesLimits = True

      Catch Excep As Exception
         Display_Error(Excep.Message, Err.Number, "bUserSetsAxesLimits")
         bUserSetsAxesLimits = False
      End Try

   End Function
    ''' <summary>
    ''' Checks a limit typed into Txtbox against the opposite limit in TxtBoxCompare and the log
    ''' rules, then applies it. On any rejection the box goes back to sOldVal and keeps focus. When
    ''' applying fails, sOldVal is applied again so the axis matches the box.
    ''' </summary>
    Friend Sub txtLim_LostFocus(ByRef sLimType As String, ByRef Txtbox As System.Windows.Forms.TextBox, _
       ByRef TxtBoxCompare As System.Windows.Forms.TextBox, ByRef Chkbox As System.Windows.Forms.CheckBox)
        'called by Grapher form
        'validate input values from grapher
        'set new values for X and Y axes
        Try

            Dim sMsg As String = String.Empty
            Dim sTitle, sButtons As String
            Dim dCurrent As Double
            Dim dOpposite As Double

            If Not IsNumeric(Txtbox.Text) Then
                sMsg = "Input is non-numeric"
            Else
                dCurrent = CDbl(Txtbox.Text)
                ' The opposite box is converted without a numeric check. If its text cannot be
                ' converted, the exception goes to the Catch below and no limit is applied.
                dOpposite = CDbl(TxtBoxCompare.Text)
                Select Case sLimType.ToLower
                    Case "xlo"
                        ' When giCrvNdx is 2, the X limits may not be negative. If the checkbox is
                        ' also checked, they must be above zero. Otherwise only the order against
                        ' the upper limit is checked.
                        If giCrvNdx = 2 And Chkbox.CheckState = CheckState.Checked And dCurrent <= 0 Then
                            sMsg = "Value must exceed zero"
                        ElseIf giCrvNdx = 2 And dCurrent < 0 Then
                            sMsg = "Value cannot be negative"
                        ElseIf dCurrent >= dOpposite Then
                            sMsg = "Value must be less than upper limit"
                        End If
                    Case "xhi"
                        If giCrvNdx = 2 And Chkbox.CheckState = CheckState.Checked And dCurrent <= 0 Then
                            sMsg = "Value must exceed zero"
                        ElseIf giCrvNdx = 2 And dCurrent < 0 Then
                            sMsg = "Value cannot be negative"
                        ElseIf dCurrent <= dOpposite Then
                            sMsg = "Value must exceed lower limit"
                        End If
                    Case "ylo"
                        ' For Y limits, a positive value is required only when giCrvNdx is 1 or 2
                        ' and the checkbox is checked. There is no separate negative check.
                        If (giCrvNdx = 1 Or giCrvNdx = 2) And Chkbox.CheckState = CheckState.Checked And dCurrent <= 0 Then
                            sMsg = "Value must exceed zero"
                        ElseIf dCurrent >= dOpposite Then
                            sMsg = "Value must be less than upper limit"
                        End If
                    Case "yhi"
                        If (giCrvNdx = 1 Or giCrvNdx = 2) And Chkbox.CheckState = CheckState.Checked And dCurrent <= 0 Then
                            sMsg = "Value must exceed zero"
                        ElseIf dCurrent <= dOpposite Then
                            sMsg = "Value must exceed lower limit"
                        End If
                End Select
            End If
            If Not String.IsNullOrEmpty(sMsg) Then
                ' Must restore pre-change data; reset to sOldVal displayed on text box.
                sTitle = "Input error"
                ' "/O" is the button code passed to Display_Dialog, the same one used for the
                ' error dialog further down.
                sButtons = "/O"
                Display_Dialog(sMsg, sTitle, sButtons)
                Txtbox.Text = sOldVal
                Txtbox.Focus()
                Exit Sub
            End If
            ' The second call re-applies the restored sOldVal so the chart matches the text box
            ' again. Its result is ignored.
            If Not bUserSetsAxesLimits(sLimType, Txtbox) Then
                Txtbox.Text = sOldVal
                bUserSetsAxesLimits(sLimType, Txtbox)
            Else
                ' Only after a successful change are the buttons updated and the chart image
                ' refreshed.
                If bGraphCtrlsOn Then SetButtonsOnChange()
                XferChartToImage()
            End If

        Catch Excep As Exception
            Display_Error(Excep.Message, Err.Number, "txtLim_LostFocus")
        End Try
    End Sub
    ''' <summary>
    ''' Passes the edited series to SeriesShowHandler with mode 1, then updates the buttons when
    ''' graph controls are on.
    ''' </summary>
    Friend Sub txtSeries_LostFocus_Handler(ByRef Srs As Series)
        SeriesShowHandler(1, Srs)
        If bGraphCtrlsOn Then SetButtonsOnChange()
    End Sub
    ''' <summary>
    ''' Restores the graph to the options saved at entry (Index 0) or the last saved options (any
    ''' other Index), and pushes them to the form, the titles and both axes. bXferChartToImage stays
    ''' False while the axes change and is set True just before the single image refresh at the end.
    ''' </summary>
    Friend Sub cmdReset_Click(ByVal Index As Integer)
        Try
            bXferChartToImage = False
            If Index = 0 Then
                GraphOptions = GraphOptionsOriginal
            Else
                GraphOptions = GraphOptionsRecentSave
            End If

            SetGraphOptionsOnForm(EZQforms.GraphOptions)
            ' When both log options are enabled, the options are assigned and pushed to the form a
            ' second time.
            If GraphOptions.bXlogEnable And GraphOptions.bYlogEnable Then
                If Index = 0 Then
                    GraphOptions = GraphOptionsOriginal
                Else
                    GraphOptions = GraphOptionsRecentSave
                End If

                SetGraphOptionsOnForm(EZQforms.GraphOptions)
            End If

            'Change to reset graph to as defined on entry to module
            ChartTitleHandler()
            XAxisTitleHandler()
            YAxisTitleHandler()
            With CType(oCht.Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), Axis)
                ' The maximum is set before the minimum. Units are restored only on linear axes,
                ' since a log axis's major and minor units are not taken from GraphOptions.
                .MaximumScale = GraphOptions.dXHi
                .MinimumScale = GraphOptions.dXLo
                If Not GraphOptions.bXlog Then
                    .MajorUnit = GraphOptions.MajorUnitX
                    .MinorUnit = GraphOptions.MinorUnitX
                End If

                .HasTitle = GraphOptions.bXAxisTitle
                If .HasTitle Then
                    ' Stored titles use the pilcrow Chr(182) to mark line breaks, and these become
                    ' carriage returns in the caption.
                    .AxisTitle.Caption = Replace(GraphOptions.sXAxisTitle, Chr(182), Chr(13))
                End If
                ' Keeps the crossing point on the restored minimum when crossing at the minimum
                ' scale is set.
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
            End With

            With CType(oCht.Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary), Axis)
                .MaximumScale = GraphOptions.dYHi
                .MinimumScale = GraphOptions.dYLo
                If Not GraphOptions.bYlog Then
                    .MajorUnit = GraphOptions.MajorUnitY
                    .MinorUnit = GraphOptions.MinorUnitY
                End If

                .HasTitle = GraphOptions.bYAxisTitle
                If .HasTitle Then
                    .AxisTitle.Caption = Replace(GraphOptions.sYAxisTitle, Chr(182), Chr(13))
                End If
                If bCrossAtMinScale Then .CrossesAt = .MinimumScale
            End With
            If bShowCrv Then bGenerateSeries_Crv()
            ' The reset button just used is disabled, then SetResetButtons updates the reset
            ' buttons.
            If Index = 0 Then
                EZQforms.ImpCrvForm.cmdReset_0.Enabled = False
            Else
                EZQforms.ImpCrvForm.cmdReset_1.Enabled = False
            End If
            SetResetButtons()

            bXferChartToImage = True
            XferChartToImage()
        Catch Excep As Exception
            Display_Error(Excep.Message, Err.Number, "cmdReset_Click")
        End Try
    End Sub


    ''' <summary>
    ''' Fills GrfHost with the workbook and a fresh worksheet named "XLGraphHidden" that the chart
    ''' draws from. Returns False, with sWkBk cleared, when Excel cannot be obtained, no new
    ''' workbook can be made, or an error occurs.
    ''' </summary>
    Friend Function GetGraphHostWkBk_WkSht(ByRef GrfHost As GrfNames) As Boolean
      'parameters: GrfHost-worksheet on which the temporary worksheet with names and values that will segue to the chart
      'returns grfhost with class-level variables of Workbook and worksheet
      Try
         Dim bNeedNewBook As Boolean = False
         Dim bExcelVisible As Boolean = False
         ' bExcelObjOK also reports whether the Excel instance was visible.
         If Not bExcelObjOK(bExcelVisible) Then
            Dim sMsg As String = "Unable to graph." + System.Environment.NewLine + _
                          "Excel could not be opened."
            Display_Dialog(sMsg, "EZ-Quant Regression Analysis", "/O")
            GrfHost.sWkBk = String.Empty
            Return False
         Else
            ' If Excel was visible, it is hidden and a new book is forced, so every earlier host
            ' reference is cleared. Otherwise the existing book is reused when there is one.
            If bExcelVisible Then
               MyExcel.Visible = False
               bNeedNewBook = True
               GrfHost.Chart = Nothing
               GrfHost.sWkBk = Nothing
               GrfHost.sWkSht = Nothing
               GrfHost.WkBk = Nothing
               GrfHost.WkSht = Nothing
            Else
               bNeedNewBook = (GrfHost.WkBk Is Nothing)
               MyExcel.Visible = True
            End If
         End If

         GrfHost.sWkSht = "XLGraphHidden"

         With GrfHost
            If bNeedNewBook Then
               ' The new book's window is hidden. If Excel was visible, the whole application is
               ' hidden instead.
               If Not GetNewWorkbook(MyExcel, .WkBk) Then Return False
               .sWkBk = .WkBk.Name
               If bExcelVisible Then
                  MyExcel.Visible = False
               Else
                  MyExcel.Windows(GrfHost.WkBk.Name).Visible = False
               End If
            End If
            With .WkBk
               ' With more than one workbook open, the host book's window is hidden so it does not
               ' show over the user's books.
               If MyExcel.Workbooks.Count > 1 Then MyExcel.Windows(GrfHost.WkBk.Name).Visible = False
               If bNeedNewBook Then
                  .Worksheets(1).Name = GrfHost.sWkSht
               Else
                  ' A reused book first loses any old host sheet. A sheet is added beforehand if
                  ' the book has only one, because Excel will not delete the last sheet in a
                  ' workbook. Alerts are turned off so the delete asks no question.
                  If bWorkSheetExists(GrfHost.sWkBk, GrfHost.sWkSht, MyExcel) Then
                     If .Worksheets.Count < 2 Then
                        .Worksheets.Add()
                     End If
                     MyExcel.DisplayAlerts = False
                     .Worksheets(GrfHost.sWkSht).Delete()
                     MyExcel.DisplayAlerts = True
                  End If
                  If .Worksheets.Count = 0 Then
                     .Worksheets.Add()
                  Else
                     ' The new sheet is added before the first one, so Worksheets(1) is the new
                     ' sheet, and that is the one named and returned.
                     .Worksheets.Add(.Worksheets(1))
                  End If

                  .Worksheets(1).Name = GrfHost.sWkSht
               End If
               GrfHost.WkSht = .Worksheets(1)
            End With
         End With

         Return True
      Catch Excep As Exception
         Display_Error(Excep.Message, Err.Number, "GetGraphHostWkBk_WkSht")
         GrfHost.sWkBk = String.Empty
         Return False
      End Try
   End Function

End Module
