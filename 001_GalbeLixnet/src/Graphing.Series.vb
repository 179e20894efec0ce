' Builds and maintains the history data series on an Excel chart through Office interop, using the
' worksheet Osht as the staging area for the chart's source ranges. bGetHistorySeries_Dat writes
' the HstGrf points into a column pair, records those ranges and their extremes in DatHst, and
' hands DatHst to PutSeriesOnChart. PutSeriesOnChart reuses a series with the same name or adds a
' new one, then applies the formatting. RemoveSeries hides a series by filtering it, and
' PutSeriesOnChart unfilters it again, so the two switch visibility without deleting series.
' GetHistoryProjXYMaxMin scans BarGrf to fill the DatMinMax extents, and ChartTitleHandler syncs
' the chart title with the options form.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports GalbeLix.net.Graphing
Imports GalbeLix.net.GenCode32
Partial Module Graphing

#Region "Public Delegate Subs and Functions"
#End Region

#Region "Public delegate functions"
#End Region 'Public delegate functions

#Region "Main Chart procs functions"
    ''' <summary>
    ''' Fills DatMinMax with the X and Y extents of the bar rows in BarGrf, and returns False only
    ''' after an exception is reported. When n is zero the loop does not run and DatMinMax keeps its
    ''' earlier values.
    ''' </summary>
    Private Function GetHistoryProjXYMaxMin() As Boolean
        Try
            Dim x_Max As Double
            Dim x_Min As Double
            Dim y_Val As Double
            Dim i As Integer
            Dim n As Integer
            n = HstGrf.Length
            ' Without projection, only the first HstGrf.Length rows of BarGrf are scanned. With
            ' projection every row is scanned, so projected bars widen the extents too.
            If bShowProj = True Then
                n = BarGrf.GetLength(0)
            End If

            With DatMinMax
                ' Example: with 5 HstGrf points and 8 BarGrf rows under bShowProj, rows 0 to 7 are
                ' scanned. MaxDataLotEnd takes only rows 0 to 4, because UBound(HstGrf) is 4.
                For i = 0 To n - 1
                    x_Min = BarGrf(i, 1).X
                    ' The bar's right edge is the larger X of columns 2 and 3, while column 1
                    ' gives both its left edge and its Y value.
                    x_Max = BarGrf(i, 3).X
                    If BarGrf(i, 2).X > x_Max Then x_Max = BarGrf(i, 2).X
                    y_Val = BarGrf(i, 1).Y
                    If i = 0 Then
                        'xMin保存第1根bar的開始時間，xMax保存第1根bar終止時間
                        .MinLotBgn = x_Min
                        .MaxLotEnd = x_Max
                        .MinLotVal = y_Val
                        .MaxLotVal = y_Val
                        .MinLotEnd = x_Max
                        .MaxDataLotEnd = x_Max
                    Else
                        '其他情況為繪圖中所有的物件包括預測值以內的所有物件包括結算點
                        '計算出展示中物件的最大值與最小值
                        .MinLotBgn = Math.Min(.MinLotBgn, x_Min)
                        .MaxLotEnd = Math.Max(.MaxLotEnd, x_Max)
                        .MinLotVal = Math.Min(.MinLotVal, y_Val)
                        .MaxLotVal = Math.Max(.MaxLotVal, y_Val)
                        .MinLotEnd = Math.Min(.MinLotEnd, x_Max)
                        '對於bar實際資料（包括結算點）本身的最大X值為MaxDataLotEnd
                        If i <= UBound(HstGrf) Then .MaxDataLotEnd = Math.Max(.MaxDataLotEnd, x_Max)
                    End If
                Next i
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "GetHistoryProjXYMaxMin")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False without touching the sheet when HstGrf is Nothing or empty. Otherwise it
    ''' returns the result of PutSeriesOnChart, or False after an error is shown.
    ''' </summary>
    Private Function bGetHistorySeries_Dat() As Boolean
        If HstGrf Is Nothing Then Return False
        Dim nVect As Integer = HstGrf.Length()
        If nVect = 0 Then Return False
        Try
            Dim sT As String = sColXL.sData
            ' i is the 1-based number of the data column, so "D" gives 4, with Y written to column
            ' i and X to column i + 1.
            Dim i As Integer = xlColNum(sT)
            With Osht
                '先清除xlData列，包括表頭為1、2::1、2行，資料為::>2行
                .Range(sT & "1:" & Chr(Asc(sT) + 9) & Trim(Str(.UsedRange.Rows.Count))).Clear()
                '寫表頭為1行::1行
                .Cells(1, i) = Replace(Trim(DatHst.sName), vbCr, " ") & " Series"
                '寫表頭為2行::2行
                .Cells(2, i) = Eqn.yName
                .Cells(2, i + 1) = Eqn.xName
                '寫資料為:: >2行
                For j As Integer = 0 To nVect - 1
                    .Cells(j + 3, i) = HstGrf(j).Y
                    .Cells(j + 3, i + 1) = HstGrf(j).X
                Next j
            End With
            '將xlData列資訊傳入DatHst系列中::接下來的圖表代碼中使用
            With DatHst
                i = Asc(sT)
                .n = nVect
                '資料範圍為第3行至第(2+n)行
                .sRY = Chr(i) & "3:" & Chr(i) & Trim(Str(2 + .n))
                .sRX = Chr(i + 1) & "3:" & Chr(i + 1) & Trim(Str(2 + .n))
                ' The extremes are read back from the sheet cells, so they reflect the values as
                ' Excel stored them.
                .MinYVal = oXL.WorksheetFunction.Min(Osht.Range(.sRY))
                .MaxYVal = oXL.WorksheetFunction.Max(Osht.Range(.sRY))
                .MinXVal = oXL.WorksheetFunction.Min(Osht.Range(.sRX))
                .MaxXVal = oXL.WorksheetFunction.Max(Osht.Range(.sRX))
                .bEnable = True  'แสดงเสมอ
                .bShow = True    '完全顯示
                GraphOptions.bShowSeriesDat = True
                Return PutSeriesOnChart(DatHst)

            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bGetHistorySeries_Dat")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Turns a column letter into its 1-based index using only the first character, so "a" or "A"
    ''' gives 1 and "D" gives 4. An empty string raises an exception, since Chars(0) does not exist.
    ''' </summary>
    Private Function xlColNum(ByVal sT As String) As Integer
        sT = sT.Substring(0, Math.Min(1, sT.Length)).ToUpper
        Return Asc(sT.Chars(0)) - 64
    End Function

    ''' <summary>
    ''' Hides the first series named sName by filtering it, so it stays in the chart and
    ''' PutSeriesOnChart can show it again. Returns False, without reporting anything, when no name
    ''' matches or on any error.
    ''' </summary>
    Private Function RemoveSeries(ByVal sName As String) As Boolean
        Try
            For i As Integer = 1 To CType(oCht.SeriesCollection(), Excel.SeriesCollection).Count
                If CType(oCht.SeriesCollection(i), Excel.Series).Name = sName Then
                    oCht.SeriesCollection(i).IsFiltered() = True
                    Return True
                End If
            Next i
            Return False
        Catch
            Return False
        End Try
    End Function
    Private Function PutSeriesOnChart(ByRef Srs As Series, Optional ByVal bRows As Boolean = False) As Boolean
        Try
            ' FullSeriesCollection, reached late-bound, also lists filtered series. Unfiltering a
            ' match first makes a series hidden by RemoveSeries visible in SeriesCollection again,
            ' so the search below reuses it rather than adding a duplicate.
            Dim FSC As Object = CObj(oCht).FullSeriesCollection
            For i As Integer = 1 To FSC.Count
                If FSC.item(i).Name = Srs.sName Then
                    CObj(oCht).FullSeriesCollection(i).IsFiltered = False
                    Exit For
                End If
            Next i
            FSC = Nothing
            Dim iFound As Integer
            Dim bFound As Boolean = False
            iFound = 0
            For Each Sries As Excel.Series In CType(oCht.SeriesCollection(), Excel.SeriesCollection)
                ' iFound counts 1-based positions and, on a match, holds that series's index.
                iFound += 1
                If Sries.Name = Srs.sName Then
                    bFound = True
                    Exit For
                End If
            Next Sries
            If bFound = False Then
                If bRows = True Then
                    ' A new series is created from the Y range in the orientation that bRows
                    ' selects. Its index is the new collection count, and the block below sets its
                    ' values and X values either way.
                    oCht.SeriesCollection.Add(Osht.Range(Srs.sRY), Microsoft.Office.Interop.Excel.XlRowCol.xlRows)
                Else
                    oCht.SeriesCollection.Add(Osht.Range(Srs.sRY), Microsoft.Office.Interop.Excel.XlRowCol.xlColumns)
                End If
                iFound = CType(oCht.SeriesCollection(), Excel.SeriesCollection).Count
            End If
            With CType(oCht.SeriesCollection(iFound), Excel.Series)
                .Name = Srs.sName
                .Values = Osht.Range(Srs.sRY)
                .XValues = Osht.Range(Srs.sRX)
                ' Series excluded from the legend get InvertIfNegative set, and included ones have
                ' it cleared.
                .InvertIfNegative = Not Srs.IncludeInLegend
                .MarkerStyle = Srs.PointType
                ' Marker size and colours are set only when a marker is drawn, and line weight and
                ' colour only when a line style is set.
                If .MarkerStyle <> Excel.XlMarkerStyle.xlMarkerStyleNone Then
                    .MarkerSize = Srs.PointSize
                    .MarkerForegroundColor = Srs.PointColorForeground
                    .MarkerBackgroundColor = Srs.PointColorBackground
                End If
                .Border.LineStyle = Srs.LineType
                If Srs.LineType <> Excel.XlLineStyle.xlLineStyleNone Then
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
    ''' <summary>
    ''' Applies the title settings to oCht. When the options form exists, its checkbox and text are
    ''' first copied into GraphOptions; otherwise the stored values are used.
    ''' </summary>
    Friend Sub ChartTitleHandler()
        Try
            If FormExists(EZQforms.GraphOptions) Then
                GraphOptions.bChartTitle = EZQforms.GraphOptions.chkTitle_Graph.CheckState = CheckState.Checked
                GraphOptions.sTitle = sCleanOutCarriageCtrls(EZQforms.GraphOptions.txtTitle_Graf.Text.Trim(), _
                ((Chr(182)).ToString))
            End If
            With oCht
                .HasTitle = GraphOptions.bChartTitle
                If .HasTitle Then
                    ' Each Chr(182) in the stored title becomes Chr(13) here, which gives a line
                    ' break in the chart title.
                    .ChartTitle.Text = Replace(GraphOptions.sTitle, (Chr(182).ToString), (Chr(13)).ToString)
                    .ChartTitle().Font.Name = "Arial"
                    .ChartTitle().Font.Size() = 10
                    .ChartTitle().Font.Bold() = True
                End If
            End With
        Catch ex As Exception
            ' Errors are shown but not returned, so callers cannot tell whether the title was
            ' applied.
            Display_Error(ex.Message, Err.Number, "ChartTitleHandler")
        End Try
    End Sub
#End Region 'Main Chart procs functions
End Module
