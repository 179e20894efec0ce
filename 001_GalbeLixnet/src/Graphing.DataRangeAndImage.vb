' Pads the plotted data's extent into a rectangle series, copies the chart into a picture box
' image, and sizes the chart to that picture box, all on an Excel chart and worksheet driven
' through interop. The methods share module-level state: the sheet Osht, chart oCht, application
' oXL, the picture box PicBox_Graph, the series records DatHst and DatRng, and GraphOptions.
' ResizeCopyChart calls ResizeChart before XferChartToImage, so the exported image is taken at the
' chart's new size.
Option Explicit On
Imports FarPoint.Win.Spread
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing

Partial Module Graphing

    ''' <summary>
    ''' Reads the axis limits and the data limits, pads the data box by a fraction of the axis span,
    ''' writes the box's corners to the sheet and adds them to the chart as the DatRng series.
    ''' </summary>
    Public Sub GenerateDataRangeSeries()
        'generate data range series

        Dim yMax As Double, yMin As Double, xMax As Double, xMin As Double
        Dim YDatMax As Double, YDatMin As Double, XDatMax As Double, XDatMin As Double
        Dim dXlo As Double, dXhi As Double, dYlo As Double, dYhi As Double
        Dim iCol As Integer
        Dim ColLetter, RngStr As String

        Dim xAxis As Excel.Axis
        Dim yAxis As Excel.Axis
        Dim bLimitsRead As Boolean = False

        Try

            xAxis = oCht.Axes(XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary)
            yAxis = oCht.Axes(XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary)
            XDatMax = xAxis.MaximumScale
            XDatMin = xAxis.MinimumScale

            xMax = oXL.WorksheetFunction.Max(Osht.Range(DatHst.sRX))
            xMin = oXL.WorksheetFunction.Min(Osht.Range(DatHst.sRX))

            ' On a log axis all limits go into natural-log space so the padding is even on screen.
            ' A nonpositive axis minimum becomes 0.001 before the log, and a nonpositive data
            ' minimum takes that logged axis minimum.
            If GraphOptions.bXlog Then
                XDatMax = Math.Log(XDatMax)
                If XDatMin <= 0 Then XDatMin = 0.001 '0 probably not valid
                XDatMin = Math.Log(XDatMin)
                xMax = Math.Log(xMax)
                If xMin <= 0 Then
                    xMin = XDatMin '0 probably not valid
                Else
                    xMin = Math.Log(xMin)
                End If
            End If



            YDatMax = yAxis.MaximumScale
            YDatMin = yAxis.MinimumScale
            yMax = oXL.WorksheetFunction.Max(Osht.Range(DatHst.sRY))
            yMin = oXL.WorksheetFunction.Min(Osht.Range(DatHst.sRY))

            If GraphOptions.bYlog Then
                YDatMax = Math.Log(YDatMax)
                If YDatMin <= 0 Then YDatMin = 0.001 '0 probably not valid
                YDatMin = Math.Log(YDatMin)
                yMax = Math.Log(yMax)
                If yMin <= 0 Then
                    yMin = YDatMin '0 probably not valid
                Else
                    yMin = Math.Log(yMin)
                End If
            End If

            bLimitsRead = True
            Dim mGain As Double = 0.025 'increase axes by this amount
            Dim RatX As Double

            ' RatX turns an x pad into a y pad of the same on-screen length. With x axis 0..100, y
            ' axis 0..50 and a 300 by 200 plot, RatX = 0.5 * 1.5 = 0.75, so dXhi = 2.5 and dYhi =
            ' 1.875, and both come to 7.5 plot units.
            RatX = (YDatMax - YDatMin) / (XDatMax - XDatMin)
            RatX = RatX * oCht.PlotArea.Width / oCht.PlotArea.Height
            dXhi = mGain * (XDatMax - XDatMin)
            dYhi = dXhi * RatX
            dXlo = dXhi
            dYlo = dYhi

            'expand no more than the axis limits
            If xMin - dXlo < XDatMin Then dXlo = xMin - XDatMin
            If xMax + dXhi > XDatMax Then dXhi = XDatMax - xMax
            If yMin - dYlo < YDatMin Then dYlo = yMin - YDatMin
            If yMax + dYhi > YDatMax Then dYhi = YDatMax - yMax

            ' Exit Sub still runs the Finally block, so the range series is written once the data
            ' limits are read, whether or not the padding was computed; after an error the pads
            ' are zero.
            Exit Sub

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "GenerateDataRangeSeries")
            dXlo = 0
            dYlo = 0
            dXhi = 0
            dYhi = 0
        Finally
            Try
                ' If an axis or data limit could not be read, nothing is written and no series is
                ' added.
                If Not bLimitsRead Then Exit Try

                XDatMax = xMax + dXhi
                XDatMin = xMin - dXlo
                ' Math.Exp undoes the natural log taken above, returning the padded limits to data
                ' units.
                If GraphOptions.bXlog Then
                    XDatMax = Math.Exp(XDatMax)
                    XDatMin = Math.Exp(XDatMin)
                End If


                YDatMax = yMax + dYhi
                YDatMin = yMin - dYlo
                If GraphOptions.bYlog Then
                    YDatMax = Math.Exp(YDatMax)
                    YDatMin = Math.Exp(YDatMin)
                End If

                ColLetter = sColXL.sDatRng
                iCol = xlColNum(ColLetter)

                With Osht
                    ' Clears the two output columns, the series column and the next letter, from
                    ' row 1 down to the used-row count, so no stale rows remain from an earlier
                    ' run.
                    RngStr = ColLetter & "1:" & Chr(Asc(ColLetter) + 1) & Trim(Str(.UsedRange.Rows.Count))
                    .Range(RngStr).Clear()
                    .Cells(1, iCol) = Replace(Trim(DatRng.sName), vbCr, " ") & " Series"
                    .Cells(2, iCol) = .Cells(2, xlColNum(sColXL.sData))

                    .Cells(2, iCol + 1) = .Cells(2, xlColNum(sColXL.sData) + 1)
                    ' Rows 3 to 7 hold the corners (xMin,yMin), (xMax,yMin), (xMax,yMax),
                    ' (xMin,yMax), with the first repeated in row 7 to close the rectangle. Y goes
                    ' in the first column and X in the second.
                    .Cells(3, iCol) = YDatMin
                    .Cells(3, iCol + 1) = XDatMin
                    .Cells(4, iCol) = YDatMin
                    .Cells(4, iCol + 1) = XDatMax
                    .Cells(5, iCol) = YDatMax
                    .Cells(5, iCol + 1) = XDatMax
                    .Cells(6, iCol) = YDatMax
                    .Cells(6, iCol + 1) = XDatMin
                    .Cells(7, iCol) = .Cells(3, iCol)
                    .Cells(7, iCol + 1) = .Cells(3, iCol + 1)
                End With
                ' iCol is reused as the character code of the column letter for building the range
                ' strings.
                iCol = Asc(ColLetter)
                With DatRng
                    ' n = 5 matches the five corner rows, so the ranges run from row 3 to row 2 +
                    ' 5 = 7.
                    .n = 5
                    .sRY = Chr(iCol) & "3:" & Chr(iCol) & Trim(Str(2 + .n))
                    .sRX = Chr(iCol + 1) & "3:" & Chr(iCol + 1) & Trim(Str(2 + .n))
                    .bEnable = True
                    .bShow = True

                End With
                PutSeriesOnChart(DatRng, False)
            Catch ex As Exception
                Display_Error(Err.Description, Err.Number, "GenerateDataRangeSeries")
            End Try
        End Try

    End Sub


    Public Function XferChartToImage() As Boolean
        'export chart to linked picturebox in 3rd screen tab

        If Not bXferChartToImage Then Return False
        Try

            ' The chart's picture goes through a file, which is read into memory so it stays free.
            Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "EZQ_ImpCrvGraph.png")
            CType(Osht.ChartObjects(1), Excel.ChartObject).Chart.Export(sFile)
            Using img As Image = Image.FromFile(sFile) : PicBox_Graph.Image = New Bitmap(img) : End Using
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "XferChartToImage")
            Return False
        End Try


    End Function

    Private Function ResizeCopyChart() As Boolean
        Try

            If bGraphingControlsHidden Then Return False
            If IsNothing(Osht) Then Return False

            ' When the picture box is hidden nothing is resized or copied, yet the result is still
            ' True.
            If PicBox_Graph.Visible Then
                ' Resizing comes first so the exported picture matches the picture box's
                ' dimensions.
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

        Dim oChtObj As Excel.ChartObject

        Try
            If bGraphingControlsHidden Then Return False
            If IsNothing(Osht) Then Return False
            If IsNothing(EZQforms.GraphOptions) Then Return False

            If PicBox_Graph.Visible Then

                oChtObj = Osht.ChartObjects(1)
                ' The first chart object on the sheet takes the picture box's height and width,
                ' then refreshes so later steps see the new layout.
                oChtObj.Height = PicBox_Graph.Height
                oChtObj.Width = PicBox_Graph.Width
                oChtObj.Chart.Refresh()

                ' These run after the resize so they work against the chart's new size.
                ShowEqnRsq(3)
                PositionGraphOptions(EZQforms.GraphOptions)
            End If

            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ResizeChart")
            Return False
        End Try


    End Function

End Module
