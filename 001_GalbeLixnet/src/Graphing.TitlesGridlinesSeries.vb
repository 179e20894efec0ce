' Applies chart options (legend, axis titles, gridlines) to the shared chart object oCht, first
' copying checkbox and text values from the options form into GraphOptions when that form is open,
' so the chart follows either the form or the last stored settings. Projected and proportional
' point arrays are written into two adjacent worksheet columns, their bounds widen the caller's
' min/max values, and the resulting ranges are stored on a curve record before it is put on the
' chart. Every routine catches its own errors and reports them through Display_Error with its
' name.
Imports Microsoft.Office.Interop
Imports GalbeLix.net.EZQ_Common

Partial Friend Module Graphing

#Region "Excel Chart"

    Friend Sub LegendHandler()

        Dim oExCht As Excel.Chart
        Dim i As Object

        Try
            oExCht = oCht

            ' When the form is not open, GraphOptions.bLegend keeps its earlier value and the
            ' chart follows that stored setting.
            If FormExists(EZQforms.GraphOptions) Then
                GraphOptions.bLegend = (EZQforms.GraphOptions.chkLegend.CheckState = CheckState.Checked)
            End If

            With oExCht
                .HasLegend = GraphOptions.bLegend

                If .HasLegend Then
                    .Legend.Font.Size = 13
                    .Legend.Border.LineStyle = Excel.XlLineStyle.xlContinuous
                    .Legend.Border.Weight = Excel.XlBorderWeight.xlThin

                    ' Counts down because deleting an entry renumbers the ones after it, so a
                    ' rising index would skip entries.
                    For i = .Legend.LegendEntries.Count To 1 Step -1
                        ' Only the legend entry is removed for keys with InvertIfNegative set; the
                        ' series stays on the chart.
                        If (.Legend.LegendEntries(i).LegendKey.InvertIfNegative) Then
                            .Legend.LegendEntries(i).Delete()
                        End If
                    Next i

                End If

            End With

            ' Clears only this local reference; oCht itself is left in place for the other
            ' handlers.
            oExCht = Nothing

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Display_Error(sMsg, Err.Number, "LegendHandler")
        End Try

    End Sub

    Friend Sub XAxisTitleHandler()

        Dim sTmp As String

        Try
            If FormExists(EZQforms.GraphOptions) Then
                With GraphOptions
                    .bXAxisTitle = (EZQforms.GraphOptions.chkAxisLbl_X.CheckState = CheckState.Checked)
                    ' The stored title keeps Chr(182) as a line-break marker, which is turned back
                    ' into a carriage return when the caption is set.
                    .sXAxisTitle = sCleanOutCarriageCtrls(EZQforms.GraphOptions.txtTitle_X.Text.Trim, Chr(182))
                End With
            End If

            With CType(oCht.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)

                .HasTitle = GraphOptions.bXAxisTitle

                ' Font settings are applied only when a title is shown, so turning it off leaves
                ' nothing further to format.
                If .HasTitle Then
                    .AxisTitle.Caption = Replace(GraphOptions.sXAxisTitle, Chr(182), Chr(13))  'replace alt-vbcr

                    .AxisTitle.Font.Name = "Arial"
                    .AxisTitle.Font.Size = 10
                    .AxisTitle.Font.Bold = True
                End If

            End With

        Catch ex As Exception
            sTmp = ex.Message
            Display_Error(sTmp, Err.Number, "XAxisTitleHandler")
        End Try

    End Sub

    Friend Sub YAxisTitleHandler()

        Dim sTmp As String

        Try
            If FormExists(EZQforms.GraphOptions) Then
                With GraphOptions
                    .bYAxisTitle = (EZQforms.GraphOptions.chkAxisLbl_Y.CheckState = CheckState.Checked)
                    ' Same flow as the X title handler, but for the primary value axis and the Y
                    ' controls.
                    .sYAxisTitle = sCleanOutCarriageCtrls(EZQforms.GraphOptions.txtTitle_Y.Text.Trim, Chr(182))
                End With
            End If

            With CType(oCht.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)

                .HasTitle = GraphOptions.bYAxisTitle

                If .HasTitle Then
                    .AxisTitle.Caption = Replace(GraphOptions.sYAxisTitle, Chr(182), Chr(13))  'replace alt-vbcr

                    .AxisTitle.Font.Name = "Arial"
                    .AxisTitle.Font.Size = 10
                    .AxisTitle.Font.Bold = True
                End If

            End With

        Catch ex As Exception
            sTmp = ex.Message
            Display_Error(sTmp, Err.Number, "YAxisTitleHandler")
        End Try

    End Sub

