' Writes lot history bars into a block of worksheet columns and plots each row as a chart series.
' It reads the value axis minimum from oCht and fills one row per BarHst entry from BarGrf. It
' then stores that row's ranges and extremes in BarHst and passes each entry to PutSeriesOnChart.
Option Explicit On

Imports Microsoft.Office.Interop
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.CalcEngine
Imports FarPoint.Win

Partial Friend Module Graphing


#Region "The Worksheet Cells"

   Private Function bGetHistorySeries_Bars() As Boolean
      If bShowLots = False Then Return False
      'This function finds the BarHst data, and set up the lot on graph
      Try
         Dim n As Integer = BarHst.Length
         If n = 0 Then Return False

         'first get the axis mins
         Dim dXaxMin As Double = oCht.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary).MinimumScale
         Dim dYaxMin As Double = oCht.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary).MinimumScale
         ' A minimum at or below zero becomes 0.001, so every bar bottom stays above zero.
         If dYaxMin <= 0 Then dYaxMin = 0.001

         Dim sCol, sHi As String
         sCol = sColXL.sDatBar
         Dim iCol As Integer = xlColNum(sCol)
         ' Clears ten columns starting at sCol, from row 1 down to the used-row count; the end
         ' letter comes from character arithmetic on sCol's first character.
         sHi = sCol & "1" & ":" & Chr(Asc(sCol) + 9) & Trim(Str(Osht.UsedRange.Rows.Count))
         Osht.Range(sHi).Clear()
         Osht.Cells(1, iCol) = "Lot Series"
         For i As Integer = 0 To n - 1
            ' Each row holds four corner points: Y values of baseline, BarGrf(i,1).Y,
            ' BarGrf(i,2).Y and baseline, paired with four X values. BarGrf needs at least n rows.
            Osht.Cells(4 + i, iCol) = dYaxMin
            Osht.Cells(i + 4, iCol + 1) = BarGrf(i, 1).Y
            Osht.Cells(i + 4, iCol + 2) = BarGrf(i, 2).Y
            Osht.Cells(i + 4, iCol + 3) = dYaxMin
            If BarGrf(i, 0).X <= 0 Then 'this means bar is on top of the X-Axis (='previous' column of color bar)
               Osht.Cells(i + 4, iCol + 4) = 0.01
               Osht.Cells(i + 4, iCol + 5) = 0.01
            Else
               Osht.Cells(i + 4, iCol + 4) = BarGrf(i, 0).X
               Osht.Cells(i + 4, iCol + 5) = BarGrf(i, 1).X
            End If
            Osht.Cells(i + 4, iCol + 6) = BarGrf(i, 3).X
            Osht.Cells(i + 4, iCol + 7) = BarGrf(i, 3).X
         Next

         iCol = Asc(sCol)
         For i As Integer = 0 To n - 1
            Dim sLin As String = Trim(Str(4 + i))
            With BarHst(i)
               .n = 4
               ' For example, if sCol is "M" and i is 0, sRY becomes M4:P4 and sRX becomes Q4:T4.
               .sRY = Chr(iCol) & sLin & ":" & Chr(iCol + 3) & sLin
               .sRX = Chr(iCol + 4) & sLin & ":" & Chr(iCol + 7) & sLin
               .MinYVal = oXL.WorksheetFunction.Min(Osht.Range(.sRY))
               .MaxYVal = oXL.WorksheetFunction.Max(Osht.Range(.sRY))
               .MinXVal = oXL.WorksheetFunction.Min(Osht.Range(.sRX))
               .MaxXVal = oXL.WorksheetFunction.Max(Osht.Range(.sRX))
               .bEnable = True
               .bShow = True
            End With
         Next

         ''Load the dat into the chart series
         If EZQ_Common.FormExists(EZQforms.GraphOptions) Then
            GraphOptions.bShowHistSeriesBars = EZQforms.GraphOptions.chkSeries_Dat.Checked
         Else
            GraphOptions.bShowHistSeriesBars = True
         End If
         For i As Integer = 0 To n - 1
            If GraphOptions.bShowHistSeriesBars Then PutSeriesOnChart(BarHst(i), True)
         Next
         Return True
      Catch ex As Exception
         Dim sMsg As String = ex.Message
         ' Rows already written stay on the sheet, and the function returns False.
         Display_Error(sMsg, Err.Number, "bGetHistorySeries_Bars")
         bGetHistorySeries_Bars = False
      End Try
   End Function

#End Region

End Module
