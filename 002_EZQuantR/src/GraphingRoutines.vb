' Draws a padded rectangle around the plotted X and Y data as an extra chart series, and mirrors
' the Excel chart into the form's picture box. GenerateDataRangeSeries reads the axis limits and
' the data extremes and writes a closed five-point outline to worksheet columns. It then passes
' the outline to PutSeriesOnChart. ResizeCopyChart runs ResizeChart and then XferChartToImage, so
' the picture box shows the chart at its own size.
Imports System.Math
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Module Graphing


    ''' <summary>
    ''' Works in log space for each log axis, so the padding is even on screen, and converts the
    ''' corners back with Exp before writing them.
    ''' </summary>
    Public Sub GenerateDataRangeSeries()
        Dim dWidth As Double
        Dim dHeight As Double
        Dim dRngWidthAdd As Double, dRngHeightAdd As Double         'width and height to add to contain all data range  
        Dim xlMaxX As Double, xlMinX As Double
        Dim xlMaxY As Double, xlMinY As Double
        Dim i As Integer
        Dim dXDatRng As Double, dYDatRng As Double
        Dim dXmaxHidden As Double, dXminHidden As Double, dYmaxHidden As Double, dYminHidden As Double
        Dim sColData As String
        Dim iColData As Integer
        Dim sDcellsRng As String
        Dim bLimitsRead As Boolean = False
        Try
            Dim exXAxis As Excel.Axis = DirectCast(GrfHost.Chart.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            Dim exYAxis As Excel.Axis = DirectCast(GrfHost.Chart.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            xlMaxX = exXAxis.MaximumScale
            xlMinX = exXAxis.MinimumScale

            'Get min and max range from the data
            dXmaxHidden = GrfXL.WorksheetFunction.Max(GrfHost.WkSht.Range(DatHst.sRX))
            dXminHidden = GrfXL.WorksheetFunction.Min(GrfHost.WkSht.Range(DatHst.sRX))
            ' A non-positive axis minimum is clamped to 0.001 before Log. A non-positive data
            ' minimum takes the logged axis minimum instead.
            If GraphOptions.bXlog Then                              'log if necessary
                xlMaxX = Log(xlMaxX)
                If xlMinX <= 0 Then xlMinX = 0.001
                xlMinX = Log(xlMinX)
                dXmaxHidden = Log(dXmaxHidden)
                If dXminHidden <= 0 Then dXminHidden = xlMinX Else dXminHidden = Log(dXminHidden)
            End If

            ''Get min and max range from the data
            xlMaxY = exYAxis.MaximumScale
            xlMinY = exYAxis.MinimumScale
            dYmaxHidden = GrfXL.WorksheetFunction.Max(GrfHost.WkSht.Range(DatHst.sRY))
            dYminHidden = GrfXL.WorksheetFunction.Min(GrfHost.WkSht.Range(DatHst.sRY))
            'log if necessary
            If GraphOptions.bYlog Then
                xlMaxY = Log(xlMaxY)
                If xlMinY <= 0 Then xlMinY = 0.001
                xlMinY = Log(xlMinY)
                dYmaxHidden = Log(dYmaxHidden)
                If dYminHidden <= 0 Then dYminHidden = xlMinY Else dYminHidden = Log((dYminHidden))
            End If

            ' Only once every limit has been read may the Finally block build the rectangle. If an
            ' earlier step fails, no series is written.
            bLimitsRead = True
            Dim fRangeIncrease As Double = 0.025

            'get a ratio for this chart
            dWidth = (xlMaxY - xlMinY) / (xlMaxX - xlMinX)

            'Adjust for Aspect Ratio of actual Chart, 
            dWidth = dWidth * (GrfHost.Chart.PlotArea.Width / GrfHost.Chart.PlotArea.Height)

            ' The pad for X is 2.5% of the X span. For example, an X axis of 0 to 100 gives 2.5.
            dRngHeightAdd = fRangeIncrease * (xlMaxX - xlMinX)    'Get the amount to be added for the height based on the % increase
            ' Scales the X pad by the data-to-screen ratio so both pads look the same size. With Y
            ' 0 to 50, X 0 to 100 and a plot area of 400 by 200, the ratio is (50/100)*(400/200) =
            ' 1, so the Y pad is also 2.5.
            dRngWidthAdd = dRngHeightAdd * dWidth            'get the width to add based ratio 

            dXDatRng = dRngHeightAdd
            dYDatRng = dRngWidthAdd

            ' Each pad is cut back so the padded edge stops at the axis limit. For example, an X
            ' data minimum of 1 with a pad of 2.5 would reach -1.5 past an axis minimum of 0, so
            ' the pad becomes 1.
            If ((dXminHidden - dXDatRng) < xlMinX) Then dXDatRng = (dXminHidden - xlMinX)     'bounding points are hidden in the legend entry (unless needed)
            If (dXmaxHidden + dRngHeightAdd) > xlMaxX Then dRngHeightAdd = (xlMaxX - dXmaxHidden)

            If ((dYminHidden - dYDatRng) < xlMinY) Then dYDatRng = (dYminHidden - xlMinY)      'bounding points are hidden in the legend entry (unless needed)
            If (dYmaxHidden + dRngWidthAdd) > xlMaxY Then dRngWidthAdd = (xlMaxY - dYmaxHidden)

        Catch ex As Exception
            ' Zeroing the pads means that, if the limits were already read, the Finally block
            ' still draws the rectangle tight around the data.
            Display_Error(ex.Message, Err.Number, "GenerateDataRangeSeries")
            dXDatRng = 0
            dYDatRng = 0
            dRngHeightAdd = 0
            dRngWidthAdd = 0
        Finally
            ' Exit Try leaves only this inner block, and the error handling here keeps a failure
            ' in building the series from escaping the method.
            Try
                If Not bLimitsRead Then Exit Try
                xlMaxX = dXmaxHidden + dRngHeightAdd
                xlMinX = dXminHidden - dXDatRng
                If GraphOptions.bXlog Then
                    xlMaxX = Exp(xlMaxX)
                    xlMinX = Exp(xlMinX)
                End If
                xlMaxY = dYmaxHidden + dRngWidthAdd
                xlMinY = dYminHidden - dYDatRng
                If GraphOptions.bYlog Then
                    xlMaxY = Exp(xlMaxY)
                    xlMinY = Exp(xlMinY)
                End If

                ' The target column is found by incrementing its letter's character code. A letter
                ' such as G gives the clear range G1 to H at the used-row count, which empties
                ' both columns before writing.
                sColData = sColXL.sDatRng : iColData = xlColNum(sColData)
                sDcellsRng = sColData & "1:" & Chr((Asc(sColData) + 1)) & Trim(Str(GrfHost.WkSht.UsedRange.Rows.Count))
                GrfHost.WkSht.Range(sDcellsRng).Clear()

                'Build the data after the predetermined locale
                GrfHost.WkSht.Cells(1, iColData) = Replace(Trim(DatRng.sName), vbCr, " ") & " Series"        'name
                ' The colour settings in row 2 are copied from the main data columns, so the
                ' rectangle uses the data's colours.
                GrfHost.WkSht.Cells(2, iColData) = GrfHost.WkSht.Cells(2, xlColNum(sColXL.sData))          'color
                GrfHost.WkSht.Cells(2, iColData + 1) = GrfHost.WkSht.Cells(2, xlColNum(sColXL.sData) + 1)

                'now for the actual data
                GrfHost.WkSht.Cells(3, iColData) = xlMinY
                ' Rows 3 to 6 hold the corners in order: min-min, max-min, max-max, min-max. The Y
                ' value is in the first column and the X value in the next one.
                GrfHost.WkSht.Cells(3, iColData + 1) = xlMinX
                GrfHost.WkSht.Cells(4, iColData) = xlMinY
                GrfHost.WkSht.Cells(4, iColData + 1) = xlMaxX
                GrfHost.WkSht.Cells(5, iColData) = xlMaxY
                GrfHost.WkSht.Cells(5, iColData + 1) = xlMaxX
                GrfHost.WkSht.Cells(6, iColData) = xlMaxY
                GrfHost.WkSht.Cells(6, iColData + 1) = xlMinX
                ' Row 7 repeats row 3 so the outline closes.
                GrfHost.WkSht.Cells(7, iColData) = GrfHost.WkSht.Cells(3, iColData)
                GrfHost.WkSht.Cells(7, iColData + 1) = GrfHost.WkSht.Cells(3, iColData + 1)

                i = Asc(sColData)
                With DatRng
                    ' The five points fill rows 3 to 2 + n, which is rows 3 to 7, matching the
                    ' cells written above.
                    .n = 5
                    .sRY = Chr(i) & "3:" & Chr(i) & Trim(Str(2 + .n))
                    .sRX = Chr(i + 1) & "3:" & Chr(i + 1) & Trim(Str((2 + .n)))
                    .bEnable = True
                    .bShow = True
                End With
                PutSeriesOnChart(DatRng, False)
            Catch ex As Exception
                Display_Error(ex.Message, Err.Number, "GenerateDataRangeSeries")

            End Try

        End Try

    End Sub 'GenerateDataRangeSeries

    Public Function XferChartToImage() As Boolean
        If Not bXferChartToImage Then
            Return False
        End If

        Try
            ' The chart's picture is exported to a file and loaded from there.
            Dim sPicFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "EZQ_Graph.png")
            ' Only the first chart object on the host sheet is exported, to a fixed temp file that
            ' each call overwrites.
            CType(GrfHost.WkSht.ChartObjects(1), Excel.ChartObject).Chart.Export(sPicFile, "PNG")
            ' Copying into a new Bitmap and disposing the loaded image releases the file lock that
            ' Image.FromFile holds. Without this, the next export to the same path could fail.
            Using img As Image = Image.FromFile(sPicFile) : PicBox_Graph.Image = New Bitmap(img) : End Using
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "XferChartToImage")
            Return False
        End Try
    End Function

    Private Function ResizeCopyChart() As Boolean

        Try
            If bGraphingControlsHidden Then Return False
            If IsNothing(GrfHost.WkSht) Then Return False

            ' When the picture box is hidden, nothing is resized or copied, but the function still
            ' returns True.
            If PicBox_Graph.Visible Then
                If Not ResizeChart() Then Return False
                If Not XferChartToImage() Then Return False
            End If
            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ResizeCopyChart")
            Return False
        End Try

    End Function

    Private Function ResizeChart() As Boolean
        Try
            If bGraphingControlsHidden Then Return False
            If IsNothing(GrfHost.WkSht) Then Return False

            If PicBox_Graph.Visible Then
                Dim oChart As Excel.ChartObject = CType(GrfHost.WkSht.ChartObjects(1), Excel.ChartObject)
                ' The chart object takes the picture box's height and width so that the exported
                ' image fills the box.
                oChart.Height = PicBox_Graph.Height
                oChart.Width = PicBox_Graph.Width
                oChart.Chart.Refresh()
                ' After resizing, the equation label and the graph options panel are placed again
                ' to suit the new chart size.
                ShowEqnRsq(Eqn.iType, 3)                    'fix the Eqn X and Y coordinates in case the screen has moved (don't reposition)
                PositionGraphOptions(EZQforms.GraphOptions)
            End If

            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ResizeChart")
            Return False
        End Try


    End Function

End Module