#End Region

#Region "Gridlines"

    ''' <summary>
    ''' An iD of 1 reads the major checkbox and 2 reads the minor one; any other value skips the
    ''' form and just reapplies colours from the stored flags.
    ''' </summary>
    Friend Sub GridlineHandler(ByVal iD As Integer)

        '1= major x, 2= minor x

        Dim exChart As Excel.Chart

        Try
            exChart = CType(oCht, Excel.Chart)

            Dim gMaj As Color
            Dim gMin As Color

            If FormExists(EZQforms.GraphOptions) Then
                With EZQforms.GraphOptions
                    If iD = 1 Then
                        GraphOptions.bShowGridLines = (.chkGridMajor.CheckState = CheckState.Checked)
                        ' Minor gridlines cannot stay on without major ones: turning major off
                        ' unchecks and disables the minor box and clears bShowGridMinor, with
                        ' bGraphCtrlsOn held False during the change.
                        If GraphOptions.bShowGridLines = False Then
                            bGraphCtrlsOn = False
                            .chkGridMinor.Checked = False
                            bGraphCtrlsOn = True
                            GraphOptions.bShowGridMinor = False
                            .chkGridMinor.Enabled = False
                        Else
                            .chkGridMinor.Enabled = True
                        End If
                    ElseIf iD = 2 Then
                        GraphOptions.bShowGridMinor = (.chkGridMinor.CheckState = CheckState.Checked)
                    End If
                End With
            End If

            ' Hidden gridlines are not removed but painted in the graph background colour, so they
            ' seem to vanish.
            If GraphOptions.bShowGridLines Then gMaj = EZQ_Color.Gridline Else gMaj = EZQ_Color.Graph_Back
            If GraphOptions.bShowGridMinor Then gMin = EZQ_Color.Gridline Else gMin = EZQ_Color.Graph_Back

            'X
            With CType(exChart.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)

                ' Only gridlines the axis already has are recoloured; this routine never adds
                ' gridlines.
                If .HasMajorGridlines Then
                    .MajorGridlines.Border.Color = gMaj
                End If
                If .HasMinorGridlines Then
                    .MinorGridlines.Border.Color = gMin
                End If

            End With

            'Y
            With CType(exChart.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)

                If .HasMajorGridlines Then
                    .MajorGridlines.Border.Color = gMaj
                End If
                If .HasMinorGridlines Then
                    .MinorGridlines.Border.Color = gMin
                End If

            End With

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Display_Error(sMsg, Err.Number, "GridlineHandler")
        End Try

    End Sub

#End Region

