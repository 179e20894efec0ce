' Writes a history data set into the host worksheet and plots it as an Excel chart series, and
' applies the chart title and legend settings. bGetHistorySeries_Dat clears a ten-column block at
' the data column and writes a label, headers and Y/X pairs. It records the ranges and min/max on
' DatHst, then hands DatHst to PutSeriesOnChart. RemoveSeries only filters a series out of view.
' PutSeriesOnChart first un-filters a series of the same name, so a hidden series is reused
' instead of duplicated. The title and legend handlers copy form state into GraphOptions when the
' form is open, then apply GraphOptions to the chart.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.CalcEngine
Imports System.Math

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Reflection
Imports System.Runtime.CompilerServices

Imports System.Drawing.Drawing2D

Partial Module Graphing

    Private Function bGetHistorySeries_Dat() As Boolean
        Dim I, iCol, iT As Integer
        Dim sT As String  'XL col def for history xl data (x - x,y - y) always first col (2 col - n rows)
        Dim oRng As Excel.Range

        ' UBound is used as the point count, so HstGrf is read from index 1 and index 0 is
        ' ignored; with no points the sheet is left untouched and False is returned.
        iT = UBound(HstGrf)
        If iT = 0 Then Return False

        Try
            sT = (sColXL.sData)
            iCol = xlColNum(sT)
            With GrfHost.WkSht
                sT = sT & "1:" & Chr(Asc(sT) + 9) & Trim(Str(.UsedRange.Rows.Count))
                .Range(sT).Clear()

                ' Carriage returns become spaces so the label stays on one line; row 2 holds the Y
                ' and X headers, in that column order.
                .Cells(1, iCol) = Trim(Replace(DatHst.sName, vbCr, " ")) & " Series"
                .Cells(2, iCol) = Eqn.yName
                .Cells(2, iCol + 1) = Eqn.xName
                ' Points go from row 3 down, Y in the data column and X in the next one, which is
                ' the layout sRY and sRX assume.
                For I = 1 To iT 'enter data in XL
                    .Cells(I + 2, iCol) = HstGrf(I).Y
                    .Cells(I + 2, iCol + 1) = HstGrf(I).X
                Next I
            End With

            iCol = Asc(sT)

            With DatHst
                .n = iT
                ' With data column B and n = 5, sRY is "B3:B7" and sRX is "C3:C7".
                .sRY = Chr(iCol) & "3:" & Chr(iCol) & Trim(Str(2 + .n))
                .sRX = Chr(iCol + 1) & "3:" & Chr(iCol + 1) & Trim(Str(2 + .n))
                ' Min and max come from Excel worksheet functions over the cells just written, not
                ' from HstGrf.
                .MinYVal = GrfXL.WorksheetFunction.Min(GrfHost.WkSht.Range(.sRY))
                .MaxYVal = GrfXL.WorksheetFunction.Max(GrfHost.WkSht.Range(.sRY))
                .MinXVal = GrfXL.WorksheetFunction.Min(GrfHost.WkSht.Range(.sRX))
                .MaxXVal = GrfXL.WorksheetFunction.Max(GrfHost.WkSht.Range(.sRX))
                .bEnable = True
                .bShow = True
            End With
            GraphOptions.bShowSeriesDat = True
            Return (PutSeriesOnChart(DatHst))  'as a XLseries

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bGetHistorySeries_Dat")
            Return False
        End Try
    End Function

    Private Function xlColNum(ByVal sT As String) As Integer
        ' Only the first character counts, upper-cased; "c" gives 67 - 64 = 3.
        sT = sT.Substring(0, Min(1, sT.Length)).ToUpper
        Return (Asc(sT.Chars(0)) - 64)
    End Function

    Private Function RemoveSeries(ByVal sName As String) As Boolean
        Dim I As Integer

        Try
            'Ghost series hide/show
            With GrfHost.Chart
                ' Searches only the visible SeriesCollection. Filtering keeps the series in
                ' FullSeriesCollection, where PutSeriesOnChart can find and restore it. Any error
                ' is reported as a plain False.
                For I = 1 To CType(.SeriesCollection, Excel.SeriesCollection).Count
                    If CType(.SeriesCollection(I), Excel.Series).Name = sName Then
                        .SeriesCollection(I).IsFiltered = True
                        Return True
                    End If
                Next I
            End With
            Return False 'not found

        Catch
            Return False
        End Try
    End Function
    Private Function PutSeriesOnChart(ByRef Srs As Graphing.Series, Optional ByVal bRows As Boolean = False) As Boolean
        Dim ASr As Excel.Series
        Dim I As Integer
        Dim bFound As Boolean

        Try
            'un-hide a ghost 
            With GrfHost.Chart.FullSeriesCollection
                ' FullSeriesCollection includes filtered series; un-filtering here lets the
                ' visible-collection search below find and reuse it.
                For I = 1 To .Count
                    If .item(I).name = Srs.sName Then
                        GrfHost.Chart.FullSeriesCollection(I).IsFiltered = False
                        Exit For
                    End If
                Next I
            End With

            'See if series name already exists on graph series 
            bFound = False
            I = 0
            For Each ASr In GrfHost.Chart.SeriesCollection
                I = I + 1
                If ASr.Name = Srs.sName Then
                    bFound = True
                    Exit For
                End If
            Next

            If Not bFound Then 'new series name
                If bRows Then
                    ' bRows picks whether the source range is read as rows or columns; columns is
                    ' the default.
                    GrfHost.Chart.SeriesCollection.Add(GrfHost.WkSht.Range(Srs.sRY), Microsoft.Office.Interop.Excel.XlRowCol.xlRows)
                Else
                    GrfHost.Chart.SeriesCollection.Add(GrfHost.WkSht.Range(Srs.sRY), Microsoft.Office.Interop.Excel.XlRowCol.xlColumns)
                End If
                I = GrfHost.Chart.SeriesCollection.Count 'add series count 
            End If
            'Define series = fetch series to end of current collection
            With GrfHost.Chart.SeriesCollection(I)
                ' Name, values and x-values are set on every call, so an existing series is
                ' re-pointed to the current ranges.
                .Name = Srs.sName
                .Values = GrfHost.WkSht.Range(Srs.sRY)
                .XValues = GrfHost.WkSht.Range(Srs.sRX)
                .MarkerStyle = Srs.PointType
                ' Marker size and colours are applied only when a marker is drawn; the border
                ' weight and colour below follow the same rule.
                If .MarkerStyle <> XlMarkerStyle.xlMarkerStyleNone Then
                    .MarkerSize = Srs.PointSize
                    .MarkerForegroundColor = Srs.PointColorForeground
                    .MarkerBackgroundColor = Srs.PointColorBackground
                End If
                .Border.LineStyle = Srs.LineType
                If Srs.LineType <> XlLineStyle.xlLineStyleNone Then
                    .Border.Weight = Srs.LineWeight
                    .Border.Color = Srs.LineColor
                End If
            End With
            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PutSeriesOnChart")
            Return False
        End Try
    End Function


    Friend Sub ChartTitleHandler()
        Dim sT As String

        Try
            With GrfHost.Chart
                If FormExists(EZQforms.GraphOptions) Then
                    ' When the options form is open its values overwrite GraphOptions; otherwise
                    ' the stored settings are applied as they are.
                    GraphOptions.bChartTitle = (EZQforms.GraphOptions.chkTitle_Graph.CheckState = CheckState.Checked)
                    GraphOptions.sTitle = sCleanOutCarriageCtrls(EZQforms.GraphOptions.txtTitle_Graf.Text.Trim, Chr(182))
                End If
                .HasTitle = GraphOptions.bChartTitle
                If .HasTitle Then
                    .ChartTitle.Text = Replace(GraphOptions.sTitle, Chr(182), vbCr)
                    .ChartTitle.Font.Name = "Arial"
                    .ChartTitle.Font.Size = 15
                    .ChartTitle.Font.Bold = True
                End If
            End With

        Catch ex As Exception
            sT = ex.Message
            Display_Error(sT, Err.Number, "ChartTitleHandler")
        End Try
    End Sub


    Friend Sub LegendHandler()
        Dim sT As String

        Try
            With GrfHost.Chart
                ' Same pattern as the title: the form checkbox, when the form exists, sets
                ' GraphOptions.bLegend before the chart is updated.
                If FormExists(EZQforms.GraphOptions) Then _
                    GraphOptions.bLegend = (EZQforms.GraphOptions.chkLegend.CheckState = CheckState.Checked)
                .HasLegend = GraphOptions.bLegend
                If .HasLegend Then
                    .Legend.Font.Size = 13
                    .Legend.Border.LineStyle = XlLineStyle.xlContinuous
                    .Legend.Border.Weight = XlBorderWeight.xlThin
                End If
            End With

        Catch ex As Exception
            sT = ex.Message
            Display_Error(sT, Err.Number, "LegendHandler")
        End Try
    End Sub

End Module
