' Prints or exports to Excel whichever improvement-curve grid is active. Call_Prt_Spread picks the
' visible grid and hands it to Prt_Spread, which sets up a cell-range print job with an optional
' preview window. Call_Prt_SpreadToXL picks a sheet by the current screen ID, or on tab index 5
' calls CopyXLGraph. Prt_SpreadToXL then writes a title block, the grid headers and the cells into
' a worksheet of the shared MyExcel application, calling Spread_CellValue_To_Excel for each cell.
' Errors are reported through Display_Error, not raised to the caller.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Module Print

  Friend Sub Call_Prt_Spread(Optional ByRef bPreview As Boolean = True)

    Try

      ' The screen ID is passed down so Prt_Spread can apply per-screen adjustments.
      Dim sCurrentScreen As String = CurrentAction_ID()

      With EZQforms.ImpCrvForm
        ' The grids are checked in this fixed order and only the first visible one is printed; if
        ' none is visible nothing happens.
        If .spdData.Visible Then
          Call Prt_Spread(.spdData, .spdData_Sheet1, sCurrentScreen, "Improvement Curve Data", bPreview)
        ElseIf .spdShow.Visible Then
          Call Prt_Spread(.spdShow, .spdShow_Sheet1, sCurrentScreen, .lbl_spdShow.Text, bPreview)
        ElseIf .spdShow_Proj.Visible Then
          Call Prt_Spread(.spdShow_Proj, .spdShow_Proj_Sheet1, sCurrentScreen, .lbl_spdShow_Proj.Text, bPreview)
        End If
      End With

    Catch ex As Exception
      ' The error is shown and swallowed, so the caller carries on.
      Display_Error(Err.Description, Err.Number, "Call_Prt_Spread")
    End Try
  End Sub

  Friend Sub Prt_Spread(ByRef FPSpd As FpSpread, ByRef FPsheet As SheetView, ByVal ID As String, ByVal Title As String, Optional ByVal bPreview As Boolean = True)
    'print a spread sheet

    Try

      Dim sSQL As String = String.Empty
      Dim pi As New PrintInfo
      Dim pm As New PrintMargin(25, 25, 5, 5, 25, 100)

      'has row header or resids in spread
      Dim i As Integer = 0
      ' On the residuals screen the last sheet row is left out of the printed range; with 20 rows
      ' RowEnd becomes 18 instead of 19.
      If ID = "imp.residuals" Then
        i = 1
      End If

      With pi
        .UseSmartPrint = True '5/31/2013 to set paper size to A3 when print Beta dist points
        .BestFitCols = False
        .BestFitRows = False
        ' A cell-range print uses the ColStart..ColEnd and RowStart..RowEnd bounds set below.
        .PrintType = PrintType.CellRange
        .ShowColor = False
        .Margin = pm
        .ColStart = 0
        .RowStart = 0
        .ColEnd = FPsheet.ColumnCount - 1
        .RowEnd = FPsheet.RowCount - 1 - i
        .ShowColumnHeader = PrintHeader.Show
        .ShowRowHeader = PrintHeader.Show
        .ZoomFactor = 1.0F
        .Centering = Centering.Horizontal
        ' The header holds a bold, centered title line with the Title argument on the line below
        ' it.
        .Header = "/c/fb1/fz""16""EZ-Quant /n /c/fz""12""" & Title
        ' The footer holds the loaded file path from sEZQFile(0), the application version and page
        ' x of y. The current timestamp is right-aligned.
        .Footer = "/L/fz""8""File:  " & sEZQFile(0) & "/n /n/L/fz""10""EZ-Quant (Ver. " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & ")/C  Page /p of /pc   /R" & Date.Now.ToString
        .Preview = bPreview 'false shows Print Dialog Box; true shows Print Review
        .ShowPrintDialog = True
      End With
      ' The settings only take effect once they are attached to the sheet that PrintSheet later
      ' prints.
      FPsheet.PrintInfo = pi

      ' The preview is first sized to the form but then maximized, so those bounds only matter if
      ' the user restores the window.
      If bPreview Then
        Dim printPreview As New PrintPreviewDialog
        With printPreview
          .Top = EZQforms.ImpCrvForm.Top
          .Left = EZQforms.ImpCrvForm.Left
          .Width = EZQforms.ImpCrvForm.Width
          .Height = EZQforms.ImpCrvForm.Height
          .WindowState = FormWindowState.Maximized
        End With
        FPSpd.SetPrintPreview(printPreview)
      End If
      FPSpd.PrintSheet(FPsheet)

    Catch ex As Exception
      Display_Error(Err.Description, Err.Number, "Prt_Spread")
    End Try

  End Sub

  Friend Sub Call_Prt_SpreadToXL()

    Try

      With EZQforms.ImpCrvForm
        ' On tab index 5 the export goes to CopyXLGraph instead of to any grid.
        If .TabControl.SelectedIndex = 5 Then
          CopyXLGraph()
        Else
          Dim sCurrentScreen As String = CurrentAction_ID()
          ' Unlike printing, export picks the sheet by screen ID rather than by visibility; an
          ' unrecognized ID exports nothing.
          If sCurrentScreen = "imp.data" Then
            Call Prt_SpreadToXL(.spdData_Sheet1, sCurrentScreen, "Lot Data")
          ElseIf sCurrentScreen = "imp.results" Or sCurrentScreen = "imp.residuals" Then
            Call Prt_SpreadToXL(.spdShow_Sheet1, sCurrentScreen, .lbl_spdShow.Text)
          ElseIf sCurrentScreen = "imp.projection" Or sCurrentScreen = "imp.projection_only" Then
            Call Prt_SpreadToXL(.spdShow_Proj_Sheet1, sCurrentScreen, .lbl_spdShow_Proj.Text)
          End If
        End If
      End With

    Catch ex As Exception
      Display_Error(Err.Description, Err.Number, "Call_Prt_SpreadToXL")
    End Try

  End Sub

  Friend Sub Prt_SpreadToXL(ByRef FPsheet As SheetView, ByVal ID As String, ByRef Title As String)
    'copy a spread sheet to XL

    Dim iAdjustPageIndex As Integer

    ' Excel must be available before the cursor or progress panel is touched; otherwise the method
    ' shows a dialog and returns.
    If Not bExcelObjOK(False) Then
      Display_Dialog("Unable to write to Excel", "EZ-Quant Improvement Curve Analysis", "/O")
      Exit Sub
    End If

    Cursor.Current = Cursors.WaitCursor

    Dim iSum As Integer = 0
    'seed rec size based on summary info at top of sheet and title etc
    Dim lastRow As Integer = 6
    Select Case ID
      Case "imp.data", "imp.residuals"
        lastRow = 7
      Case "imp.projection"
        lastRow = If(sEZQFile(0) <> "", 7, 5)
      Case "imp.projection_only"
        lastRow = If(sEZQFile(0) <> "", 7, 4)
      Case Else
        'no adjustment needed
    End Select

    Dim iCurrentRow As Integer
    Dim iCurrentCol As Integer
    Dim ipage, iCol As Integer

    Try

      With EZQforms.ImpCrvForm
        .pnlProgressbar.Visible = True
        .ProgressBar.Minimum = 0
        .ProgressBar.Maximum = FPsheet.RowCount
        .ProgressBar.Value = 1
      End With

      Title = Replace(Title, Environment.NewLine, vbCrLf)

      Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
      Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Nothing
      ' If no target worksheet is obtained the method returns, and the Finally block still hides
      ' the progress panel.
      If Not GetTargetWorksheet(ws, wb, sWBPrintToXL, "(new worksheet)") Then Exit Sub
      sWSPrintToXL = ws.Name 'define what this name is so it's more readeable in output
      Dim xlApp As Microsoft.Office.Interop.Excel.Application = MyExcel
      ' Screen updating stays off for the bulk cell writes and is turned back on at the end or in
      ' the Catch block.
      xlApp.ScreenUpdating = False

      iCurrentRow = lastRow
      'Column Header
      'Corner
      For ipage = 0 To FPsheet.ColumnHeaderRowCount - 1
        iCurrentRow += 1
        iCurrentCol = 0
        For iCol = 0 To FPsheet.SheetCorner.Columns.Count - 1
          iCurrentCol += 1
          Spread_CellValue_To_Excel(FPsheet.SheetCorner.Cells(ipage, iCol), iCurrentRow, iCurrentCol)
          If ID = "imp.data" Then
            'center column heading for Lots
            xlApp.Cells(iCurrentRow, iCurrentCol).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
          End If
        Next
        'copy column header cells
        For iCol = 0 To FPsheet.ColumnCount - 1
          If FPsheet.Columns(iCol).Visible Then 'only copy visible columns to XL
            iCurrentCol += 1
            Spread_CellValue_To_Excel(FPsheet.ColumnHeader.Cells(ipage, iCol), iCurrentRow, iCurrentCol)
            If ID = "imp.data" Then
              'center column heading for Lots
              xlApp.Cells(iCurrentRow, iCurrentCol).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            End If
          End If
        Next
      Next

      ' Each sheet row becomes one Excel row below the headers. Hidden columns are skipped, so the
      ' Excel columns stay contiguous.
      For ipage = 0 To FPsheet.RowCount - 1
        iCurrentRow += 1
        iCurrentCol = 0
        'copy row header cells
        For iCol = 0 To FPsheet.RowHeaderColumnCount - 1
          iCurrentCol += 1
          ' On the data screen each row-header column gets the 1-based row position, so sheet row
          ' 0 becomes 1.
          If ID = "imp.data" Then 'put Lot # in this col instead
            xlApp.Cells(iCurrentRow, iCurrentCol).value = (ipage + 1).ToString
            xlApp.Cells(iCurrentRow, iCurrentCol).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
          Else
            Spread_CellValue_To_Excel(FPsheet.RowHeader.Cells(ipage, iCol), iCurrentRow, iCurrentCol)
          End If
        Next
        'copy cells
        For iCol = 0 To FPsheet.ColumnCount - 1
          If FPsheet.Columns(iCol).Visible Then 'only copy cells to XL for visible columns
            iCurrentCol += 1
            Spread_CellValue_To_Excel(FPsheet.Cells(ipage, iCol), iCurrentRow, iCurrentCol)
          End If
        Next
        ' The progress value is the zero-based row index, so it ends at RowCount - 1.
        EZQforms.ImpCrvForm.ProgressBar.Value = ipage
      Next

      ' Chr(ColumnCount + 64) turns the column count into a single column letter; for example, 3
      ' columns gives "C".
      xlApp.Columns("A:" & Chr(FPsheet.ColumnCount + 64).ToString).EntireColumn.AutoFit()
      ' iSum and iAdjustPageIndex are still zero here, so the loop widens Excel columns 1 through
      ' ColumnCount + 1 by 4 each after the autofit.
      For iCol = iSum + iAdjustPageIndex To FPsheet.ColumnCount
        iCurrentCol = iCol - iAdjustPageIndex + 1 - iSum
        xlApp.Cells(lastRow, iCurrentCol).Select()
        With xlApp.Selection
          .ColumnWidth = .ColumnWidth + 4
        End With
      Next

      'AppDateTime is empty if this subroutine is called from the menu else it contains the date/time file saved
      xlApp.Cells(1, 1).Font.Size = 10
      ' The title block is written after the column autofit, so the column widths come from the
      ' grid content alone.
      xlApp.Cells(1, 1).Font.Bold = True
      xlApp.Cells(1, 1).Value = Title 'Title
      xlApp.Cells(2, 1).Font.Size = 8
      xlApp.Cells(2, 1).Value = "EZ-Quant (Ver " & gsAppVer & ")"
      xlApp.Cells(3, 1).Value = String.Empty
      xlApp.Cells(3, 1).Font.Bold = False
      xlApp.Cells(4, 1).Font.Size = 8
      ' The current time is used when AppDateTime is empty, on the data screen or on any
      ' projection screen; otherwise the stored AppDateTime is shown.
      If String.IsNullOrEmpty(AppDateTime) Or ID = "imp.data" Or ID.IndexOf("projection") > -1 Then
        xlApp.Cells(4, 1) = ("Date/Time:  " & DateTime.Now)
      Else
        xlApp.Cells(4, 1) = ("Date/Time:  " & AppDateTime)
      End If
      ' The file rows are written only when a file name is set, which matches the lastRow seeding
      ' above.
      If sEZQFile(0) <> "" Then
        xlApp.Cells(5, 1).Value = "Improvement curve data file:  " & sEZQFile(0)
        xlApp.Cells(6, 1).Value = "File Date/Time:  " & CStr(New System.IO.FileInfo(sEZQFile(0)).LastWriteTime)
        xlApp.Cells(5, 1).Font.Size = 8
        xlApp.Cells(6, 1).Font.Size = 8
      End If

      xlApp.Rows.AutoFit()
      ' Rows 1 and 2 are merged and centered across as many columns as the sheet has.
      xlApp.Range("A1:" & CStr(Chr(FPsheet.ColumnCount + 64)) & "1").Select()
      xlApp.Selection.MergeCells = True
      xlApp.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
      xlApp.Range("A2:" & CStr(Chr(FPsheet.ColumnCount + 64)) & "2").Select()
      xlApp.Selection.MergeCells = True
      xlApp.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
      ' This loop counts the lines in Title as carriage returns plus one, reusing ipage as the
      ' search position. "A" & vbCrLf & "B" gives 2, so row 1 is made twice its autofit height.
      ipage = -1
      iCol = 0
      Do
        iCol += 1
        ipage = Title.IndexOf(ControlChars.Cr, ipage + 1)
      Loop While (ipage >= 0)
      xlApp.Rows(1).EntireRow().AutoFit()
      With xlApp.Rows(1)
        .RowHeight = .RowHeight * iCol
      End With
      xlApp.Cells(1, 1).Text.Replace(ControlChars.Cr, " ")

      xlApp.ScreenUpdating = True
      xlApp.Cells(1, 1).Select()
      ' If Excel is hidden it is left minimized.
      If xlApp.Visible = False Then xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
      xlApp = Nothing

      ' The workbook is recorded in ExcelFilesAdded.
      Call AddWorkBookToList(MyExcel.ActiveWorkbook, ExcelFilesAdded)  'v3.6.1 add to collection

    Catch ex As Exception
      ' Screen updating is restored even when the export fails partway.
      If MyExcel IsNot Nothing Then MyExcel.ScreenUpdating = True
      Display_Error(Err.Description, Err.Number, "Prt_SpreadToXL")
    Finally
      EZQforms.ImpCrvForm.pnlProgressbar.Visible = False
    End Try

  End Sub

  ''' <summary>
  ''' Writes one spread cell into the Excel cell (XLRow, XLCol). A cell that is not a TextCellType
  ''' and whose text parses as a decimal gets its underlying Value plus a number format copied from
  ''' the displayed text. A comma adds a thousands separator, and the decimal places come from
  ''' iDigits_RightOfDec; for example, "1,234.50" with 2 reported digits gives "#,##0.00". Text
  ''' cells and non-numeric text are written as the displayed string.
  ''' </summary>
  Friend Sub Spread_CellValue_To_Excel(ByRef spdCell As Cell, ByVal XLRow As Integer, ByVal XLCol As Integer)

    Dim xlApp As Microsoft.Office.Interop.Excel.Application = MyExcel
    Dim dd As System.Text.StringBuilder
    Dim sVal As String = spdCell.Text
    Dim cellType As TextCellType = TryCast(spdCell.CellType, TextCellType)
    If cellType Is Nothing Then
      Dim dValue As Decimal
      If Decimal.TryParse(sVal, dValue) Then
        If sVal.IndexOf(","c) >= 0 Then
          dd = New System.Text.StringBuilder("#,##0")
        Else
          dd = New System.Text.StringBuilder("###0")
        End If
        If sVal.IndexOf("."c) >= 0 Then
          Dim dig As Integer = iDigits_RightOfDec(sVal)
          If dig > 0 Then
            dd.Append("." & New String("0"c, dig))
          End If
        End If

        xlApp.Cells(XLRow, XLCol).value = spdCell.Value
        xlApp.Cells(XLRow, XLCol).Select()
        CType(xlApp.Selection, Microsoft.Office.Interop.Excel.Range).NumberFormat = dd.ToString
      Else
        xlApp.Cells(XLRow, XLCol).Value = sVal
      End If
    Else
      xlApp.Cells(XLRow, XLCol).Value = sVal
    End If

    xlApp.Cells(XLRow, XLCol).Select()
    With xlApp.Selection
      If cellType IsNot Nothing Then
        ' Wrapping is copied only from text cell types; other cells keep Excel's setting.
        .WrapText = cellType.WordWrap Or cellType.Multiline
      End If
      ' Alignments not listed here leave Excel's alignment unchanged.
      Select Case spdCell.HorizontalAlignment
        Case CellHorizontalAlignment.Left
          .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
        Case CellHorizontalAlignment.Right
          .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlRight
        Case CellHorizontalAlignment.Center
          .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        Case CellHorizontalAlignment.General
          .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBoth
      End Select
    End With
    xlApp = Nothing
  End Sub

End Module