#Region "Series Put"

    ''' <summary>
    ''' Writes PrjGrf with Y in column sProj and X in the next column, from row 3 down. Rows 1 and 2
    ''' hold the series name and copied headers. The ByRef bounds are only widened, so the caller
    ''' must seed them. Returns False on an empty array, a chart failure or an error.
    ''' </summary>
    Private Function bGetSeries_Proj(ByRef Xmin As Double, ByRef Xmax As Double, ByRef Ymin As Double, ByRef Ymax As Double) As Boolean

        If PrjGrf.Length = 0 Then Return False

        Try

            Dim sTmp As String = sColXL.sProj   'proj vals calced off Resid col
            Dim iC As Integer = xlColNum(sTmp)
            Dim [iN] As Integer = -1

            With Osht
                ' Clears both columns from row 1 to the used-row count, so rows left by a longer
                ' earlier series are removed. The second letter is the first letter's code plus
                ' one, e.g. "J" with 250 used rows gives "J1:K250".
                .Range(sTmp & "1:" & Chr(Asc(sTmp(0)) + 1) & Str(.UsedRange.Rows.Count).Trim).Clear()
                .Cells(1, iC) = Replace(CrvPrj.sName.Trim, vbCr, " ") & " Series"
                'copy the ordinate var col hdr
                .Cells(2, iC) = .Cells(2, xlColNum(sColXL.sData))
                'copy the indep var col hdr
                .Cells(2, (iC + 1)) = .Cells(2, (xlColNum(sColXL.sData) + 1))

                Dim X, Y As Double
                ' Do...Loop Until runs at least once; the empty-array check above ensures element
                ' 0 exists.
                Do
                    [iN] += 1
                    X = PrjGrf([iN]).X : Y = PrjGrf([iN]).Y
                    .Cells([iN] + 3, iC) = Y
                    .Cells(([iN] + 3), (iC + 1)) = X

                    Ymax = Math.Max(Y, Ymax) : Xmax = Math.Max(X, Xmax)
                    Ymin = Math.Min(Y, Ymin) : Xmin = Math.Min(X, Xmin)
                Loop Until [iN] >= PrjGrf.GetUpperBound(0)
            End With

            Dim iChCol As Integer = Asc(sTmp(0))
            With CrvPrj
                ' Five points written to rows 3-7 give n = 5, sRY "J3:J7" and sRX "K3:K7" when
                ' sProj is "J".
                .n = ([iN] + 1)
                .sRY = Chr(iChCol) & "3:" & Chr(iChCol) & Str(2 + .n).Trim
                .sRX = Chr(iChCol + 1) & "3:" & Chr(iChCol + 1) & Str(2 + .n).Trim
            End With

            ' On failure the curve's enable and show flags and bShowSeriesPrj are left unchanged.
            If Not PutSeriesOnChart(CrvPrj, False) Then Return False
            CrvPrj.bEnable = True : CrvPrj.bShow = True
            GraphOptions.bShowSeriesPrj = True

            Return True

        Catch ex As Exception
            Dim sTmp As String = ex.Message
            Display_Error(sTmp, Err.Number, "bGetSeries_Proj")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Mirrors the projection routine but reads PrpGrf, writes to column sProp and records the
    ''' ranges on KtrPrj.
    ''' </summary>
    Private Function bGetSeries_Prop(ByRef Xmin As Double, ByRef Xmax As Double, ByRef Ymin As Double, ByRef Ymax As Double) As Boolean

        If PrpGrf.Length = 0 Then Return False

        Try

            Dim sTmp As String = sColXL.sProp   'proportional values calced off Resid col
            Dim iC As Integer = xlColNum(sTmp)
            Dim [iN] As Integer = -1

            With Osht
                .Range(sTmp & "1:" & Chr(Asc(sTmp(0)) + 1) & Str(.UsedRange.Rows.Count).Trim).Clear()
                .Cells(1, iC) = Replace(Trim(KtrPrj.sName), vbCr, " ") & " Series"
                'copy the ordinate var col hdr
                .Cells(2, iC) = .Cells(2, xlColNum(sColXL.sData))
                'copy the indep var col hdr
                .Cells(2, (iC + 1)) = .Cells(2, (xlColNum(sColXL.sData) + 1))

                Dim X, Y As Double
                Do
                    [iN] += 1
                    X = PrpGrf([iN]).X : Y = PrpGrf([iN]).Y
                    .Cells([iN] + 3, iC) = Y
                    .Cells(([iN] + 3), (iC + 1)) = X

                    Ymax = Math.Max(Y, Ymax) : Xmax = Math.Max(X, Xmax)
                    Ymin = Math.Min(Y, Ymin) : Xmin = Math.Min(X, Xmin)
                Loop Until [iN] >= PrpGrf.GetUpperBound(0)
            End With

            Dim iChCol As Integer = Asc(sTmp(0))

            With KtrPrj
                .n = ([iN] + 1)
                .sRY = Chr(iChCol) & "3:" & Chr(iChCol) & Str(2 + .n).Trim
                .sRX = Chr(iChCol + 1) & "3:" & Chr(iChCol + 1) & Str(2 + .n).Trim
            End With

            If Not PutSeriesOnChart(KtrPrj, False) Then Return False
            KtrPrj.bEnable = True
            KtrPrj.bShow = True
            GraphOptions.bShowSeriesPrp = True

            Return True

        Catch ex As Exception
            Dim sTmp As String = ex.Message
            Display_Error(sTmp, Err.Number, "bGetSeries_Prop")
            Return False
        End Try

    End Function

#End Region

#Region "Bar Graph"

    ''' <summary>
    ''' History bars are written only when BarHst fits within BarGrf's first dimension. Projection
    ''' bars are written only when both lengths together match it exactly, e.g. BarGrf 12, BarHst 9,
    ''' BarPrj 3. The history call's result is not checked. The function returns True whenever the
    ''' projection step is skipped.
    ''' </summary>
    Private Function bGetSeries_Bars() As Boolean

        Try

            If BarHst.Length <> 0 Then
                If BarHst.Length <= BarGrf.GetLength(0) Then
                    bGetHistorySeries_Bars()
                End If
            End If

            If BarPrj.Length > 0 Then
                If BarHst.Length + BarPrj.Length = BarGrf.GetLength(0) Then
                    Return bGetProjSeries_Bars()
                End If
            End If
            Return True

        Catch ex As Exception
            Dim sTmp As String = ex.Message
            Display_Error(sTmp, Err.Number, "bGetSeries_Bars")
            Return False
        End Try

    End Function

#End Region

End Module
